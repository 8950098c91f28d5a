Partial Class Tablero
    Inherits System.Windows.Forms.Form

    'NOTE: THE FOLLOWING PROCEDURE IS REQUIRED BY THE WINDOWS FORM DESIGNER
    'IT CAN BE MODIFIED USING THE WINDOWS FORM DESIGNER.  
    'DO NOT MODIFY IT USING THE CODE EDITOR.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tablero))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnLink = New System.Windows.Forms.Button()
        Me.BtnProbes = New System.Windows.Forms.Button()
        Me.PnlForms = New System.Windows.Forms.Panel()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LblPosiciones = New System.Windows.Forms.Label()
        Me.LblXY = New System.Windows.Forms.Label()
        Me.MnuCards = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TSMCardsDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMCardsAlign = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlignHorinzontal = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlignVertical = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.PbMonton = New System.Windows.Forms.PictureBox()
        Me.MenuFile = New System.Windows.Forms.Panel()
        Me.MenuTarot = New System.Windows.Forms.Panel()
        Me.BtnFolder = New System.Windows.Forms.Button()
        Me.BtnBuy = New System.Windows.Forms.Button()
        Me.BtnAbout = New System.Windows.Forms.Button()
        Me.BtnHelp = New System.Windows.Forms.Button()
        Me.BtnConfig = New System.Windows.Forms.Button()
        Me.BtnPrintPreview = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnSaveAs = New System.Windows.Forms.Button()
        Me.BtnShare = New System.Windows.Forms.Button()
        Me.LblMark = New System.Windows.Forms.Label()
        Me.BtnSpread = New System.Windows.Forms.Button()
        Me.BtnDeckOfCard = New System.Windows.Forms.Button()
        Me.BtnOpen = New System.Windows.Forms.Button()
        Me.BtnNew = New System.Windows.Forms.Button()
        Me.BtnShowCards = New System.Windows.Forms.Button()
        Me.BtnImport = New System.Windows.Forms.Button()
        Me.MenuPanel = New System.Windows.Forms.Panel()
        Me.MenuBottom = New System.Windows.Forms.Panel()
        Me.MenuHeader = New System.Windows.Forms.Panel()
        Me.BtnMenu = New System.Windows.Forms.Button()
        Me.PbLogo = New System.Windows.Forms.PictureBox()
        Me.PnlMessage = New System.Windows.Forms.Panel()
        Me.LblTime = New System.Windows.Forms.Label()
        Me.LblMessage = New System.Windows.Forms.Label()
        Me.BtnSameSpread = New System.Windows.Forms.Button()
        Me.LblHoroscope = New System.Windows.Forms.Label()
        Me.TmrClose = New System.Windows.Forms.Timer(Me.components)
        Me.BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TAROTDataSet1 = New Tarot_3.TAROTDataSet()
        Me.TCRUZ_CELTATableAdapter1 = New Tarot_3.TAROTDataSetTableAdapters.TCRUZ_CELTATableAdapter()
        Me.TCELESTETableAdapter1 = New Tarot_3.TAROTDataSetTableAdapters.TCELESTETableAdapter()
        Me.MnuCards.SuspendLayout()
        CType(Me.PbMonton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuTarot.SuspendLayout()
        Me.MenuPanel.SuspendLayout()
        Me.MenuBottom.SuspendLayout()
        Me.MenuHeader.SuspendLayout()
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlMessage.SuspendLayout()
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TAROTDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.ForeColor = System.Drawing.Color.DarkOrange
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Tarot - Ludus Triumphorum"
        '
        'BtnLink
        '
        Me.BtnLink.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnLink.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.BtnLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnLink.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnLink, "BtnLink")
        Me.BtnLink.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnLink.Name = "BtnLink"
        Me.ToolTip1.SetToolTip(Me.BtnLink, resources.GetString("BtnLink.ToolTip"))
        Me.BtnLink.UseVisualStyleBackColor = False
        '
        'BtnProbes
        '
        Me.BtnProbes.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnProbes.BackColor = System.Drawing.Color.LightSeaGreen
        Me.BtnProbes.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnProbes.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnProbes, "BtnProbes")
        Me.BtnProbes.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnProbes.Name = "BtnProbes"
        Me.BtnProbes.UseVisualStyleBackColor = False
        '
        'PnlForms
        '
        resources.ApplyResources(Me.PnlForms, "PnlForms")
        Me.PnlForms.BackColor = System.Drawing.Color.Black
        Me.PnlForms.Name = "PnlForms"
        '
        'LblTitle
        '
        resources.ApplyResources(Me.LblTitle, "LblTitle")
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblTitle.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblTitle.Name = "LblTitle"
        '
        'LblPosiciones
        '
        resources.ApplyResources(Me.LblPosiciones, "LblPosiciones")
        Me.LblPosiciones.BackColor = System.Drawing.Color.Transparent
        Me.LblPosiciones.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblPosiciones.Name = "LblPosiciones"
        '
        'LblXY
        '
        resources.ApplyResources(Me.LblXY, "LblXY")
        Me.LblXY.BackColor = System.Drawing.Color.Transparent
        Me.LblXY.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblXY.Name = "LblXY"
        '
        'MnuCards
        '
        Me.MnuCards.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.MnuCards, "MnuCards")
        Me.MnuCards.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMCardsDel, Me.TSMCardsAlign})
        Me.MnuCards.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.MnuCards.Name = "MnuCards"
        Me.MnuCards.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MnuCards.ShowItemToolTips = False
        '
        'TSMCardsDel
        '
        Me.TSMCardsDel.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.TSMCardsDel, "TSMCardsDel")
        Me.TSMCardsDel.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.TSMCardsDel.Name = "TSMCardsDel"
        '
        'TSMCardsAlign
        '
        Me.TSMCardsAlign.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.TSMCardsAlign, "TSMCardsAlign")
        Me.TSMCardsAlign.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignHorinzontal, Me.AlignVertical})
        Me.TSMCardsAlign.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.TSMCardsAlign.Name = "TSMCardsAlign"
        '
        'AlignHorinzontal
        '
        Me.AlignHorinzontal.BackColor = System.Drawing.Color.Black
        Me.AlignHorinzontal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AlignHorinzontal.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.AlignHorinzontal.Name = "AlignHorinzontal"
        Me.AlignHorinzontal.Overflow = System.Windows.Forms.ToolStripItemOverflow.AsNeeded
        resources.ApplyResources(Me.AlignHorinzontal, "AlignHorinzontal")
        '
        'AlignVertical
        '
        Me.AlignVertical.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.AlignVertical, "AlignVertical")
        Me.AlignVertical.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AlignVertical.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.AlignVertical.Name = "AlignVertical"
        Me.AlignVertical.Overflow = System.Windows.Forms.ToolStripItemOverflow.AsNeeded
        '
        'BtnClose
        '
        Me.BtnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.BackColor = System.Drawing.Color.Black
        Me.BtnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.BtnClose.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.TabStop = False
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'PbMonton
        '
        resources.ApplyResources(Me.PbMonton, "PbMonton")
        Me.PbMonton.Name = "PbMonton"
        Me.PbMonton.TabStop = False
        Me.PbMonton.Tag = "-1"
        '
        'MenuFile
        '
        resources.ApplyResources(Me.MenuFile, "MenuFile")
        Me.MenuFile.Name = "MenuFile"
        '
        'MenuTarot
        '
        resources.ApplyResources(Me.MenuTarot, "MenuTarot")
        Me.MenuTarot.BackColor = System.Drawing.Color.Transparent
        Me.MenuTarot.Controls.Add(Me.BtnFolder)
        Me.MenuTarot.Controls.Add(Me.BtnBuy)
        Me.MenuTarot.Controls.Add(Me.BtnAbout)
        Me.MenuTarot.Controls.Add(Me.BtnHelp)
        Me.MenuTarot.Controls.Add(Me.BtnConfig)
        Me.MenuTarot.Controls.Add(Me.BtnPrintPreview)
        Me.MenuTarot.Controls.Add(Me.BtnSave)
        Me.MenuTarot.Controls.Add(Me.BtnPrint)
        Me.MenuTarot.Controls.Add(Me.BtnSaveAs)
        Me.MenuTarot.Controls.Add(Me.BtnShare)
        Me.MenuTarot.Controls.Add(Me.LblMark)
        Me.MenuTarot.Controls.Add(Me.BtnSpread)
        Me.MenuTarot.Controls.Add(Me.BtnDeckOfCard)
        Me.MenuTarot.Controls.Add(Me.BtnOpen)
        Me.MenuTarot.Controls.Add(Me.BtnNew)
        Me.MenuTarot.Controls.Add(Me.BtnShowCards)
        Me.MenuTarot.Controls.Add(Me.BtnImport)
        Me.MenuTarot.Name = "MenuTarot"
        '
        'BtnFolder
        '
        Me.BtnFolder.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnFolder.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnFolder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnFolder.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnFolder, "BtnFolder")
        Me.BtnFolder.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnFolder.Name = "BtnFolder"
        Me.BtnFolder.UseVisualStyleBackColor = False
        '
        'BtnBuy
        '
        Me.BtnBuy.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnBuy.BackColor = System.Drawing.Color.LightSeaGreen
        Me.BtnBuy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnBuy.FlatAppearance.BorderSize = 0
        Me.BtnBuy.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        resources.ApplyResources(Me.BtnBuy, "BtnBuy")
        Me.BtnBuy.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnBuy.Name = "BtnBuy"
        Me.BtnBuy.UseVisualStyleBackColor = False
        '
        'BtnAbout
        '
        Me.BtnAbout.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnAbout.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAbout.FlatAppearance.BorderSize = 0
        Me.BtnAbout.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        resources.ApplyResources(Me.BtnAbout, "BtnAbout")
        Me.BtnAbout.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnAbout.Name = "BtnAbout"
        Me.BtnAbout.UseVisualStyleBackColor = False
        '
        'BtnHelp
        '
        Me.BtnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnHelp.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnHelp.FlatAppearance.BorderSize = 0
        Me.BtnHelp.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        resources.ApplyResources(Me.BtnHelp, "BtnHelp")
        Me.BtnHelp.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnHelp.Name = "BtnHelp"
        Me.BtnHelp.UseVisualStyleBackColor = False
        '
        'BtnConfig
        '
        Me.BtnConfig.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnConfig.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnConfig.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnConfig.FlatAppearance.BorderSize = 0
        Me.BtnConfig.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        resources.ApplyResources(Me.BtnConfig, "BtnConfig")
        Me.BtnConfig.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnConfig.Name = "BtnConfig"
        Me.BtnConfig.UseVisualStyleBackColor = False
        '
        'BtnPrintPreview
        '
        Me.BtnPrintPreview.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnPrintPreview.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnPrintPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnPrintPreview.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnPrintPreview, "BtnPrintPreview")
        Me.BtnPrintPreview.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnPrintPreview.Name = "BtnPrintPreview"
        Me.BtnPrintPreview.UseVisualStyleBackColor = False
        '
        'BtnSave
        '
        Me.BtnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnSave.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSave.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnSave, "BtnSave")
        Me.BtnSave.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Tag = ""
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'BtnPrint
        '
        Me.BtnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnPrint.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnPrint.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnPrint, "BtnPrint")
        Me.BtnPrint.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.UseVisualStyleBackColor = False
        '
        'BtnSaveAs
        '
        Me.BtnSaveAs.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnSaveAs.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSaveAs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSaveAs.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnSaveAs, "BtnSaveAs")
        Me.BtnSaveAs.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnSaveAs.Name = "BtnSaveAs"
        Me.BtnSaveAs.UseVisualStyleBackColor = False
        '
        'BtnShare
        '
        Me.BtnShare.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnShare.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnShare.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnShare.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnShare, "BtnShare")
        Me.BtnShare.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnShare.Name = "BtnShare"
        Me.BtnShare.UseVisualStyleBackColor = False
        '
        'LblMark
        '
        Me.LblMark.BackColor = System.Drawing.Color.Lime
        resources.ApplyResources(Me.LblMark, "LblMark")
        Me.LblMark.Name = "LblMark"
        '
        'BtnSpread
        '
        Me.BtnSpread.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnSpread.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSpread.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSpread.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnSpread.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnSpread, "BtnSpread")
        Me.BtnSpread.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnSpread.Name = "BtnSpread"
        Me.BtnSpread.Tag = "Tirada"
        Me.BtnSpread.UseVisualStyleBackColor = False
        '
        'BtnDeckOfCard
        '
        Me.BtnDeckOfCard.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnDeckOfCard.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnDeckOfCard.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnDeckOfCard.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnDeckOfCard, "BtnDeckOfCard")
        Me.BtnDeckOfCard.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnDeckOfCard.Name = "BtnDeckOfCard"
        Me.BtnDeckOfCard.UseVisualStyleBackColor = False
        '
        'BtnOpen
        '
        Me.BtnOpen.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnOpen.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnOpen.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnOpen, "BtnOpen")
        Me.BtnOpen.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.UseVisualStyleBackColor = False
        '
        'BtnNew
        '
        Me.BtnNew.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnNew.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnNew.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnNew, "BtnNew")
        Me.BtnNew.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.UseVisualStyleBackColor = False
        '
        'BtnShowCards
        '
        Me.BtnShowCards.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnShowCards.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnShowCards.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnShowCards.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnShowCards, "BtnShowCards")
        Me.BtnShowCards.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnShowCards.Name = "BtnShowCards"
        Me.BtnShowCards.UseVisualStyleBackColor = False
        '
        'BtnImport
        '
        Me.BtnImport.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnImport.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnImport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnImport.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.BtnImport, "BtnImport")
        Me.BtnImport.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.UseVisualStyleBackColor = False
        '
        'MenuPanel
        '
        resources.ApplyResources(Me.MenuPanel, "MenuPanel")
        Me.MenuPanel.BackColor = System.Drawing.Color.Black
        Me.MenuPanel.Controls.Add(Me.MenuTarot)
        Me.MenuPanel.Controls.Add(Me.MenuBottom)
        Me.MenuPanel.Controls.Add(Me.MenuFile)
        Me.MenuPanel.Controls.Add(Me.MenuHeader)
        Me.MenuPanel.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.MenuPanel.Name = "MenuPanel"
        Me.MenuPanel.Tag = "155"
        '
        'MenuBottom
        '
        Me.MenuBottom.Controls.Add(Me.BtnClose)
        resources.ApplyResources(Me.MenuBottom, "MenuBottom")
        Me.MenuBottom.Name = "MenuBottom"
        Me.MenuBottom.TabStop = True
        '
        'MenuHeader
        '
        Me.MenuHeader.BackColor = System.Drawing.Color.Black
        Me.MenuHeader.Controls.Add(Me.BtnMenu)
        Me.MenuHeader.Controls.Add(Me.PbLogo)
        resources.ApplyResources(Me.MenuHeader, "MenuHeader")
        Me.MenuHeader.Name = "MenuHeader"
        '
        'BtnMenu
        '
        resources.ApplyResources(Me.BtnMenu, "BtnMenu")
        Me.BtnMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnMenu.FlatAppearance.BorderSize = 0
        Me.BtnMenu.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.BtnMenu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.BtnMenu.ForeColor = System.Drawing.Color.OrangeRed
        Me.BtnMenu.Name = "BtnMenu"
        Me.BtnMenu.Tag = "101"
        Me.BtnMenu.UseVisualStyleBackColor = True
        '
        'PbLogo
        '
        Me.PbLogo.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PbLogo, "PbLogo")
        Me.PbLogo.Name = "PbLogo"
        Me.PbLogo.TabStop = False
        '
        'PnlMessage
        '
        resources.ApplyResources(Me.PnlMessage, "PnlMessage")
        Me.PnlMessage.BackColor = System.Drawing.Color.Black
        Me.PnlMessage.Controls.Add(Me.LblTime)
        Me.PnlMessage.Controls.Add(Me.LblMessage)
        Me.PnlMessage.Name = "PnlMessage"
        '
        'LblTime
        '
        resources.ApplyResources(Me.LblTime, "LblTime")
        Me.LblTime.BackColor = System.Drawing.Color.Black
        Me.LblTime.ForeColor = System.Drawing.Color.LightSeaGreen
        Me.LblTime.Name = "LblTime"
        '
        'LblMessage
        '
        resources.ApplyResources(Me.LblMessage, "LblMessage")
        Me.LblMessage.BackColor = System.Drawing.Color.Black
        Me.LblMessage.ForeColor = System.Drawing.Color.SpringGreen
        Me.LblMessage.Name = "LblMessage"
        '
        'BtnSameSpread
        '
        Me.BtnSameSpread.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        resources.ApplyResources(Me.BtnSameSpread, "BtnSameSpread")
        Me.BtnSameSpread.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnSameSpread.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSameSpread.FlatAppearance.BorderSize = 0
        Me.BtnSameSpread.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnSameSpread.Name = "BtnSameSpread"
        Me.BtnSameSpread.Tag = "Tirada"
        Me.BtnSameSpread.UseVisualStyleBackColor = False
        '
        'LblHoroscope
        '
        resources.ApplyResources(Me.LblHoroscope, "LblHoroscope")
        Me.LblHoroscope.BackColor = System.Drawing.Color.Transparent
        Me.LblHoroscope.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblHoroscope.ForeColor = System.Drawing.Color.SpringGreen
        Me.LblHoroscope.Name = "LblHoroscope"
        '
        'TmrClose
        '
        Me.TmrClose.Interval = 3000
        '
        'BindingSource
        '
        Me.BindingSource.DataMember = "TCRUZ CELTA"
        Me.BindingSource.DataSource = Me.TAROTDataSet1
        '
        'TAROTDataSet1
        '
        Me.TAROTDataSet1.DataSetName = "TAROTDataSet"
        Me.TAROTDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TCRUZ_CELTATableAdapter1
        '
        Me.TCRUZ_CELTATableAdapter1.ClearBeforeFill = True
        '
        'TCELESTETableAdapter1
        '
        Me.TCELESTETableAdapter1.ClearBeforeFill = True
        '
        'Tablero
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BackgroundImage = My.Resources.Resources.background
        Me.Controls.Add(Me.LblHoroscope)
        Me.Controls.Add(Me.BtnProbes)
        Me.Controls.Add(Me.BtnSameSpread)
        Me.Controls.Add(Me.BtnLink)
        Me.Controls.Add(Me.PnlMessage)
        Me.Controls.Add(Me.PnlForms)
        Me.Controls.Add(Me.MenuPanel)
        Me.Controls.Add(Me.LblXY)
        Me.Controls.Add(Me.LblPosiciones)
        Me.Controls.Add(Me.PbMonton)
        Me.Controls.Add(Me.LblTitle)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.OrangeRed
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "Tablero"
        Me.Tag = "-1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MnuCards.ResumeLayout(False)
        CType(Me.PbMonton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuTarot.ResumeLayout(False)
        Me.MenuPanel.ResumeLayout(False)
        Me.MenuPanel.PerformLayout()
        Me.MenuBottom.ResumeLayout(False)
        Me.MenuHeader.ResumeLayout(False)
        CType(Me.PbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlMessage.ResumeLayout(False)
        CType(Me.BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TAROTDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TAROTDataSet1 As Tarot_3.TAROTDataSet
    Friend WithEvents TCRUZ_CELTATableAdapter1 As Tarot_3.TAROTDataSetTableAdapters.TCRUZ_CELTATableAdapter
    Friend WithEvents TCELESTETableAdapter1 As Tarot_3.TAROTDataSetTableAdapters.TCELESTETableAdapter
    Friend WithEvents PnlForms As System.Windows.Forms.Panel
    Friend WithEvents LblTitle As System.Windows.Forms.Label
End Class
