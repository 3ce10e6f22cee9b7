<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FichCodes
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FichCodes))
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Serie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lector = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acceso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valido = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EntraP = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SaleP = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Present = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.menuActualizar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerSave = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Serie, Me.Lector, Me.Codigo, Me.ChCode, Me.Acceso, Me.Valido, Me.EntraP, Me.SaleP, Me.Present})
        Me.Grid1.Location = New System.Drawing.Point(12, 37)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Grid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid1.Size = New System.Drawing.Size(680, 457)
        Me.Grid1.TabIndex = 1
        '
        'Serie
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Serie.DefaultCellStyle = DataGridViewCellStyle3
        Me.Serie.Frozen = True
        Me.Serie.HeaderText = "Serie"
        Me.Serie.Name = "Serie"
        Me.Serie.ReadOnly = True
        Me.Serie.Width = 60
        '
        'Lector
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Lector.DefaultCellStyle = DataGridViewCellStyle4
        Me.Lector.Frozen = True
        Me.Lector.HeaderText = "Lector"
        Me.Lector.MaxInputLength = 1
        Me.Lector.Name = "Lector"
        Me.Lector.ReadOnly = True
        Me.Lector.Width = 50
        '
        'Codigo
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Codigo.DefaultCellStyle = DataGridViewCellStyle5
        Me.Codigo.Frozen = True
        Me.Codigo.HeaderText = "Código"
        Me.Codigo.MaxInputLength = 2
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        Me.Codigo.Width = 50
        '
        'ChCode
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ChCode.DefaultCellStyle = DataGridViewCellStyle1
        Me.ChCode.HeaderText = "Reemplazo"
        Me.ChCode.MaxInputLength = 2
        Me.ChCode.Name = "ChCode"
        Me.ChCode.Width = 70
        '
        'Acceso
        '
        Me.Acceso.HeaderText = "Acceso controlado"
        Me.Acceso.MaxInputLength = 200
        Me.Acceso.Name = "Acceso"
        Me.Acceso.ReadOnly = True
        Me.Acceso.Width = 230
        '
        'Valido
        '
        Me.Valido.HeaderText = "Válido"
        Me.Valido.Name = "Valido"
        Me.Valido.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Valido.Width = 50
        '
        'EntraP
        '
        Me.EntraP.HeaderText = "Entrada"
        Me.EntraP.Name = "EntraP"
        Me.EntraP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.EntraP.Width = 50
        '
        'SaleP
        '
        Me.SaleP.HeaderText = "Salida"
        Me.SaleP.Name = "SaleP"
        Me.SaleP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SaleP.Width = 50
        '
        'Present
        '
        Me.Present.HeaderText = "Present"
        Me.Present.Name = "Present"
        Me.Present.Width = 50
        '
        'UpMenu
        '
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuActualizar, Me.menuSalvar, Me.ToolStripSeparator1, Me.menuSalir})
        Me.UpMenu.Location = New System.Drawing.Point(0, 0)
        Me.UpMenu.Name = "UpMenu"
        Me.UpMenu.Size = New System.Drawing.Size(704, 31)
        Me.UpMenu.TabIndex = 87
        '
        'menuActualizar
        '
        Me.menuActualizar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuActualizar.Image = CType(resources.GetObject("menuActualizar.Image"), System.Drawing.Image)
        Me.menuActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuActualizar.Name = "menuActualizar"
        Me.menuActualizar.Size = New System.Drawing.Size(28, 28)
        Me.menuActualizar.Text = "Refrescar"
        '
        'menuSalvar
        '
        Me.menuSalvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuSalvar.Image = CType(resources.GetObject("menuSalvar.Image"), System.Drawing.Image)
        Me.menuSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuSalvar.Name = "menuSalvar"
        Me.menuSalvar.Size = New System.Drawing.Size(28, 28)
        Me.menuSalvar.Text = "Salvar"
        Me.menuSalvar.ToolTipText = "Salvar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'menuSalir
        '
        Me.menuSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuSalir.Image = CType(resources.GetObject("menuSalir.Image"), System.Drawing.Image)
        Me.menuSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuSalir.Name = "menuSalir"
        Me.menuSalir.Size = New System.Drawing.Size(28, 28)
        Me.menuSalir.Text = "Cerrar"
        Me.menuSalir.ToolTipText = "Salir"
        '
        'TimerSave
        '
        Me.TimerSave.Interval = 500
        '
        'FichCodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.UpMenu)
        Me.Controls.Add(Me.Grid1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "FichCodes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Propiedades de los códigos de registro"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Serie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lector As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Acceso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Valido As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EntraP As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SaleP As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Present As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menuActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerSave As System.Windows.Forms.Timer
End Class
