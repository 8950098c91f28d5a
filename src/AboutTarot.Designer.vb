<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutTarot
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

    Friend WithEvents OKButton As System.Windows.Forms.Button

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutTarot))
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LabelCompanyName = New System.Windows.Forms.Label()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.LinkLabelWeb = New System.Windows.Forms.LinkLabel()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelCopyRight = New System.Windows.Forms.Label()
        Me.EmailLinkLabel = New System.Windows.Forms.LinkLabel()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Image = CType(resources.GetObject("LogoPictureBox.Image"), System.Drawing.Image)
        Me.LogoPictureBox.Location = New System.Drawing.Point(24, 31)
        Me.LogoPictureBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LogoPictureBox.Name = "LogoPictureBox"
        Me.LogoPictureBox.Size = New System.Drawing.Size(118, 120)
        Me.LogoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.LogoPictureBox.TabIndex = 0
        Me.LogoPictureBox.TabStop = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.HotTrack
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.FlatAppearance.BorderSize = 0
        Me.OKButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OKButton.ForeColor = System.Drawing.Color.White
        Me.OKButton.Image = My.Resources.Resources.assessments_32px
        Me.OKButton.Location = New System.Drawing.Point(230, 334)
        Me.OKButton.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(101, 38)
        Me.OKButton.TabIndex = 8
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.BackColor = System.Drawing.Color.Black
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClose.Font = New System.Drawing.Font("Consolas", 8.25!)
        Me.BtnClose.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.BtnClose.Image = My.Resources.Resources.close_window_24px
        Me.BtnClose.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnClose.Location = New System.Drawing.Point(531, 15)
        Me.BtnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(24, 24)
        Me.BtnClose.TabIndex = 9
        Me.BtnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.BackColor = System.Drawing.Color.Transparent
        Me.LabelCompanyName.ForeColor = System.Drawing.Color.OrangeRed
        Me.LabelCompanyName.Location = New System.Drawing.Point(149, 197)
        Me.LabelCompanyName.Margin = New System.Windows.Forms.Padding(9, 0, 4, 0)
        Me.LabelCompanyName.MaximumSize = New System.Drawing.Size(0, 25)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(0, 25)
        Me.LabelCompanyName.TabIndex = 5
        Me.LabelCompanyName.Text = "Nombre de la compañía"
        Me.LabelCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelCompanyName.UseCompatibleTextRendering = True
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.BackColor = System.Drawing.Color.Black
        Me.TextBoxDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxDescription.ForeColor = System.Drawing.Color.DarkOrange
        Me.TextBoxDescription.Location = New System.Drawing.Point(40, 233)
        Me.TextBoxDescription.Margin = New System.Windows.Forms.Padding(9, 5, 4, 5)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.ReadOnly = True
        Me.TextBoxDescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxDescription.Size = New System.Drawing.Size(483, 91)
        Me.TextBoxDescription.TabIndex = 6
        Me.TextBoxDescription.TabStop = False
        Me.TextBoxDescription.Text = "Descripción:"
        Me.TextBoxDescription.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelProductName
        '
        Me.LabelProductName.Font = New System.Drawing.Font("Papyrus", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.Location = New System.Drawing.Point(153, 17)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(398, 25)
        Me.LabelProductName.TabIndex = 10
        Me.LabelProductName.Text = "Nombre de producto"
        Me.LabelProductName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LinkLabelWeb
        '
        Me.LinkLabelWeb.LinkColor = System.Drawing.Color.DarkSeaGreen
        Me.LinkLabelWeb.Location = New System.Drawing.Point(149, 125)
        Me.LinkLabelWeb.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LinkLabelWeb.Name = "LinkLabelWeb"
        Me.LinkLabelWeb.Size = New System.Drawing.Size(398, 25)
        Me.LinkLabelWeb.TabIndex = 14
        Me.LinkLabelWeb.TabStop = True
        Me.LinkLabelWeb.Text = "https://sitio-web.example"
        Me.LinkLabelWeb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabelWeb.UseCompatibleTextRendering = True
        '
        'LabelVersion
        '
        Me.LabelVersion.ForeColor = System.Drawing.Color.DarkOrange
        Me.LabelVersion.Location = New System.Drawing.Point(149, 53)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(398, 25)
        Me.LabelVersion.TabIndex = 15
        Me.LabelVersion.Text = "Versión"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCopyRight
        '
        Me.LabelCopyRight.ForeColor = System.Drawing.SystemColors.Highlight
        Me.LabelCopyRight.Location = New System.Drawing.Point(149, 89)
        Me.LabelCopyRight.Name = "LabelCopyRight"
        Me.LabelCopyRight.Size = New System.Drawing.Size(398, 25)
        Me.LabelCopyRight.TabIndex = 16
        Me.LabelCopyRight.Text = "Copyright"
        Me.LabelCopyRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EmailLinkLabel
        '
        Me.EmailLinkLabel.Location = New System.Drawing.Point(40, 172)
        Me.EmailLinkLabel.Name = "EmailLinkLabel"
        Me.EmailLinkLabel.Size = New System.Drawing.Size(483, 25)
        Me.EmailLinkLabel.TabIndex = 18
        Me.EmailLinkLabel.TabStop = True
        Me.EmailLinkLabel.Text = "Email"
        Me.EmailLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AboutTarot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(573, 390)
        Me.Controls.Add(Me.LogoPictureBox)
        Me.Controls.Add(Me.EmailLinkLabel)
        Me.Controls.Add(Me.LabelCopyRight)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.LinkLabelWeb)
        Me.Controls.Add(Me.LabelCompanyName)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.TextBoxDescription)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.LabelProductName)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Papyrus", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.OrangeRed
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutTarot"
        Me.Opacity = 0.95R
        Me.Padding = New System.Windows.Forms.Padding(14, 13, 14, 13)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Tarot 2"
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LogoPictureBox As Windows.Forms.PictureBox
    Friend WithEvents BtnClose As Windows.Forms.Button
    Friend WithEvents LabelCompanyName As Windows.Forms.Label
    Friend WithEvents TextBoxDescription As Windows.Forms.TextBox
    Friend WithEvents LabelProductName As Windows.Forms.Label
    Friend WithEvents LinkLabelWeb As Windows.Forms.LinkLabel
    Friend WithEvents LabelVersion As Windows.Forms.Label
    Friend WithEvents LabelCopyRight As Windows.Forms.Label
    Friend WithEvents EmailLinkLabel As Windows.Forms.LinkLabel
End Class
