Public NotInheritable Class SplashScreenLD


#Region "Métodos de formulario"
    Private Sub SplashScreenLD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set up the dialog text at runtime according to the application's assembly information.  

        '¿Hay una titulación localizada?
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else 'Si no se ha proporcionado una titulación, usar el nombre del EXE.
            ' Falls back to the assembly name when no title is set.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        Version.Text = Tablero.Version

        Copyright.Text = String.Format("{0} - {1}.", My.Application.Info.Copyright, Convert.ToString(Year(Date.Now)))
    End Sub

    Delegate Sub CallDelegate(ByVal [var] As Object)

    ''' <summary>
    ''' Cambia el mensaje en pantalla de presentación mientras se carga el programa principal.
    ''' </summary>
    ''' <param name="Text">Mensaje a mostrar.</param>
    ''' <remarks></remarks>
    Public Sub StatusText(ByVal Text As String)

        ' Verificar si el control llamador DEBE INVOCAR un método, ya que el control llamador pertenece a un objeto que reside en un thread diferente.
        If lblStatus.InvokeRequired Then
            ' Ejecutar este Sub recursivamente sobre el UI thread.
            ' Creamos el delegate para el method que será llamado.
            Dim d As New CallDelegate(AddressOf SetText)

            ' Invocamos la llamadaa través de Invoke().
            lblStatus.Invoke(d, New Object() {Text})
        Else
            lblStatus.Text = Text
            Me.Focus()
        End If
    End Sub

    Private Sub SetText(ByVal Text As String)
        lblStatus.Text = Text
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Closes the splash from any thread by marshalling Close onto its UI thread.
    ''' </summary>
    Public Sub CloseFromAnyThread()
        Dim d As New CallDelegate(AddressOf Close)
        If Me.InvokeRequired Then
            ' The one-element array holds Nothing to fill CallDelegate's single parameter. Close
            ' ignores it.
            Me.Invoke(d, New Object(0) {})
        Else
            Me.Close()
        End If
    End Sub

#End Region

End Class
