<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Import
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Import))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PnlImages = New System.Windows.Forms.FlowLayoutPanel()
        Me.MnuCards = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MnuCardDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCardDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.PnlMenu = New System.Windows.Forms.Panel()
        Me.LblSeparator = New System.Windows.Forms.Label()
        Me.ChkIgnoreRepeat = New System.Windows.Forms.CheckBox()
        Me.chkDefaulDefinition = New System.Windows.Forms.CheckBox()
        Me.LblCardImages = New System.Windows.Forms.Label()
        Me.LblStep3 = New System.Windows.Forms.Label()
        Me.TxtSetName = New System.Windows.Forms.TextBox()
        Me.LblStep2 = New System.Windows.Forms.Label()
        Me.LblStep1 = New System.Windows.Forms.Label()
        Me.BtnCards = New System.Windows.Forms.Button()
        Me.LblBackCard = New System.Windows.Forms.Label()
        Me.BtnBackCard = New System.Windows.Forms.Button()
        Me.PbBackCard = New System.Windows.Forms.PictureBox()
        Me.LblDeckName = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.PnlMain = New System.Windows.Forms.Panel()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.MnuCards.SuspendLayout()
        Me.PnlMenu.SuspendLayout()
        CType(Me.PbBackCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlImages
        '
        resources.ApplyResources(Me.PnlImages, "PnlImages")
        Me.PnlImages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlImages.Name = "PnlImages"
        '
        'MnuCards
        '
        Me.MnuCards.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.MnuCards, "MnuCards")
        Me.MnuCards.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuCardDelete, Me.MnuCardDeleteAll})
        Me.MnuCards.Name = "MnuCards"
        Me.MnuCards.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MnuCards.ShowItemToolTips = False
        '
        'MnuCardDelete
        '
        Me.MnuCardDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.MnuCardDelete.BackColor = System.Drawing.SystemColors.HotTrack
        resources.ApplyResources(Me.MnuCardDelete, "MnuCardDelete")
        Me.MnuCardDelete.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.MnuCardDelete.Name = "MnuCardDelete"
        '
        'MnuCardDeleteAll
        '
        resources.ApplyResources(Me.MnuCardDeleteAll, "MnuCardDeleteAll")
        Me.MnuCardDeleteAll.BackColor = System.Drawing.Color.Black
        Me.MnuCardDeleteAll.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.MnuCardDeleteAll.Image = My.Resources.Resources.cards_24px
        Me.MnuCardDeleteAll.Name = "MnuCardDeleteAll"
        '
        'PnlMenu
        '
        resources.ApplyResources(Me.PnlMenu, "PnlMenu")
        Me.PnlMenu.Controls.Add(Me.LblSeparator)
        Me.PnlMenu.Controls.Add(Me.ChkIgnoreRepeat)
        Me.PnlMenu.Controls.Add(Me.chkDefaulDefinition)
        Me.PnlMenu.Controls.Add(Me.LblCardImages)
        Me.PnlMenu.Controls.Add(Me.LblStep3)
        Me.PnlMenu.Controls.Add(Me.TxtSetName)
        Me.PnlMenu.Controls.Add(Me.LblStep2)
        Me.PnlMenu.Controls.Add(Me.LblStep1)
        Me.PnlMenu.Controls.Add(Me.BtnCards)
        Me.PnlMenu.Controls.Add(Me.LblBackCard)
        Me.PnlMenu.Controls.Add(Me.BtnBackCard)
        Me.PnlMenu.Controls.Add(Me.PbBackCard)
        Me.PnlMenu.Controls.Add(Me.LblDeckName)
        Me.PnlMenu.Controls.Add(Me.BtnSave)
        Me.PnlMenu.Name = "PnlMenu"
        '
        'LblSeparator
        '
        resources.ApplyResources(Me.LblSeparator, "LblSeparator")
        Me.LblSeparator.BackColor = System.Drawing.SystemColors.HotTrack
        Me.LblSeparator.ForeColor = System.Drawing.Color.White
        Me.LblSeparator.Name = "LblSeparator"
        '
        'ChkIgnoreRepeat
        '
        resources.ApplyResources(Me.ChkIgnoreRepeat, "ChkIgnoreRepeat")
        Me.ChkIgnoreRepeat.BackColor = System.Drawing.Color.Transparent
        Me.ChkIgnoreRepeat.Checked = True
        Me.ChkIgnoreRepeat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkIgnoreRepeat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChkIgnoreRepeat.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.ChkIgnoreRepeat.Name = "ChkIgnoreRepeat"
        Me.ChkIgnoreRepeat.UseVisualStyleBackColor = False
        '
        'chkDefaulDefinition
        '
        resources.ApplyResources(Me.chkDefaulDefinition, "chkDefaulDefinition")
        Me.chkDefaulDefinition.BackColor = System.Drawing.Color.Transparent
        Me.chkDefaulDefinition.Checked = True
        Me.chkDefaulDefinition.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDefaulDefinition.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDefaulDefinition.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.chkDefaulDefinition.Name = "chkDefaulDefinition"
        Me.chkDefaulDefinition.UseVisualStyleBackColor = False
        '
        'LblCardImages
        '
        resources.ApplyResources(Me.LblCardImages, "LblCardImages")
        Me.LblCardImages.BackColor = System.Drawing.Color.Transparent
        Me.LblCardImages.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblCardImages.Name = "LblCardImages"
        '
        'LblStep3
        '
        resources.ApplyResources(Me.LblStep3, "LblStep3")
        Me.LblStep3.ForeColor = System.Drawing.Color.Cyan
        Me.LblStep3.Name = "LblStep3"
        '
        'TxtSetName
        '
        resources.ApplyResources(Me.TxtSetName, "TxtSetName")
        Me.TxtSetName.BackColor = System.Drawing.Color.Black
        Me.TxtSetName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSetName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.TxtSetName.Name = "TxtSetName"
        '
        'LblStep2
        '
        resources.ApplyResources(Me.LblStep2, "LblStep2")
        Me.LblStep2.ForeColor = System.Drawing.Color.Cyan
        Me.LblStep2.Name = "LblStep2"
        '
        'LblStep1
        '
        resources.ApplyResources(Me.LblStep1, "LblStep1")
        Me.LblStep1.ForeColor = System.Drawing.Color.Cyan
        Me.LblStep1.Name = "LblStep1"
        '
        'BtnCards
        '
        resources.ApplyResources(Me.BtnCards, "BtnCards")
        Me.BtnCards.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnCards.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnCards.FlatAppearance.BorderSize = 0
        Me.BtnCards.ForeColor = System.Drawing.Color.White
        Me.BtnCards.Name = "BtnCards"
        Me.BtnCards.UseVisualStyleBackColor = False
        '
        'LblBackCard
        '
        resources.ApplyResources(Me.LblBackCard, "LblBackCard")
        Me.LblBackCard.BackColor = System.Drawing.Color.Transparent
        Me.LblBackCard.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblBackCard.Name = "LblBackCard"
        '
        'BtnBackCard
        '
        resources.ApplyResources(Me.BtnBackCard, "BtnBackCard")
        Me.BtnBackCard.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnBackCard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnBackCard.FlatAppearance.BorderSize = 0
        Me.BtnBackCard.ForeColor = System.Drawing.Color.White
        Me.BtnBackCard.Name = "BtnBackCard"
        Me.BtnBackCard.UseVisualStyleBackColor = False
        '
        'PbBackCard
        '
        resources.ApplyResources(Me.PbBackCard, "PbBackCard")
        Me.PbBackCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PbBackCard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PbBackCard.Name = "PbBackCard"
        Me.PbBackCard.TabStop = False
        Me.PbBackCard.Tag = "DEFAULT"
        '
        'LblDeckName
        '
        resources.ApplyResources(Me.LblDeckName, "LblDeckName")
        Me.LblDeckName.BackColor = System.Drawing.Color.Transparent
        Me.LblDeckName.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblDeckName.Name = "LblDeckName"
        '
        'BtnSave
        '
        resources.ApplyResources(Me.BtnSave, "BtnSave")
        Me.BtnSave.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSave.FlatAppearance.BorderSize = 0
        Me.BtnSave.ForeColor = System.Drawing.Color.White
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.UseCompatibleTextRendering = True
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'PnlMain
        '
        Me.PnlMain.Controls.Add(Me.LblMessage)
        Me.PnlMain.Controls.Add(Me.PnlImages)
        resources.ApplyResources(Me.PnlMain, "PnlMain")
        Me.PnlMain.Name = "PnlMain"
        '
        'LblMessage
        '
        resources.ApplyResources(Me.LblMessage, "LblMessage")
        Me.LblMessage.BackColor = System.Drawing.Color.Black
        Me.LblMessage.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.LblMessage.Name = "LblMessage"
        '
        'Import
        '
        Me.AcceptButton = Me.BtnSave
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.PnlMain)
        Me.Controls.Add(Me.PnlMenu)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.OrangeRed
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "Import"
        Me.Opacity = 0.95R
        Me.MnuCards.ResumeLayout(False)
        Me.PnlMenu.ResumeLayout(False)
        Me.PnlMenu.PerformLayout()
        CType(Me.PbBackCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PnlImages As FlowLayoutPanel
    Friend WithEvents MnuCards As ContextMenuStrip
    Friend WithEvents MnuCardDelete As ToolStripMenuItem
    Friend WithEvents MnuCardDeleteAll As ToolStripMenuItem
    Friend WithEvents PnlMenu As Panel
    Friend WithEvents LblSeparator As Label
    Friend WithEvents ChkIgnoreRepeat As CheckBox
    Friend WithEvents chkDefaulDefinition As CheckBox
    Friend WithEvents LblCardImages As Label
    Friend WithEvents LblStep3 As Label
    Friend WithEvents TxtSetName As TextBox
    Friend WithEvents LblStep2 As Label
    Friend WithEvents LblStep1 As Label
    Friend WithEvents BtnCards As Button
    Friend WithEvents LblBackCard As Label
    Friend WithEvents BtnBackCard As Button
    Friend WithEvents PbBackCard As PictureBox
    Friend WithEvents LblDeckName As Label
    Friend WithEvents BtnSave As Button
    Friend WithEvents PnlMain As Panel
    Friend WithEvents LblMessage As Label
End Class
