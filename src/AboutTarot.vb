''' <summary>
''' Fills an about dialog's captions from assembly info, saved settings and Tablero when it loads.
''' It also handles the dialog's actions: opening the web link, editing a saved email address,
''' closing the dialog and drawing its border on each paint. The email label doubles as an editor,
''' and its text is replaced and stored only after it parses as a mail address.
''' </summary>
Public NotInheritable Class AboutTarot

    Private Sub AboutTarot_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Inicializar el texto con la información de la versión del ensamblado.
        Dim ApplicationTitle As String
        If My.Application.Info.Title IsNot "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("Acerca de {0}", ApplicationTitle)
        ' Inicializar todo el texto mostrado en cuadro de diálogo AboutBox.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = "Versión: " & Tablero.Version
        Me.LabelCopyRight.Text = My.Application.Info.Copyright & " - " & Convert.ToString(Year(Date.Now))
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
        ' In Visual Basic an empty string equals Nothing, so the resource label is shown until a
        ' non-empty email has been saved.
        Me.EmailLinkLabel.Text = If(My.Settings.UserEmail <> Nothing, My.Settings.UserEmail, My.Resources.Text.EMAIL_LABEL)
        LinkLabelWeb.Text = Tablero.Cfg.WebSite
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub LinkLabelWeb_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelWeb.LinkClicked
        Tablero.TarotRunOpen(LinkLabelWeb.Text)
    End Sub


    Private Sub EmailLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles EmailLinkLabel.LinkClicked
        Dim SetMail As String = ""
        Dim CheckMail As Net.Mail.MailAddress
        SetMail = InputBox(My.Resources.Text.EMAIL_QUESTION, My.Application.Info.Trademark, Me.EmailLinkLabel.Text)
        ' InputBox returns an empty string on cancel, so cancelled or blank input leaves the label
        ' and setting unchanged.
        If SetMail.Trim <> Nothing Then
            Try
                ' The constructor throws on malformed input. The label and setting are written
                ' only after it succeeds, and they take the parsed Address, which drops any
                ' display name.
                CheckMail = New Net.Mail.MailAddress(SetMail)
                Me.EmailLinkLabel.Text = CheckMail.Address
                My.Settings.UserEmail = CheckMail.Address
            Catch ex As Exception
                MsgBox(My.Resources.Text.EMAIL_NOT_VALID, MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, vbNullString)
            End Try
        End If
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub AboutTarot_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Tablero.DrawBorder(Me, e)
    End Sub
End Class
