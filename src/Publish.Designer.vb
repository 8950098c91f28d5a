<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Publish
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Publish))
        Me.TxtWebFtp = New System.Windows.Forms.TextBox()
        Me.LblAddress = New System.Windows.Forms.Label()
        Me.LblUserName = New System.Windows.Forms.Label()
        Me.TxtUserName = New System.Windows.Forms.TextBox()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.TxtPassword = New System.Windows.Forms.TextBox()
        Me.ChkSaveLogin = New System.Windows.Forms.CheckBox()
        Me.BtnPublish = New System.Windows.Forms.Button()
        Me.ChkAnonymousLogin = New System.Windows.Forms.CheckBox()
        Me.BtnClear = New System.Windows.Forms.Button()
        Me.LnkPublish = New System.Windows.Forms.LinkLabel()
        Me.BtnCopyLink = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblUnderline1 = New System.Windows.Forms.Label()
        Me.LblUnderline2 = New System.Windows.Forms.Label()
        Me.LblUnderline3 = New System.Windows.Forms.Label()
        Me.BtnDefault = New System.Windows.Forms.Button()
        Me.LblLink = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TxtWebFtp
        '
        resources.ApplyResources(Me.TxtWebFtp, "TxtWebFtp")
        Me.TxtWebFtp.BackColor = System.Drawing.Color.Black
        Me.TxtWebFtp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtWebFtp.ForeColor = System.Drawing.Color.DarkOrange
        Me.TxtWebFtp.Name = "TxtWebFtp"
        '
        'LblAddress
        '
        Me.LblAddress.ForeColor = System.Drawing.Color.OrangeRed
        resources.ApplyResources(Me.LblAddress, "LblAddress")
        Me.LblAddress.Name = "LblAddress"
        '
        'LblUserName
        '
        Me.LblUserName.ForeColor = System.Drawing.Color.OrangeRed
        resources.ApplyResources(Me.LblUserName, "LblUserName")
        Me.LblUserName.Name = "LblUserName"
        '
        'TxtUserName
        '
        resources.ApplyResources(Me.TxtUserName, "TxtUserName")
        Me.TxtUserName.BackColor = System.Drawing.Color.Black
        Me.TxtUserName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtUserName.ForeColor = System.Drawing.Color.DarkOrange
        Me.TxtUserName.Name = "TxtUserName"
        '
        'LblPassword
        '
        Me.LblPassword.ForeColor = System.Drawing.Color.OrangeRed
        resources.ApplyResources(Me.LblPassword, "LblPassword")
        Me.LblPassword.Name = "LblPassword"
        '
        'TxtPassword
        '
        resources.ApplyResources(Me.TxtPassword, "TxtPassword")
        Me.TxtPassword.BackColor = System.Drawing.Color.Black
        Me.TxtPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtPassword.ForeColor = System.Drawing.Color.DarkOrange
        Me.TxtPassword.Name = "TxtPassword"
        '
        'ChkSaveLogin
        '
        resources.ApplyResources(Me.ChkSaveLogin, "ChkSaveLogin")
        Me.ChkSaveLogin.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.ChkSaveLogin.Name = "ChkSaveLogin"
        Me.ChkSaveLogin.UseVisualStyleBackColor = True
        '
        'BtnPublish
        '
        resources.ApplyResources(Me.BtnPublish, "BtnPublish")
        Me.BtnPublish.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnPublish.FlatAppearance.BorderSize = 0
        Me.BtnPublish.ForeColor = System.Drawing.Color.White
        Me.BtnPublish.Image = My.Resources.Resources.upload_16px
        Me.BtnPublish.Name = "BtnPublish"
        Me.BtnPublish.UseVisualStyleBackColor = False
        '
        'ChkAnonymousLogin
        '
        resources.ApplyResources(Me.ChkAnonymousLogin, "ChkAnonymousLogin")
        Me.ChkAnonymousLogin.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.ChkAnonymousLogin.Name = "ChkAnonymousLogin"
        Me.ChkAnonymousLogin.UseVisualStyleBackColor = True
        '
        'BtnClear
        '
        resources.ApplyResources(Me.BtnClear, "BtnClear")
        Me.BtnClear.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnClear.FlatAppearance.BorderSize = 0
        Me.BtnClear.ForeColor = System.Drawing.Color.White
        Me.BtnClear.Image = My.Resources.Resources.trash_can_16px
        Me.BtnClear.Name = "BtnClear"
        Me.BtnClear.UseVisualStyleBackColor = False
        '
        'LnkPublish
        '
        resources.ApplyResources(Me.LnkPublish, "LnkPublish")
        Me.LnkPublish.BackColor = System.Drawing.Color.Transparent
        Me.LnkPublish.LinkColor = System.Drawing.Color.Cyan
        Me.LnkPublish.Name = "LnkPublish"
        '
        'BtnCopyLink
        '
        resources.ApplyResources(Me.BtnCopyLink, "BtnCopyLink")
        Me.BtnCopyLink.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnCopyLink.FlatAppearance.BorderSize = 0
        Me.BtnCopyLink.ForeColor = System.Drawing.Color.White
        Me.BtnCopyLink.Image = My.Resources.Resources.link_16px
        Me.BtnCopyLink.Name = "BtnCopyLink"
        Me.BtnCopyLink.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.BackColor = System.Drawing.Color.Black
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.BtnClose.Image = My.Resources.Resources.close_window_24px
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'LblUnderline1
        '
        resources.ApplyResources(Me.LblUnderline1, "LblUnderline1")
        Me.LblUnderline1.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.LblUnderline1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.LblUnderline1.Name = "LblUnderline1"
        '
        'LblUnderline2
        '
        resources.ApplyResources(Me.LblUnderline2, "LblUnderline2")
        Me.LblUnderline2.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.LblUnderline2.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.LblUnderline2.Name = "LblUnderline2"
        '
        'LblUnderline3
        '
        resources.ApplyResources(Me.LblUnderline3, "LblUnderline3")
        Me.LblUnderline3.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.LblUnderline3.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.LblUnderline3.Name = "LblUnderline3"
        '
        'BtnDefault
        '
        resources.ApplyResources(Me.BtnDefault, "BtnDefault")
        Me.BtnDefault.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnDefault.FlatAppearance.BorderSize = 0
        Me.BtnDefault.ForeColor = System.Drawing.Color.White
        Me.BtnDefault.Name = "BtnDefault"
        Me.BtnDefault.UseVisualStyleBackColor = False
        '
        'LblLink
        '
        resources.ApplyResources(Me.LblLink, "LblLink")
        Me.LblLink.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblLink.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblLink.Name = "LblLink"
        '
        'Publish
        '
        Me.AcceptButton = Me.BtnPublish
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.BtnDefault)
        Me.Controls.Add(Me.LblUnderline3)
        Me.Controls.Add(Me.LblUnderline2)
        Me.Controls.Add(Me.LblUnderline1)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnCopyLink)
        Me.Controls.Add(Me.LblLink)
        Me.Controls.Add(Me.LnkPublish)
        Me.Controls.Add(Me.BtnClear)
        Me.Controls.Add(Me.ChkAnonymousLogin)
        Me.Controls.Add(Me.BtnPublish)
        Me.Controls.Add(Me.ChkSaveLogin)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.LblPassword)
        Me.Controls.Add(Me.TxtUserName)
        Me.Controls.Add(Me.LblUserName)
        Me.Controls.Add(Me.LblAddress)
        Me.Controls.Add(Me.TxtWebFtp)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Publish"
        Me.Opacity = 0.85R
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtWebFtp As System.Windows.Forms.TextBox
    Friend WithEvents LblAddress As System.Windows.Forms.Label
    Friend WithEvents LblUserName As System.Windows.Forms.Label
    Friend WithEvents TxtUserName As System.Windows.Forms.TextBox
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents ChkSaveLogin As System.Windows.Forms.CheckBox
    Friend WithEvents BtnPublish As System.Windows.Forms.Button
    Friend WithEvents ChkAnonymousLogin As System.Windows.Forms.CheckBox
    Friend WithEvents BtnClear As System.Windows.Forms.Button
    Friend WithEvents LnkPublish As System.Windows.Forms.LinkLabel
    Friend WithEvents BtnCopyLink As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LblUnderline1 As System.Windows.Forms.Label
    Friend WithEvents LblUnderline2 As System.Windows.Forms.Label
    Friend WithEvents LblUnderline3 As System.Windows.Forms.Label
    Friend WithEvents BtnDefault As System.Windows.Forms.Button
    Friend WithEvents LblLink As System.Windows.Forms.Label
End Class
