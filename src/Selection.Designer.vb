<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Selection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Selection))
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.LstData = New System.Windows.Forms.ListBox()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.LblSearch = New System.Windows.Forms.Label()
        Me.LblLineSep = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblTitle
        '
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LblTitle, "LblTitle")
        Me.LblTitle.ForeColor = System.Drawing.Color.DarkOrange
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Tag = "Seleccionar {0}"
        '
        'LstData
        '
        resources.ApplyResources(Me.LstData, "LstData")
        Me.LstData.BackColor = System.Drawing.Color.Black
        Me.LstData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstData.ForeColor = System.Drawing.Color.OrangeRed
        Me.LstData.Name = "LstData"
        Me.LstData.Sorted = True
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
        'BtnDelete
        '
        Me.BtnDelete.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        resources.ApplyResources(Me.BtnDelete, "BtnDelete")
        Me.BtnDelete.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnDelete.FlatAppearance.BorderSize = 0
        Me.BtnDelete.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnDelete.Image = My.Resources.Resources.trash_can_24px
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.UseVisualStyleBackColor = False
        '
        'BtnAdd
        '
        Me.BtnAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        resources.ApplyResources(Me.BtnAdd, "BtnAdd")
        Me.BtnAdd.BackColor = System.Drawing.SystemColors.HotTrack
        Me.BtnAdd.FlatAppearance.BorderSize = 0
        Me.BtnAdd.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnAdd.Image = My.Resources.Resources.new_copy_24px
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Tag = " &Nueva"
        Me.BtnAdd.UseVisualStyleBackColor = False
        '
        'BtnOk
        '
        Me.BtnOk.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        resources.ApplyResources(Me.BtnOk, "BtnOk")
        Me.BtnOk.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnOk.FlatAppearance.BorderSize = 0
        Me.BtnOk.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BtnOk.Image = My.Resources.Resources.enter_key_24px
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.UseVisualStyleBackColor = False
        '
        'TxtSearch
        '
        resources.ApplyResources(Me.TxtSearch, "TxtSearch")
        Me.TxtSearch.BackColor = System.Drawing.Color.Black
        Me.TxtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSearch.ForeColor = System.Drawing.Color.OrangeRed
        Me.TxtSearch.Name = "TxtSearch"
        '
        'LblSearch
        '
        resources.ApplyResources(Me.LblSearch, "LblSearch")
        Me.LblSearch.BackColor = System.Drawing.Color.Transparent
        Me.LblSearch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblSearch.Image = My.Resources.Resources.search_16px
        Me.LblSearch.Name = "LblSearch"
        '
        'LblLineSep
        '
        Me.LblLineSep.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.LblLineSep.ForeColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LblLineSep, "LblLineSep")
        Me.LblLineSep.Name = "LblLineSep"
        '
        'Selection
        '
        Me.AcceptButton = Me.BtnOk
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Black
        Me.CancelButton = Me.BtnClose
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.LblLineSep)
        Me.Controls.Add(Me.LblSearch)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.TxtSearch)
        Me.Controls.Add(Me.LstData)
        Me.Controls.Add(Me.LblTitle)
        Me.ForeColor = System.Drawing.Color.DarkOrange
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Selection"
        Me.Opacity = 0.95R
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents LstData As System.Windows.Forms.ListBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents BtnOk As System.Windows.Forms.Button
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents LblSearch As System.Windows.Forms.Label
    Friend WithEvents LblLineSep As System.Windows.Forms.Label
End Class
