<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Config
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config))
        Me.ChkLstDecks = New System.Windows.Forms.CheckedListBox()
        Me.PbBackGround = New System.Windows.Forms.PictureBox()
        Me.lblTablet = New System.Windows.Forms.Label()
        Me.ChkLstLanguage = New System.Windows.Forms.CheckedListBox()
        Me.lblLanguage = New System.Windows.Forms.Label()
        Me.lblDeckOfCards = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCurrentBack = New System.Windows.Forms.Label()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.LblBackGroundColor = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PbMonton = New System.Windows.Forms.PictureBox()
        Me.BtnReset = New System.Windows.Forms.Button()
        CType(Me.PbBackGround, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbMonton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChkLstDecks
        '
        Me.ChkLstDecks.BackColor = System.Drawing.Color.Black
        Me.ChkLstDecks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ChkLstDecks.CheckOnClick = True
        resources.ApplyResources(Me.ChkLstDecks, "ChkLstDecks")
        Me.ChkLstDecks.ForeColor = System.Drawing.Color.OrangeRed
        Me.ChkLstDecks.FormattingEnabled = True
        Me.ChkLstDecks.Items.AddRange(New Object() {resources.GetString("ChkLstDecks.Items"), resources.GetString("ChkLstDecks.Items1"), resources.GetString("ChkLstDecks.Items2"), resources.GetString("ChkLstDecks.Items3"), resources.GetString("ChkLstDecks.Items4")})
        Me.ChkLstDecks.Name = "ChkLstDecks"
        '
        'PbBackGround
        '
        Me.PbBackGround.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PbBackGround, "PbBackGround")
        Me.PbBackGround.Name = "PbBackGround"
        Me.PbBackGround.TabStop = False
        '
        'lblTablet
        '
        Me.lblTablet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblTablet, "lblTablet")
        Me.lblTablet.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblTablet.Image = My.Resources.Resources.workspace_24px
        Me.lblTablet.Name = "lblTablet"
        '
        'ChkLstLanguage
        '
        Me.ChkLstLanguage.BackColor = System.Drawing.Color.Black
        Me.ChkLstLanguage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ChkLstLanguage.CheckOnClick = True
        resources.ApplyResources(Me.ChkLstLanguage, "ChkLstLanguage")
        Me.ChkLstLanguage.ForeColor = System.Drawing.Color.OrangeRed
        Me.ChkLstLanguage.Items.AddRange(New Object() {resources.GetString("ChkLstLanguage.Items"), resources.GetString("ChkLstLanguage.Items1"), resources.GetString("ChkLstLanguage.Items2"), resources.GetString("ChkLstLanguage.Items3")})
        Me.ChkLstLanguage.Name = "ChkLstLanguage"
        Me.ChkLstLanguage.Tag = "False"
        '
        'lblLanguage
        '
        Me.lblLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblLanguage, "lblLanguage")
        Me.lblLanguage.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblLanguage.Image = My.Resources.Resources.settings_24px
        Me.lblLanguage.Name = "lblLanguage"
        '
        'lblDeckOfCards
        '
        Me.lblDeckOfCards.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.lblDeckOfCards, "lblDeckOfCards")
        Me.lblDeckOfCards.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.lblDeckOfCards.Image = My.Resources.Resources.cards_24px
        Me.lblDeckOfCards.Name = "lblDeckOfCards"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label1.Image = My.Resources.Resources.settings_24px
        Me.Label1.Name = "Label1"
        '
        'lblCurrentBack
        '
        resources.ApplyResources(Me.lblCurrentBack, "lblCurrentBack")
        Me.lblCurrentBack.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblCurrentBack.Name = "lblCurrentBack"
        '
        'BtnApply
        '
        resources.ApplyResources(Me.BtnApply, "BtnApply")
        Me.BtnApply.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnApply.FlatAppearance.BorderSize = 0
        Me.BtnApply.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.UseVisualStyleBackColor = False
        '
        'BtnClose
        '
        Me.BtnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.BackColor = System.Drawing.Color.Black
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.BtnClose.Image = My.Resources.Resources.close_window_24px
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'LblBackGroundColor
        '
        Me.LblBackGroundColor.BackColor = System.Drawing.Color.Transparent
        Me.LblBackGroundColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblBackGroundColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblBackGroundColor.ForeColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LblBackGroundColor, "LblBackGroundColor")
        Me.LblBackGroundColor.Name = "LblBackGroundColor"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.OrangeRed
        Me.Label2.Name = "Label2"
        '
        'PbMonton
        '
        Me.PbMonton.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.PbMonton, "PbMonton")
        Me.PbMonton.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PbMonton.Image = My.Resources.Resources.LUDUSTRIUMPHORUMMONTON
        Me.PbMonton.Name = "PbMonton"
        Me.PbMonton.TabStop = False
        Me.PbMonton.Tag = "PbMonton"
        '
        'BtnReset
        '
        resources.ApplyResources(Me.BtnReset, "BtnReset")
        Me.BtnReset.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnReset.FlatAppearance.BorderSize = 0
        Me.BtnReset.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnReset.Name = "BtnReset"
        Me.BtnReset.UseVisualStyleBackColor = False
        '
        'Config
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Black
        Me.CancelButton = Me.BtnClose
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnReset)
        Me.Controls.Add(Me.PbMonton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblBackGroundColor)
        Me.Controls.Add(Me.BtnApply)
        Me.Controls.Add(Me.lblCurrentBack)
        Me.Controls.Add(Me.ChkLstDecks)
        Me.Controls.Add(Me.lblTablet)
        Me.Controls.Add(Me.ChkLstLanguage)
        Me.Controls.Add(Me.lblLanguage)
        Me.Controls.Add(Me.lblDeckOfCards)
        Me.Controls.Add(Me.PbBackGround)
        Me.Controls.Add(Me.Label1)
        Me.ForeColor = System.Drawing.Color.OrangeRed
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Config"
        CType(Me.PbBackGround, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbMonton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChkLstDecks As System.Windows.Forms.CheckedListBox
    Friend WithEvents PbBackGround As System.Windows.Forms.PictureBox
    Friend WithEvents lblTablet As System.Windows.Forms.Label
    Friend WithEvents ChkLstLanguage As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents lblDeckOfCards As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentBack As Windows.Forms.Label
    Friend WithEvents BtnApply As Windows.Forms.Button
    Friend WithEvents BtnClose As Windows.Forms.Button
    Friend WithEvents ColorDialog1 As Windows.Forms.ColorDialog
    Friend WithEvents LblBackGroundColor As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents PbMonton As Windows.Forms.PictureBox
    Friend WithEvents BtnReset As Windows.Forms.Button
End Class
