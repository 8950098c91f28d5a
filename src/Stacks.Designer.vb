<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Stacks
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Stacks))
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ChkNoShow = New System.Windows.Forms.CheckBox()
        Me.BtnLeft = New System.Windows.Forms.Button()
        Me.BtnCenter = New System.Windows.Forms.Button()
        Me.BtnRight = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BtnClose
        '
        resources.ApplyResources(Me.BtnClose, "BtnClose")
        Me.BtnClose.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.BtnClose.BackColor = System.Drawing.Color.Black
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.FlatAppearance.BorderSize = 0
        Me.BtnClose.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.BtnClose.Image = My.Resources.Resources.close_window_24px
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.TabStop = False
        Me.BtnClose.UseVisualStyleBackColor = False
        '
        'LblTitle
        '
        resources.ApplyResources(Me.LblTitle, "LblTitle")
        Me.LblTitle.AutoEllipsis = True
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblTitle.ForeColor = System.Drawing.Color.DarkOrange
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Tag = "Seleccionar {0}"
        '
        'Timer1
        '
        Me.Timer1.Interval = 50
        '
        'ChkNoShow
        '
        resources.ApplyResources(Me.ChkNoShow, "ChkNoShow")
        Me.ChkNoShow.ForeColor = System.Drawing.Color.DarkSeaGreen
        Me.ChkNoShow.Name = "ChkNoShow"
        Me.ChkNoShow.TabStop = False
        Me.ChkNoShow.UseVisualStyleBackColor = True
        '
        'BtnLeft
        '
        resources.ApplyResources(Me.BtnLeft, "BtnLeft")
        Me.BtnLeft.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.BtnLeft.FlatAppearance.BorderSize = 2
        Me.BtnLeft.Name = "BtnLeft"
        Me.BtnLeft.UseVisualStyleBackColor = True
        '
        'BtnCenter
        '
        resources.ApplyResources(Me.BtnCenter, "BtnCenter")
        Me.BtnCenter.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.BtnCenter.FlatAppearance.BorderSize = 2
        Me.BtnCenter.Name = "BtnCenter"
        Me.BtnCenter.UseVisualStyleBackColor = True
        '
        'BtnRight
        '
        resources.ApplyResources(Me.BtnRight, "BtnRight")
        Me.BtnRight.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.BtnRight.FlatAppearance.BorderSize = 2
        Me.BtnRight.Name = "BtnRight"
        Me.BtnRight.UseVisualStyleBackColor = True
        '
        'Stacks
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.CancelButton = Me.BtnClose
        Me.Controls.Add(Me.BtnRight)
        Me.Controls.Add(Me.BtnCenter)
        Me.Controls.Add(Me.BtnLeft)
        Me.Controls.Add(Me.ChkNoShow)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.LblTitle)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.DarkOrange
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "Stacks"
        Me.Opacity = 0.95R
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnClose As Button
    Friend WithEvents LblTitle As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ChkNoShow As CheckBox
    Friend WithEvents BtnLeft As Button
    Friend WithEvents BtnCenter As Button
    Friend WithEvents BtnRight As Button
End Class
