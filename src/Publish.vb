''' <summary>
''' A dialog that uploads the current spreadsheet, saved as an HTML file, to an FTP location and
''' then shows, copies and opens the public link to it. On load it restores the server, account,
''' anonymous choice and last link from My.Settings, decoding them from Base64. On close it writes
''' them back the same way. Publishing saves the sheet to a per-instance file name first, uploads it
''' on a worker task while the form waits, then updates the settings, the clipboard and the main
''' Tablero form. Choosing the default server puts a keyword in the server box, and publishing
''' resolves that keyword to the configured upload folder.
''' </summary>
Public Class Publish
    ' Path of the local html file to publish
    Private ReadOnly LocalFile As String

    Public Sub New()
        ' The name is fixed once per dialog, so repeated publishes from one dialog reuse the same
        ' file. The short date drops its slashes and the long time turns colons into underscores,
        ' so 14:05:09 becomes 14_05_09. Other culture-specific separators stay in the name.
        LocalFile = Tablero.GetAppPath(String.Format("Ludus_{0}_{1}.html", DateTime.Now.ToShortDateString.Replace("/", ""), DateTime.Now.ToLongTimeString.Replace(":", "_")))
        InitializeComponent()
    End Sub


#Region "Listeners"

    Private Sub ChkAnonymousLogin_CheckedChanged(sender As Object, e As EventArgs) Handles ChkAnonymousLogin.CheckedChanged
        ' In anonymous mode no account is sent, so the name and password fields and their
        ' underline labels are hidden together.
        If Me.ChkAnonymousLogin.Checked Then
            Me.LblUserName.Visible = False
            Me.TxtUserName.Visible = False
            Me.LblPassword.Visible = False
            Me.TxtPassword.Visible = False
            Me.LblUnderline2.Visible = False
            Me.LblUnderline3.Visible = False
        Else
            Me.LblUserName.Visible = True
            Me.TxtUserName.Visible = True
            Me.LblPassword.Visible = True
            Me.TxtPassword.Visible = True
            Me.LblUnderline2.Visible = True
            Me.LblUnderline3.Visible = True
        End If
    End Sub

    Private Sub Publish_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Each text value is stored as Base64 of its UTF-8 bytes, and Publish_Load reverses this.
        ' When saving is off, Base64 of an empty string is stored, which is itself empty.
        With My.Settings
            If Me.ChkSaveLogin.Checked Then
                .Server = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Me.TxtWebFtp.Text))
                .User = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Me.TxtUserName.Text))
                .Password = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Me.TxtPassword.Text))
            Else
                .Server = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(String.Empty))
                .User = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(String.Empty))
                .Password = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(String.Empty))
            End If
            .LastLink = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(Me.LnkPublish.Text))
            .AnonymousLoging = Me.ChkAnonymousLogin.Checked
            .SaveLogin = Me.ChkSaveLogin.Checked
            .Save()
        End With
    End Sub

    Private Sub Publish_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = My.Application.Info.Trademark & " - " & Me.Text
        Me.Icon = Tablero.Icon

        Language.ChangeLocaleCultureRunTime(Me, Nothing, Nothing, True)

        With My.Settings
            ' An empty stored server is kept as is, because decoding only applies to stored text.
            TxtWebFtp.Text = If(String.IsNullOrEmpty(.Server), .Server, System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(.Server)))
            ' VB treats an empty string as equal to Nothing here, so a cleared server falls back
            ' to the default settings.
            If TxtWebFtp.Text = Nothing Then
                Me.BtnDefault.PerformClick()
            Else
                TxtUserName.Text = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(.User))
                TxtPassword.Text = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(.Password))
                ' The anonymous choice is only restored together with a saved server.
                ChkAnonymousLogin.Checked = My.Settings.AnonymousLoging
            End If
            LnkPublish.Text = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(My.Settings.LastLink))
        End With
    End Sub

#End Region

    Private Sub BtnPublish_Click(sender As Object, e As EventArgs) Handles BtnPublish.Click
        ' A blank or whitespace-only server stops the publish before any file work.
        If TxtWebFtp.Text.Trim = Nothing Then
            TxtWebFtp.Focus()
            Return
        End If
        ' Both fields are required unless anonymous mode is on.
        If Not ChkAnonymousLogin.Checked AndAlso (String.IsNullOrEmpty(TxtUserName.Text) Or String.IsNullOrEmpty(TxtPassword.Text)) Then
            TxtUserName.Focus()
            MsgBox(My.Resources.Text.PUBLISH_LOGIN_ERROR, MsgBoxStyle.Information)
            Return
        End If

        Dim pc = My.Computer

        Try
            ' The sheet is saved only if this dialog's file is not already on disk. If saving
            ' fails, Exit Try leaves quietly with no message.
            If Not pc.FileSystem.FileExists(LocalFile) AndAlso Not Tablero.SaveSpreadAs(LocalFile) Then
                Exit Try
            End If
            ' ---------------------------------------------------------------------------------------------------------------
            Dim FtpAddress As String
            ' This is the keyword set by BtnDefault, matched case-insensitively. It is swapped for
            ' the configured upload folder.
            If TxtWebFtp.Text.ToLower = "WelreRel".ToLower Then
                FtpAddress = Tablero.Cfg(Common.DynamicConfig.FolderType.Upload, False, True)
            Else
                FtpAddress = TxtWebFtp.Text
            End If
            ' Update to de cloud and set the status strings  
            ' ---------------------------------------------------------------------------------------------------------------
            Tablero.StatusMessage(String.Format("{0} {1}", My.Resources.Text.PUBLISH_PUBLISHING, FtpAddress))
            ' ---------------------------------------------------------------------------------------------------------------
            Dim filename As String = pc.FileSystem.GetName(LocalFile)
            If Not FtpAddress.EndsWith("/") Then FtpAddress &= "/"
            Dim ftpUri As New Uri(FtpAddress & filename)
            ' ---------------------------------------------------------------------------------------------------------------
            Dim uploadTask As Task
            ' The account is read here, on the form's thread, not by the upload's worker.
            Dim UserName As String = Me.TxtUserName.Text, Password As String = Me.TxtPassword.Text
            If Not Me.ChkAnonymousLogin.Checked Then
                ' The lambdas capture the locals read above, so the worker never touches controls.
                uploadTask = Task.Run(Sub() pc.Network.UploadFile(LocalFile, ftpUri.ToString(), UserName, Password))
            Else
                uploadTask = Task.Run(Sub() pc.Network.UploadFile(LocalFile, ftpUri.ToString()))
            End If
            ' Wait blocks the form until the upload ends. An upload failure surfaces here as an
            ' AggregateException and goes to the Catch.
            uploadTask.Wait()
            uploadTask.Dispose()
            ' ---------------------------------------------------------------------------------------------------------------
            If ChkSaveLogin.Checked Then
                ' These values are plain text. Publish_FormClosing later overwrites them with the
                ' Base64 of the text boxes.
                My.Settings.Server = FtpAddress
                My.Settings.User = TxtUserName.Text
                My.Settings.Password = TxtPassword.Text
                My.Settings.Save()
            End If
            ' ---------------------------------------------------------------------------------------------------------------
            ' Show the link to Projects
            ' ---------------------------------------------------------------------------------------------------------------
            Me.LnkPublish.Text = Tablero.Cfg(Common.DynamicConfig.FolderType.Upload, True, True) & filename
            ' ---------------------------------------------------------------------------------------------------------------
            My.Settings.LastLink = Me.LnkPublish.Text
            My.Settings.Save()
            ' ---------------------------------------------------------------------------------------------------------------
            Clipboard.SetText(Me.LnkPublish.Text)
            ' Update UI BtnLink
            Tablero.BtnLink.Visible = True
            ' This reveals the main form's link button, with the new link as its tooltip.
            Tablero.ToolTip1.SetToolTip(Tablero.BtnLink, Me.LnkPublish.Text)
            ' ---------------------------------------------------------------------------------------------------------------
            ' Open Link in web browser
            ' ---------------------------------------------------------------------------------------------------------------
            Tablero.TarotRunOpen(Me.LnkPublish.Text)

            MsgBox(My.Resources.Text.PUBLISH_STATUS_SUCCESS, MsgBoxStyle.Information)
        Catch ex As Exception
            ' On any failure the error is logged and the success message is skipped.
            Common.ErrorLog(ex)
        End Try
    End Sub


    Private Sub BtnClear_Click(sender As Object, e As EventArgs) Handles BtnClear.Click
        ' Clearing the server fires TxtWebFtp_TextChanged, which disables publishing.
        TxtWebFtp.Text = Nothing
        TxtUserName.Text = Nothing
        TxtPassword.Text = Nothing
        ChkAnonymousLogin.Checked = False
        ChkSaveLogin.Checked = False
        TxtWebFtp.Focus()
    End Sub

    Private Sub LnkPublish_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkPublish.LinkClicked
        If Not String.IsNullOrEmpty(LnkPublish.Text) Then
            Tablero.TarotRunOpen(LnkPublish.Text)
        End If
    End Sub

    Private Sub TxtWebFtp_TextChanged(sender As Object, e As EventArgs) Handles TxtWebFtp.TextChanged
        ' Publishing needs a server. Whitespace still enables the button, but BtnPublish_Click
        ' rejects it.
        BtnPublish.Enabled = Not String.IsNullOrEmpty(TxtWebFtp.Text)
    End Sub

    Private Sub LnkPublish_TextChanged(sender As Object, e As EventArgs) Handles LnkPublish.TextChanged
        ' Copying is only offered once a link exists.
        BtnCopyLink.Enabled = Not String.IsNullOrEmpty(LnkPublish.Text)
    End Sub

    Private Sub BtnCopyLink_Click(sender As Object, e As EventArgs) Handles BtnCopyLink.Click
        If Not String.IsNullOrEmpty(LnkPublish.Text) Then
            ' The status text is the part of the success resource that comes after its first
            ' closing brace and a fixed offset.
            Tablero.StatusMessage(My.Resources.Text.PUBLISH_SUCCESS.Substring(My.Resources.Text.PUBLISH_SUCCESS.IndexOf("}") + 6))
            Clipboard.SetText(LnkPublish.Text)
        End If
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub BtnDefault_Click(sender As Object, e As EventArgs) Handles BtnDefault.Click
        ' The keyword stands in for the real server, which BtnPublish_Click resolves. The account
        ' comes from Tablero.Cfg.
        TxtWebFtp.Text = "WelreRel"
        TxtUserName.Text = Tablero.Cfg.FtpUser
        TxtUserName.PasswordChar = "*"c
        TxtPassword.Text = Tablero.Cfg.FtpPass
    End Sub
End Class
