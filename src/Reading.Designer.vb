<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Reading
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Reading))
        Me.CartaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TAROTDataSet = New Tarot_3.TAROTDataSet()
        Me.PbCard = New System.Windows.Forms.PictureBox()
        Me.LblPosicion = New System.Windows.Forms.Label()
        Me.TiradaBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TxtExplicacion = New System.Windows.Forms.TextBox()
        Me.ImgPositions = New System.Windows.Forms.PictureBox()
        Me.TxtSignificado = New System.Windows.Forms.TextBox()
        Me.TCELESTETableAdapter = New Tarot_3.TAROTDataSetTableAdapters.TCELESTETableAdapter()
        Me.CLUDUSTRIUMPHORUMTableAdapter = New Tarot_3.TAROTDataSetTableAdapters.CLUDUS_TRIUMPHORUMTableAdapter()
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveNextItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BtnSaveTirada = New System.Windows.Forms.ToolStripButton()
        Me.LblArcano = New System.Windows.Forms.Label()
        Me.LblSignificado = New System.Windows.Forms.Label()
        Me.TableAdapterManager1 = New Tarot_3.TAROTDataSetTableAdapters.TableAdapterManager()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.BtnSaveCarta = New System.Windows.Forms.ToolStripButton()
        Me.LblRepresenta = New System.Windows.Forms.Label()
        Me.LblExplicacion = New System.Windows.Forms.Label()
        Me.LblArcano2 = New System.Windows.Forms.Label()
        Me.TxtRepresenta = New System.Windows.Forms.TextBox()
        Me.TiradaBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem1 = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorMoveFirstItem1 = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem1 = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorPositionItem1 = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorMoveNextItem1 = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMoveLastItem1 = New System.Windows.Forms.ToolStripButton()
        Me.BtnSavePosition = New System.Windows.Forms.ToolStripButton()
        Me.CartaBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.BtnChangeImage = New System.Windows.Forms.ToolStripButton()
        Me.BtnSaveCard = New System.Windows.Forms.ToolStripButton()
        Me.TxtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.BtnSearch = New System.Windows.Forms.ToolStripButton()
        Me.BtnExpand = New System.Windows.Forms.Button()
        Me.BtnEnlarge = New System.Windows.Forms.Button()
        Me.LblSign = New System.Windows.Forms.Label()
        Me.LblSign2 = New System.Windows.Forms.Label()
        CType(Me.CartaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TAROTDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TiradaBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgPositions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TiradaBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TiradaBindingNavigator.SuspendLayout()
        CType(Me.CartaBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CartaBindingNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'CartaBindingSource
        '
        Me.CartaBindingSource.DataMember = "CLUDUS TRIUMPHORUM"
        Me.CartaBindingSource.DataSource = Me.TAROTDataSet
        '
        'TAROTDataSet
        '
        Me.TAROTDataSet.DataSetName = "TAROTDataSet"
        Me.TAROTDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PbCard
        '
        resources.ApplyResources(Me.PbCard, "PbCard")
        Me.PbCard.BackColor = System.Drawing.Color.Transparent
        Me.PbCard.DataBindings.Add(New System.Windows.Forms.Binding("Image", Me.CartaBindingSource, "IMAGEN", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "N2"))
        Me.PbCard.ErrorImage = My.Resources.Resources.FrontCard
        Me.PbCard.Image = My.Resources.Resources.LUDUSTRIUMPHORUMMONTON
        Me.PbCard.InitialImage = My.Resources.Resources.FrontCard
        Me.PbCard.Name = "PbCard"
        Me.PbCard.TabStop = False
        Me.PbCard.Tag = "PbMonton"
        '
        'LblPosicion
        '
        resources.ApplyResources(Me.LblPosicion, "LblPosicion")
        Me.LblPosicion.BackColor = System.Drawing.Color.Transparent
        Me.LblPosicion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TiradaBindingSource, "POSICION", True))
        Me.LblPosicion.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblPosicion.ForeColor = System.Drawing.Color.SteelBlue
        Me.LblPosicion.Name = "LblPosicion"
        Me.LblPosicion.UseCompatibleTextRendering = True
        '
        'TiradaBindingSource
        '
        Me.TiradaBindingSource.AllowNew = False
        Me.TiradaBindingSource.DataMember = "TCELESTE"
        Me.TiradaBindingSource.DataSource = Me.TAROTDataSet
        '
        'TxtExplicacion
        '
        resources.ApplyResources(Me.TxtExplicacion, "TxtExplicacion")
        Me.TxtExplicacion.BackColor = System.Drawing.SystemColors.WindowText
        Me.TxtExplicacion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtExplicacion.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TiradaBindingSource, "EXPLICACION", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TxtExplicacion.ForeColor = System.Drawing.Color.Cyan
        Me.TxtExplicacion.Name = "TxtExplicacion"
        Me.TxtExplicacion.ReadOnly = True
        Me.TxtExplicacion.TabStop = False
        '
        'ImgPositions
        '
        resources.ApplyResources(Me.ImgPositions, "ImgPositions")
        Me.ImgPositions.BackColor = System.Drawing.Color.Transparent
        Me.ImgPositions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ImgPositions.Image = My.Resources.Resources.CRUZCELTA
        Me.ImgPositions.Name = "ImgPositions"
        Me.ImgPositions.TabStop = False
        '
        'TxtSignificado
        '
        resources.ApplyResources(Me.TxtSignificado, "TxtSignificado")
        Me.TxtSignificado.BackColor = System.Drawing.Color.Black
        Me.TxtSignificado.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSignificado.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CartaBindingSource, "SIGNIFICADO", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "COMO UNA CABRA"))
        Me.TxtSignificado.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.TxtSignificado.Name = "TxtSignificado"
        Me.TxtSignificado.ReadOnly = True
        Me.TxtSignificado.TabStop = False
        '
        'TCELESTETableAdapter
        '
        Me.TCELESTETableAdapter.ClearBeforeFill = True
        '
        'CLUDUSTRIUMPHORUMTableAdapter
        '
        Me.CLUDUSTRIUMPHORUMTableAdapter.ClearBeforeFill = True
        '
        'BindingNavigatorCountItem
        '
        resources.ApplyResources(Me.BindingNavigatorCountItem, "BindingNavigatorCountItem")
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveFirstItem, "BindingNavigatorMoveFirstItem")
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        '
        'BindingNavigatorMoveLastItem
        '
        Me.BindingNavigatorMoveLastItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveLastItem, "BindingNavigatorMoveLastItem")
        Me.BindingNavigatorMoveLastItem.Name = "BindingNavigatorMoveLastItem"
        '
        'BindingNavigatorMoveNextItem
        '
        Me.BindingNavigatorMoveNextItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveNextItem, "BindingNavigatorMoveNextItem")
        Me.BindingNavigatorMoveNextItem.Name = "BindingNavigatorMoveNextItem"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMovePreviousItem, "BindingNavigatorMovePreviousItem")
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        '
        'BindingNavigatorPositionItem
        '
        resources.ApplyResources(Me.BindingNavigatorPositionItem, "BindingNavigatorPositionItem")
        Me.BindingNavigatorPositionItem.BackColor = System.Drawing.Color.Black
        Me.BindingNavigatorPositionItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BindingNavigatorPositionItem.ForeColor = System.Drawing.Color.DarkOrange
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        '
        'BtnSaveTirada
        '
        resources.ApplyResources(Me.BtnSaveTirada, "BtnSaveTirada")
        Me.BtnSaveTirada.BackColor = System.Drawing.Color.Black
        Me.BtnSaveTirada.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSaveTirada.Image = My.Resources.Resources.save_24px
        Me.BtnSaveTirada.Name = "BtnSaveTirada"
        '
        'LblArcano
        '
        resources.ApplyResources(Me.LblArcano, "LblArcano")
        Me.LblArcano.BackColor = System.Drawing.Color.Transparent
        Me.LblArcano.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CartaBindingSource, "ARCANO", True))
        Me.LblArcano.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblArcano.Name = "LblArcano"
        '
        'LblSignificado
        '
        resources.ApplyResources(Me.LblSignificado, "LblSignificado")
        Me.LblSignificado.BackColor = System.Drawing.Color.Transparent
        Me.LblSignificado.ForeColor = System.Drawing.Color.DarkOrange
        Me.LblSignificado.Name = "LblSignificado"
        '
        'TableAdapterManager1
        '
        Me.TableAdapterManager1.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager1.CDALITableAdapter = Nothing
        Me.TableAdapterManager1.CLUDUS_TRIUMPHORUMTableAdapter = Me.CLUDUSTRIUMPHORUMTableAdapter
        Me.TableAdapterManager1.CMARSEILLESTableAdapter = Nothing
        Me.TableAdapterManager1.TCELESTETableAdapter = Me.TCELESTETableAdapter
        Me.TableAdapterManager1.TCRUZ_CELTATableAdapter = Nothing
        Me.TableAdapterManager1.UpdateOrder = Tarot_3.TAROTDataSetTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        '
        'ToolStripLabel1
        '
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripTextBox1
        '
        resources.ApplyResources(Me.ToolStripTextBox1, "ToolStripTextBox1")
        Me.ToolStripTextBox1.BackColor = System.Drawing.Color.Black
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ToolStripTextBox1.ForeColor = System.Drawing.Color.DarkOrange
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        '
        'BtnSaveCarta
        '
        Me.BtnSaveCarta.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.BtnSaveCarta.BackColor = System.Drawing.Color.Black
        Me.BtnSaveCarta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSaveCarta.Image = My.Resources.Resources.save_24px
        Me.BtnSaveCarta.Name = "BtnSaveCarta"
        resources.ApplyResources(Me.BtnSaveCarta, "BtnSaveCarta")
        '
        'LblRepresenta
        '
        Me.LblRepresenta.AutoEllipsis = True
        resources.ApplyResources(Me.LblRepresenta, "LblRepresenta")
        Me.LblRepresenta.Name = "LblRepresenta"
        '
        'LblExplicacion
        '
        resources.ApplyResources(Me.LblExplicacion, "LblExplicacion")
        Me.LblExplicacion.Name = "LblExplicacion"
        '
        'LblArcano2
        '
        resources.ApplyResources(Me.LblArcano2, "LblArcano2")
        Me.LblArcano2.BackColor = System.Drawing.Color.Transparent
        Me.LblArcano2.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.CartaBindingSource, "ARCANO", True))
        Me.LblArcano2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblArcano2.ForeColor = System.Drawing.Color.OrangeRed
        Me.LblArcano2.Name = "LblArcano2"
        '
        'TxtRepresenta
        '
        Me.TxtRepresenta.AcceptsReturn = True
        resources.ApplyResources(Me.TxtRepresenta, "TxtRepresenta")
        Me.TxtRepresenta.BackColor = System.Drawing.Color.Black
        Me.TxtRepresenta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtRepresenta.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.TiradaBindingSource, "REPRESENTA", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TxtRepresenta.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.TxtRepresenta.Name = "TxtRepresenta"
        Me.TxtRepresenta.ReadOnly = True
        Me.TxtRepresenta.TabStop = False
        '
        'TiradaBindingNavigator
        '
        Me.TiradaBindingNavigator.AddNewItem = Nothing
        resources.ApplyResources(Me.TiradaBindingNavigator, "TiradaBindingNavigator")
        Me.TiradaBindingNavigator.BackColor = System.Drawing.Color.Transparent
        Me.TiradaBindingNavigator.BindingSource = Me.TiradaBindingSource
        Me.TiradaBindingNavigator.CountItem = Me.BindingNavigatorCountItem1
        Me.TiradaBindingNavigator.DeleteItem = Nothing
        Me.TiradaBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TiradaBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem1, Me.BindingNavigatorMovePreviousItem1, Me.BindingNavigatorPositionItem1, Me.BindingNavigatorCountItem1, Me.BindingNavigatorMoveNextItem1, Me.BindingNavigatorMoveLastItem1, Me.BtnSavePosition})
        Me.TiradaBindingNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem1
        Me.TiradaBindingNavigator.MoveLastItem = Me.BindingNavigatorMoveLastItem1
        Me.TiradaBindingNavigator.MoveNextItem = Me.BindingNavigatorMoveNextItem1
        Me.TiradaBindingNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem1
        Me.TiradaBindingNavigator.Name = "TiradaBindingNavigator"
        Me.TiradaBindingNavigator.PositionItem = Me.BindingNavigatorPositionItem1
        Me.TiradaBindingNavigator.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'BindingNavigatorCountItem1
        '
        Me.BindingNavigatorCountItem1.Name = "BindingNavigatorCountItem1"
        resources.ApplyResources(Me.BindingNavigatorCountItem1, "BindingNavigatorCountItem1")
        '
        'BindingNavigatorMoveFirstItem1
        '
        Me.BindingNavigatorMoveFirstItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveFirstItem1, "BindingNavigatorMoveFirstItem1")
        Me.BindingNavigatorMoveFirstItem1.Name = "BindingNavigatorMoveFirstItem1"
        '
        'BindingNavigatorMovePreviousItem1
        '
        Me.BindingNavigatorMovePreviousItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMovePreviousItem1, "BindingNavigatorMovePreviousItem1")
        Me.BindingNavigatorMovePreviousItem1.Name = "BindingNavigatorMovePreviousItem1"
        '
        'BindingNavigatorPositionItem1
        '
        resources.ApplyResources(Me.BindingNavigatorPositionItem1, "BindingNavigatorPositionItem1")
        Me.BindingNavigatorPositionItem1.BackColor = System.Drawing.Color.Black
        Me.BindingNavigatorPositionItem1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BindingNavigatorPositionItem1.ForeColor = System.Drawing.Color.DarkOrange
        Me.BindingNavigatorPositionItem1.Name = "BindingNavigatorPositionItem1"
        '
        'BindingNavigatorMoveNextItem1
        '
        Me.BindingNavigatorMoveNextItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveNextItem1, "BindingNavigatorMoveNextItem1")
        Me.BindingNavigatorMoveNextItem1.Name = "BindingNavigatorMoveNextItem1"
        '
        'BindingNavigatorMoveLastItem1
        '
        Me.BindingNavigatorMoveLastItem1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.BindingNavigatorMoveLastItem1, "BindingNavigatorMoveLastItem1")
        Me.BindingNavigatorMoveLastItem1.Name = "BindingNavigatorMoveLastItem1"
        '
        'BtnSavePosition
        '
        Me.BtnSavePosition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSavePosition.Image = My.Resources.Resources.save_24px
        resources.ApplyResources(Me.BtnSavePosition, "BtnSavePosition")
        Me.BtnSavePosition.Name = "BtnSavePosition"
        '
        'CartaBindingNavigator
        '
        Me.CartaBindingNavigator.AddNewItem = Nothing
        resources.ApplyResources(Me.CartaBindingNavigator, "CartaBindingNavigator")
        Me.CartaBindingNavigator.BackColor = System.Drawing.Color.Transparent
        Me.CartaBindingNavigator.BindingSource = Me.CartaBindingSource
        Me.CartaBindingNavigator.CountItem = Me.ToolStripLabel2
        Me.CartaBindingNavigator.DeleteItem = Nothing
        Me.CartaBindingNavigator.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CartaBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripTextBox2, Me.ToolStripLabel2, Me.ToolStripButton7, Me.ToolStripButton8, Me.BtnChangeImage, Me.BtnSaveCard, Me.TxtSearch, Me.BtnSearch})
        Me.CartaBindingNavigator.MoveFirstItem = Me.ToolStripButton5
        Me.CartaBindingNavigator.MoveLastItem = Me.ToolStripButton8
        Me.CartaBindingNavigator.MoveNextItem = Me.ToolStripButton7
        Me.CartaBindingNavigator.MovePreviousItem = Me.ToolStripButton6
        Me.CartaBindingNavigator.Name = "CartaBindingNavigator"
        Me.CartaBindingNavigator.PositionItem = Me.ToolStripTextBox2
        Me.CartaBindingNavigator.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripTextBox2
        '
        resources.ApplyResources(Me.ToolStripTextBox2, "ToolStripTextBox2")
        Me.ToolStripTextBox2.BackColor = System.Drawing.Color.Black
        Me.ToolStripTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ToolStripTextBox2.ForeColor = System.Drawing.Color.DarkOrange
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'ToolStripButton8
        '
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'BtnChangeImage
        '
        Me.BtnChangeImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnChangeImage.Image = My.Resources.Resources.image_file_add_24px
        resources.ApplyResources(Me.BtnChangeImage, "BtnChangeImage")
        Me.BtnChangeImage.Name = "BtnChangeImage"
        '
        'BtnSaveCard
        '
        Me.BtnSaveCard.BackColor = System.Drawing.Color.Black
        Me.BtnSaveCard.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSaveCard.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.BtnSaveCard.Image = My.Resources.Resources.save_24px
        resources.ApplyResources(Me.BtnSaveCard, "BtnSaveCard")
        Me.BtnSaveCard.Name = "BtnSaveCard"
        '
        'TxtSearch
        '
        Me.TxtSearch.AcceptsReturn = True
        resources.ApplyResources(Me.TxtSearch, "TxtSearch")
        Me.TxtSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.TxtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSearch.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.TxtSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtSearch.Name = "TxtSearch"
        '
        'BtnSearch
        '
        Me.BtnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer), CType(CType(15, Byte), Integer))
        Me.BtnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnSearch.ForeColor = System.Drawing.Color.DarkOrange
        Me.BtnSearch.Image = My.Resources.Resources.search_16px
        resources.ApplyResources(Me.BtnSearch, "BtnSearch")
        Me.BtnSearch.Margin = New System.Windows.Forms.Padding(0, 5, 1, 5)
        Me.BtnSearch.Name = "BtnSearch"
        '
        'BtnExpand
        '
        resources.ApplyResources(Me.BtnExpand, "BtnExpand")
        Me.BtnExpand.BackColor = System.Drawing.Color.Transparent
        Me.BtnExpand.BackgroundImage = My.Resources.Resources.zoom_in_24px
        Me.BtnExpand.FlatAppearance.BorderSize = 0
        Me.BtnExpand.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.MenuHighlight
        Me.BtnExpand.Name = "BtnExpand"
        Me.BtnExpand.UseVisualStyleBackColor = False
        '
        'BtnEnlarge
        '
        resources.ApplyResources(Me.BtnEnlarge, "BtnEnlarge")
        Me.BtnEnlarge.BackColor = System.Drawing.Color.Transparent
        Me.BtnEnlarge.FlatAppearance.BorderSize = 0
        Me.BtnEnlarge.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Highlight
        Me.BtnEnlarge.Name = "BtnEnlarge"
        Me.BtnEnlarge.UseVisualStyleBackColor = False
        '
        'LblSign
        '
        resources.ApplyResources(Me.LblSign, "LblSign")
        Me.LblSign.ForeColor = System.Drawing.Color.PowderBlue
        Me.LblSign.Name = "LblSign"
        '
        'LblSign2
        '
        resources.ApplyResources(Me.LblSign2, "LblSign2")
        Me.LblSign2.ForeColor = System.Drawing.Color.Teal
        Me.LblSign2.Name = "LblSign2"
        '
        'Reading
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.BtnEnlarge)
        Me.Controls.Add(Me.BtnExpand)
        Me.Controls.Add(Me.LblSign2)
        Me.Controls.Add(Me.LblSign)
        Me.Controls.Add(Me.CartaBindingNavigator)
        Me.Controls.Add(Me.ImgPositions)
        Me.Controls.Add(Me.LblSignificado)
        Me.Controls.Add(Me.LblPosicion)
        Me.Controls.Add(Me.LblArcano2)
        Me.Controls.Add(Me.TiradaBindingNavigator)
        Me.Controls.Add(Me.TxtRepresenta)
        Me.Controls.Add(Me.TxtExplicacion)
        Me.Controls.Add(Me.PbCard)
        Me.Controls.Add(Me.LblExplicacion)
        Me.Controls.Add(Me.LblArcano)
        Me.Controls.Add(Me.LblRepresenta)
        Me.Controls.Add(Me.TxtSignificado)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.DarkOrange
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Reading"
        CType(Me.CartaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TAROTDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TiradaBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgPositions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TiradaBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TiradaBindingNavigator.ResumeLayout(False)
        Me.TiradaBindingNavigator.PerformLayout()
        CType(Me.CartaBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CartaBindingNavigator.ResumeLayout(False)
        Me.CartaBindingNavigator.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TAROTDataSet As Tarot_3.TAROTDataSet
    Friend WithEvents PbCard As System.Windows.Forms.PictureBox
    Friend WithEvents LblPosicion As System.Windows.Forms.Label
    Friend WithEvents TxtExplicacion As System.Windows.Forms.TextBox
    Friend WithEvents ImgPositions As System.Windows.Forms.PictureBox
    Friend WithEvents TxtSignificado As System.Windows.Forms.TextBox
    Friend WithEvents TiradaBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents CartaBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TCELESTETableAdapter As Tarot_3.TAROTDataSetTableAdapters.TCELESTETableAdapter
    Friend WithEvents CLUDUSTRIUMPHORUMTableAdapter As Tarot_3.TAROTDataSetTableAdapters.CLUDUS_TRIUMPHORUMTableAdapter
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblArcano As System.Windows.Forms.Label
    Friend WithEvents LblSignificado As System.Windows.Forms.Label
    Friend WithEvents BtnSaveTirada As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableAdapterManager1 As Tarot_3.TAROTDataSetTableAdapters.TableAdapterManager
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSaveCarta As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblRepresenta As System.Windows.Forms.Label
    Friend WithEvents LblExplicacion As System.Windows.Forms.Label
    Friend WithEvents LblArcano2 As System.Windows.Forms.Label
    Friend WithEvents TxtRepresenta As System.Windows.Forms.TextBox
    Friend WithEvents TiradaBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorPositionItem1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorMoveNextItem1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveLastItem1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSavePosition As System.Windows.Forms.ToolStripButton
    Friend WithEvents CartaBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSaveCard As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnChangeImage As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnExpand As Button
    Friend WithEvents BtnEnlarge As Button
    Friend WithEvents TxtSearch As ToolStripTextBox
    Friend WithEvents LblSign As Label
    Friend WithEvents LblSign2 As Label
End Class
