<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Probes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Probes))
        Me.MenuMain = New System.Windows.Forms.Panel()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.BtnMenu = New System.Windows.Forms.Button()
        Me.MenuSpread = New System.Windows.Forms.Panel()
        Me.BtnSpread = New System.Windows.Forms.Button()
        Me.SubMenuSpread = New System.Windows.Forms.Panel()
        Me.BtnChangeSpread = New System.Windows.Forms.Button()
        Me.BtnOpen = New System.Windows.Forms.Button()
        Me.BtnNew = New System.Windows.Forms.Button()
        Me.MenuDeck = New System.Windows.Forms.Panel()
        Me.BtnDeck = New System.Windows.Forms.Button()
        Me.SubMenuDeck = New System.Windows.Forms.Panel()
        Me.BtnChangeDeck = New System.Windows.Forms.Button()
        Me.BtnViewCards = New System.Windows.Forms.Button()
        Me.BtnImport = New System.Windows.Forms.Button()
        Me.BtnConfig = New System.Windows.Forms.Button()
        Me.BtnBuy = New System.Windows.Forms.Button()
        Me.MenuProbes = New System.Windows.Forms.Panel()
        Me.MenuFile = New System.Windows.Forms.Panel()
        Me.BtnPrintPreview = New System.Windows.Forms.Button()
        Me.BtnShare = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnSaveAs = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnAbout = New System.Windows.Forms.Button()
        Me.BtnHelp = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.PbMonton = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MenuMain.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuSpread.SuspendLayout()
        Me.SubMenuSpread.SuspendLayout()
        Me.MenuDeck.SuspendLayout()
        Me.SubMenuDeck.SuspendLayout()
        Me.MenuProbes.SuspendLayout()
        Me.MenuFile.SuspendLayout()
        CType(Me.PbMonton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuMain
        '
        Me.MenuMain.BackColor = System.Drawing.Color.Black
        Me.MenuMain.Controls.Add(Me.PicLogo)
        Me.MenuMain.Controls.Add(Me.BtnMenu)
        Me.MenuMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.MenuMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(172, 49)
        Me.MenuMain.TabIndex = 22
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PicLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PicLogo.Image = My.Resources.Resources.LudusTriumphorium
        Me.PicLogo.Location = New System.Drawing.Point(128, 4)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(40, 40)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 3
        Me.PicLogo.TabStop = False
        '
        'BtnMenu
        '
        Me.BtnMenu.BackgroundImage = My.Resources.Resources.menu_24px
        Me.BtnMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnMenu.FlatAppearance.BorderSize = 0
        Me.BtnMenu.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnMenu.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.BtnMenu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnMenu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnMenu.Location = New System.Drawing.Point(16, 12)
        Me.BtnMenu.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnMenu.Name = "BtnMenu"
        Me.BtnMenu.Size = New System.Drawing.Size(24, 24)
        Me.BtnMenu.TabIndex = 1
        Me.BtnMenu.UseVisualStyleBackColor = True
        '
        'MenuSpread
        '
        Me.MenuSpread.AutoSize = True
        Me.MenuSpread.BackColor = System.Drawing.Color.Transparent
        Me.MenuSpread.Controls.Add(Me.BtnSpread)
        Me.MenuSpread.Dock = System.Windows.Forms.DockStyle.Top
        Me.MenuSpread.Location = New System.Drawing.Point(0, 49)
        Me.MenuSpread.Name = "MenuSpread"
        Me.MenuSpread.Size = New System.Drawing.Size(172, 43)
        Me.MenuSpread.TabIndex = 17
        '
        'BtnSpread
        '
        Me.BtnSpread.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnSpread.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSpread.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSpread.FlatAppearance.BorderSize = 0
        Me.BtnSpread.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSpread.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSpread.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnSpread.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnSpread.Image = My.Resources.Resources.play_24px
        Me.BtnSpread.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSpread.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnSpread.Location = New System.Drawing.Point(10, 4)
        Me.BtnSpread.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSpread.Name = "BtnSpread"
        Me.BtnSpread.Size = New System.Drawing.Size(140, 35)
        Me.BtnSpread.TabIndex = 2
        Me.BtnSpread.Tag = "Tirada"
        Me.BtnSpread.Text = " &Tirada"
        Me.BtnSpread.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSpread.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSpread.UseVisualStyleBackColor = False
        '
        'SubMenuSpread
        '
        Me.SubMenuSpread.AutoSize = True
        Me.SubMenuSpread.BackColor = System.Drawing.Color.Transparent
        Me.SubMenuSpread.Controls.Add(Me.BtnChangeSpread)
        Me.SubMenuSpread.Controls.Add(Me.BtnOpen)
        Me.SubMenuSpread.Controls.Add(Me.BtnNew)
        Me.SubMenuSpread.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMenuSpread.Location = New System.Drawing.Point(0, 92)
        Me.SubMenuSpread.Name = "SubMenuSpread"
        Me.SubMenuSpread.Size = New System.Drawing.Size(172, 127)
        Me.SubMenuSpread.TabIndex = 0
        Me.SubMenuSpread.Visible = False
        '
        'BtnChangeSpread
        '
        Me.BtnChangeSpread.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnChangeSpread.BackColor = System.Drawing.Color.Black
        Me.BtnChangeSpread.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnChangeSpread.FlatAppearance.BorderSize = 0
        Me.BtnChangeSpread.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnChangeSpread.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChangeSpread.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnChangeSpread.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnChangeSpread.Image = My.Resources.Resources.new_copy_24px
        Me.BtnChangeSpread.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnChangeSpread.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnChangeSpread.Location = New System.Drawing.Point(10, 4)
        Me.BtnChangeSpread.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnChangeSpread.Name = "BtnChangeSpread"
        Me.BtnChangeSpread.Size = New System.Drawing.Size(140, 35)
        Me.BtnChangeSpread.TabIndex = 8
        Me.BtnChangeSpread.Text = " &Cambiar"
        Me.BtnChangeSpread.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnChangeSpread.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnChangeSpread.UseVisualStyleBackColor = False
        '
        'BtnOpen
        '
        Me.BtnOpen.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnOpen.BackColor = System.Drawing.Color.Black
        Me.BtnOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnOpen.FlatAppearance.BorderSize = 0
        Me.BtnOpen.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOpen.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnOpen.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnOpen.Image = My.Resources.Resources.open_document_24px
        Me.BtnOpen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnOpen.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnOpen.Location = New System.Drawing.Point(10, 88)
        Me.BtnOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(140, 35)
        Me.BtnOpen.TabIndex = 6
        Me.BtnOpen.Text = " &Abrir ..."
        Me.BtnOpen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnOpen.UseVisualStyleBackColor = False
        '
        'BtnNew
        '
        Me.BtnNew.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnNew.BackColor = System.Drawing.Color.Black
        Me.BtnNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnNew.FlatAppearance.BorderSize = 0
        Me.BtnNew.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNew.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnNew.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnNew.Image = My.Resources.Resources.new_copy_24px
        Me.BtnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnNew.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnNew.Location = New System.Drawing.Point(10, 47)
        Me.BtnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.Size = New System.Drawing.Size(140, 35)
        Me.BtnNew.TabIndex = 5
        Me.BtnNew.Text = " &Nueva"
        Me.BtnNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnNew.UseVisualStyleBackColor = False
        '
        'MenuDeck
        '
        Me.MenuDeck.AutoSize = True
        Me.MenuDeck.BackColor = System.Drawing.Color.Transparent
        Me.MenuDeck.Controls.Add(Me.BtnDeck)
        Me.MenuDeck.Dock = System.Windows.Forms.DockStyle.Top
        Me.MenuDeck.Location = New System.Drawing.Point(0, 219)
        Me.MenuDeck.Name = "MenuDeck"
        Me.MenuDeck.Size = New System.Drawing.Size(172, 42)
        Me.MenuDeck.TabIndex = 18
        '
        'BtnDeck
        '
        Me.BtnDeck.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnDeck.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnDeck.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnDeck.FlatAppearance.BorderSize = 0
        Me.BtnDeck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeck.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnDeck.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnDeck.Image = CType(resources.GetObject("BtnDeck.Image"), System.Drawing.Image)
        Me.BtnDeck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDeck.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnDeck.Location = New System.Drawing.Point(10, 3)
        Me.BtnDeck.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnDeck.Name = "BtnDeck"
        Me.BtnDeck.Size = New System.Drawing.Size(140, 35)
        Me.BtnDeck.TabIndex = 3
        Me.BtnDeck.Text = " &Baraja ..."
        Me.BtnDeck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnDeck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnDeck.UseVisualStyleBackColor = False
        '
        'SubMenuDeck
        '
        Me.SubMenuDeck.AutoSize = True
        Me.SubMenuDeck.BackColor = System.Drawing.Color.Transparent
        Me.SubMenuDeck.Controls.Add(Me.BtnChangeDeck)
        Me.SubMenuDeck.Controls.Add(Me.BtnViewCards)
        Me.SubMenuDeck.Controls.Add(Me.BtnImport)
        Me.SubMenuDeck.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubMenuDeck.Location = New System.Drawing.Point(0, 261)
        Me.SubMenuDeck.Name = "SubMenuDeck"
        Me.SubMenuDeck.Size = New System.Drawing.Size(172, 129)
        Me.SubMenuDeck.TabIndex = 19
        Me.SubMenuDeck.Visible = False
        '
        'BtnChangeDeck
        '
        Me.BtnChangeDeck.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnChangeDeck.BackColor = System.Drawing.Color.Black
        Me.BtnChangeDeck.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnChangeDeck.FlatAppearance.BorderSize = 0
        Me.BtnChangeDeck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnChangeDeck.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnChangeDeck.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnChangeDeck.Image = My.Resources.Resources.new_copy_24px
        Me.BtnChangeDeck.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnChangeDeck.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnChangeDeck.Location = New System.Drawing.Point(10, 4)
        Me.BtnChangeDeck.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnChangeDeck.Name = "BtnChangeDeck"
        Me.BtnChangeDeck.Size = New System.Drawing.Size(140, 35)
        Me.BtnChangeDeck.TabIndex = 9
        Me.BtnChangeDeck.Text = " &Cambiar"
        Me.BtnChangeDeck.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnChangeDeck.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnChangeDeck.UseVisualStyleBackColor = False
        '
        'BtnViewCards
        '
        Me.BtnViewCards.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnViewCards.BackColor = System.Drawing.Color.Black
        Me.BtnViewCards.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnViewCards.FlatAppearance.BorderSize = 0
        Me.BtnViewCards.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnViewCards.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnViewCards.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnViewCards.Image = My.Resources.Resources.view_24px
        Me.BtnViewCards.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnViewCards.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnViewCards.Location = New System.Drawing.Point(10, 90)
        Me.BtnViewCards.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnViewCards.Name = "BtnViewCards"
        Me.BtnViewCards.Size = New System.Drawing.Size(140, 35)
        Me.BtnViewCards.TabIndex = 8
        Me.BtnViewCards.Text = " &Ver Cartas ..."
        Me.BtnViewCards.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnViewCards.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnViewCards.UseVisualStyleBackColor = False
        '
        'BtnImport
        '
        Me.BtnImport.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnImport.BackColor = System.Drawing.Color.Black
        Me.BtnImport.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnImport.FlatAppearance.BorderSize = 0
        Me.BtnImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnImport.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnImport.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnImport.Image = My.Resources.Resources.import_24px
        Me.BtnImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnImport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnImport.Location = New System.Drawing.Point(10, 47)
        Me.BtnImport.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(140, 35)
        Me.BtnImport.TabIndex = 7
        Me.BtnImport.Text = " &Importar ..."
        Me.BtnImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnImport.UseVisualStyleBackColor = False
        '
        'BtnConfig
        '
        Me.BtnConfig.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnConfig.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnConfig.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnConfig.FlatAppearance.BorderSize = 0
        Me.BtnConfig.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.BtnConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnConfig.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnConfig.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnConfig.Image = My.Resources.Resources.settings_24px
        Me.BtnConfig.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnConfig.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnConfig.Location = New System.Drawing.Point(10, 48)
        Me.BtnConfig.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnConfig.Name = "BtnConfig"
        Me.BtnConfig.Size = New System.Drawing.Size(140, 35)
        Me.BtnConfig.TabIndex = 17
        Me.BtnConfig.Text = " Configuración"
        Me.BtnConfig.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnConfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnConfig.UseVisualStyleBackColor = False
        '
        'BtnBuy
        '
        Me.BtnBuy.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnBuy.BackColor = System.Drawing.Color.LightSeaGreen
        Me.BtnBuy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnBuy.FlatAppearance.BorderSize = 0
        Me.BtnBuy.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.BtnBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnBuy.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnBuy.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnBuy.Image = CType(resources.GetObject("BtnBuy.Image"), System.Drawing.Image)
        Me.BtnBuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBuy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnBuy.Location = New System.Drawing.Point(10, 6)
        Me.BtnBuy.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnBuy.Name = "BtnBuy"
        Me.BtnBuy.Size = New System.Drawing.Size(140, 35)
        Me.BtnBuy.TabIndex = 21
        Me.BtnBuy.Text = " Comprar"
        Me.BtnBuy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnBuy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnBuy.UseVisualStyleBackColor = False
        '
        'MenuProbes
        '
        Me.MenuProbes.AutoScroll = True
        Me.MenuProbes.AutoSize = True
        Me.MenuProbes.BackColor = System.Drawing.Color.Black
        Me.MenuProbes.Controls.Add(Me.Panel1)
        Me.MenuProbes.Controls.Add(Me.MenuFile)
        Me.MenuProbes.Controls.Add(Me.SubMenuDeck)
        Me.MenuProbes.Controls.Add(Me.MenuDeck)
        Me.MenuProbes.Controls.Add(Me.SubMenuSpread)
        Me.MenuProbes.Controls.Add(Me.MenuSpread)
        Me.MenuProbes.Controls.Add(Me.MenuMain)
        Me.MenuProbes.Dock = System.Windows.Forms.DockStyle.Left
        Me.MenuProbes.Location = New System.Drawing.Point(0, 0)
        Me.MenuProbes.MinimumSize = New System.Drawing.Size(172, 804)
        Me.MenuProbes.Name = "MenuProbes"
        Me.MenuProbes.Size = New System.Drawing.Size(172, 831)
        Me.MenuProbes.TabIndex = 16
        '
        'MenuFile
        '
        Me.MenuFile.AutoSize = True
        Me.MenuFile.BackColor = System.Drawing.Color.Transparent
        Me.MenuFile.Controls.Add(Me.BtnPrintPreview)
        Me.MenuFile.Controls.Add(Me.BtnShare)
        Me.MenuFile.Controls.Add(Me.BtnPrint)
        Me.MenuFile.Controls.Add(Me.BtnSaveAs)
        Me.MenuFile.Controls.Add(Me.BtnSave)
        Me.MenuFile.Dock = System.Windows.Forms.DockStyle.Top
        Me.MenuFile.Location = New System.Drawing.Point(0, 390)
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFile.Size = New System.Drawing.Size(172, 215)
        Me.MenuFile.TabIndex = 21
        '
        'BtnPrintPreview
        '
        Me.BtnPrintPreview.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnPrintPreview.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnPrintPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnPrintPreview.FlatAppearance.BorderSize = 0
        Me.BtnPrintPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPrintPreview.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnPrintPreview.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnPrintPreview.Image = My.Resources.Resources.print_file_24px
        Me.BtnPrintPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrintPreview.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnPrintPreview.Location = New System.Drawing.Point(10, 176)
        Me.BtnPrintPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnPrintPreview.Name = "BtnPrintPreview"
        Me.BtnPrintPreview.Size = New System.Drawing.Size(140, 35)
        Me.BtnPrintPreview.TabIndex = 16
        Me.BtnPrintPreview.Text = " Vista Impresion"
        Me.BtnPrintPreview.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrintPreview.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnPrintPreview.UseVisualStyleBackColor = False
        '
        'BtnShare
        '
        Me.BtnShare.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnShare.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnShare.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnShare.FlatAppearance.BorderSize = 0
        Me.BtnShare.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnShare.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnShare.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnShare.Image = My.Resources.Resources.connect_24px
        Me.BtnShare.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnShare.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnShare.Location = New System.Drawing.Point(10, 4)
        Me.BtnShare.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnShare.Name = "BtnShare"
        Me.BtnShare.Size = New System.Drawing.Size(140, 35)
        Me.BtnShare.TabIndex = 12
        Me.BtnShare.Text = " &Compartir ..."
        Me.BtnShare.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnShare.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnShare.UseVisualStyleBackColor = False
        '
        'BtnPrint
        '
        Me.BtnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnPrint.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnPrint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnPrint.FlatAppearance.BorderSize = 0
        Me.BtnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPrint.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnPrint.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnPrint.Image = My.Resources.Resources.print_24px
        Me.BtnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnPrint.Location = New System.Drawing.Point(10, 133)
        Me.BtnPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(140, 35)
        Me.BtnPrint.TabIndex = 15
        Me.BtnPrint.Text = " &Imprimir"
        Me.BtnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnPrint.UseVisualStyleBackColor = False
        '
        'BtnSaveAs
        '
        Me.BtnSaveAs.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnSaveAs.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSaveAs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSaveAs.FlatAppearance.BorderSize = 0
        Me.BtnSaveAs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSaveAs.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnSaveAs.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnSaveAs.Image = My.Resources.Resources.save_as_24px
        Me.BtnSaveAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveAs.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnSaveAs.Location = New System.Drawing.Point(10, 90)
        Me.BtnSaveAs.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSaveAs.Name = "BtnSaveAs"
        Me.BtnSaveAs.Size = New System.Drawing.Size(140, 35)
        Me.BtnSaveAs.TabIndex = 14
        Me.BtnSaveAs.Text = " Guardar Como"
        Me.BtnSaveAs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSaveAs.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSaveAs.UseVisualStyleBackColor = False
        '
        'BtnSave
        '
        Me.BtnSave.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnSave.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSave.FlatAppearance.BorderSize = 0
        Me.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSave.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnSave.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnSave.Location = New System.Drawing.Point(10, 47)
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(140, 35)
        Me.BtnSave.TabIndex = 13
        Me.BtnSave.Text = " &Guardar ..."
        Me.BtnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'BtnAbout
        '
        Me.BtnAbout.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnAbout.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAbout.FlatAppearance.BorderSize = 0
        Me.BtnAbout.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.BtnAbout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnAbout.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnAbout.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnAbout.Image = My.Resources.Resources.workspace_24px
        Me.BtnAbout.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAbout.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnAbout.Location = New System.Drawing.Point(10, 132)
        Me.BtnAbout.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnAbout.Name = "BtnAbout"
        Me.BtnAbout.Size = New System.Drawing.Size(140, 35)
        Me.BtnAbout.TabIndex = 27
        Me.BtnAbout.Text = " &Acerca de"
        Me.BtnAbout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnAbout.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnAbout.UseVisualStyleBackColor = False
        '
        'BtnHelp
        '
        Me.BtnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnHelp.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnHelp.FlatAppearance.BorderSize = 0
        Me.BtnHelp.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.BtnHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHelp.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold)
        Me.BtnHelp.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnHelp.Image = My.Resources.Resources.help_24px
        Me.BtnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnHelp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnHelp.Location = New System.Drawing.Point(10, 90)
        Me.BtnHelp.Margin = New System.Windows.Forms.Padding(0)
        Me.BtnHelp.Name = "BtnHelp"
        Me.BtnHelp.Size = New System.Drawing.Size(140, 35)
        Me.BtnHelp.TabIndex = 26
        Me.BtnHelp.Text = " Ayuda"
        Me.BtnHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnHelp.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.Button10.BackColor = System.Drawing.Color.Black
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button10.FlatAppearance.BorderSize = 0
        Me.Button10.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button10.Font = New System.Drawing.Font("Consolas", 8.25!)
        Me.Button10.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Button10.Image = My.Resources.Resources.Power_Button_24px
        Me.Button10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button10.Location = New System.Drawing.Point(10, 175)
        Me.Button10.Margin = New System.Windows.Forms.Padding(0)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(140, 35)
        Me.Button10.TabIndex = 25
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button10.UseVisualStyleBackColor = False
        '
        'PbMonton
        '
        Me.PbMonton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PbMonton.Image = CType(resources.GetObject("PbMonton.Image"), System.Drawing.Image)
        Me.PbMonton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PbMonton.Location = New System.Drawing.Point(216, 12)
        Me.PbMonton.Margin = New System.Windows.Forms.Padding(4)
        Me.PbMonton.Name = "PbMonton"
        Me.PbMonton.Size = New System.Drawing.Size(78, 132)
        Me.PbMonton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbMonton.TabIndex = 20
        Me.PbMonton.TabStop = False
        Me.PbMonton.Tag = "-1"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add((Me.BtnAbout))
        Me.Panel1.Controls.Add(Me.BtnBuy)
        Me.Panel1.Controls.Add(Me.BtnHelp)
        Me.Panel1.Controls.Add(Me.BtnConfig)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 605)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(172, 210)
        Me.Panel1.TabIndex = 23
        '
        'Probes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(852, 831)
        Me.Controls.Add(Me.PbMonton)
        Me.Controls.Add(Me.MenuProbes)
        Me.DoubleBuffered = True
        Me.Name = "Probes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Probes"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuMain.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuSpread.ResumeLayout(False)
        Me.SubMenuSpread.ResumeLayout(False)
        Me.MenuDeck.ResumeLayout(False)
        Me.SubMenuDeck.ResumeLayout(False)
        Me.MenuProbes.ResumeLayout(False)
        Me.MenuProbes.PerformLayout()
        Me.MenuFile.ResumeLayout(False)
        CType(Me.PbMonton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuMain As Panel
    Friend WithEvents PicLogo As PictureBox
    Friend WithEvents BtnMenu As Button
    Friend WithEvents MenuSpread As Panel
    Friend WithEvents BtnSpread As Button
    Friend WithEvents SubMenuSpread As Panel
    Friend WithEvents BtnOpen As Button
    Friend WithEvents BtnNew As Button
    Friend WithEvents MenuDeck As Panel
    Friend WithEvents BtnDeck As Button
    Friend WithEvents SubMenuDeck As Panel
    Friend WithEvents BtnViewCards As Button
    Friend WithEvents BtnImport As Button
    Friend WithEvents BtnBuy As Button
    Friend WithEvents BtnConfig As Button
    Friend WithEvents MenuProbes As Panel
    Friend WithEvents Button10 As Button
    Friend WithEvents BtnAbout As Button
    Friend WithEvents BtnHelp As Button
    Friend WithEvents MenuFile As Panel
    Friend WithEvents BtnPrintPreview As Button
    Friend WithEvents BtnShare As Button
    Friend WithEvents BtnPrint As Button
    Friend WithEvents BtnSaveAs As Button
    Friend WithEvents BtnSave As Button
    Friend WithEvents BtnChangeSpread As Button
    Friend WithEvents BtnChangeDeck As Button
    Friend WithEvents PbMonton As PictureBox
    Friend WithEvents Panel1 As Panel
End Class
