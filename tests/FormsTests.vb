Imports System.Globalization
Imports System.Threading

Public Class FormsTests
    Inherits ProgramStart

    <Fact>
    Public Sub EveryLocalizedFormCanBeCreated()
        ' Each designer reads its own .resx (ApplyResources, GetString, GetObject); a missing or
        ' misnamed resource makes the constructor throw. English texts come from the satellite.
        Dim Saved = Thread.CurrentThread.CurrentUICulture
        Try
            For Each Culture In {"es-ES", "en-US"}
                Thread.CurrentThread.CurrentUICulture = New CultureInfo(Culture)
                Dim Makers As Func(Of Form)() = {Function() New Tablero, Function() New Reading, Function() New Import,
                    Function() New Publish, Function() New Config, Function() New Selection, Function() New Stacks,
                    Function() New AboutTarot, Function() New SplashScreenLD, Function() New Probes}
                For Each Make In Makers
                    Using Frm = Make()
                        Assert.False(Frm.ClientSize.IsEmpty, Frm.Name)
                    End Using
                Next
                ' Language.vb reads each item's culture code between the brackets.
                Using Frm As New Config
                    Assert.Equal({"es-ES", "en-US", "es-MX", "en-GB"}, Frm.ChkLstLanguage.Items.Cast(Of String).Select(AddressOf Language.ExtractLanguageCode))
                    Assert.Equal(5, Frm.ChkLstDecks.Items.Count)
                End Using
            Next
        Finally
            Thread.CurrentThread.CurrentUICulture = Saved
        End Try
    End Sub

End Class
