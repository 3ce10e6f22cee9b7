<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimbresSirenas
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimbresSirenas))
        Me.GridT = New System.Windows.Forms.DataGridView()
        Me.Hora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DOM = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LUN = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MAR = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.MIE = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.JUE = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.VIE = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SAB = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FER = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Duracion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EquList = New System.Windows.Forms.ListBox()
        Me.CList = New System.Windows.Forms.ListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerSave = New System.Windows.Forms.Timer(Me.components)
        Me.lbOcupado = New System.Windows.Forms.Label()
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.menuAgregar = New System.Windows.Forms.ToolStripButton()
        Me.menuEliminar = New System.Windows.Forms.ToolStripButton()
        Me.menuEditar = New System.Windows.Forms.ToolStripButton()
        Me.menuCancelar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.menuProgramar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.QueEdito = New System.Windows.Forms.Label()
        CType(Me.GridT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridT
        '
        Me.GridT.AllowUserToAddRows = False
        Me.GridT.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GridT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridT.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Hora, Me.DOM, Me.LUN, Me.MAR, Me.MIE, Me.JUE, Me.VIE, Me.SAB, Me.FER, Me.Duracion})
        Me.GridT.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.GridT.Enabled = False
        Me.GridT.Location = New System.Drawing.Point(18, 46)
        Me.GridT.Name = "GridT"
        Me.GridT.RowHeadersVisible = False
        Me.GridT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridT.Size = New System.Drawing.Size(405, 436)
        Me.GridT.TabIndex = 11
        '
        'Hora
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Hora.DefaultCellStyle = DataGridViewCellStyle2
        Me.Hora.HeaderText = "Hora"
        Me.Hora.Name = "Hora"
        Me.Hora.Width = 50
        '
        'DOM
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle3.NullValue = False
        Me.DOM.DefaultCellStyle = DataGridViewCellStyle3
        Me.DOM.HeaderText = "DOM"
        Me.DOM.Name = "DOM"
        Me.DOM.Width = 34
        '
        'LUN
        '
        Me.LUN.HeaderText = "LUN"
        Me.LUN.Name = "LUN"
        Me.LUN.Width = 34
        '
        'MAR
        '
        Me.MAR.HeaderText = "MAR"
        Me.MAR.Name = "MAR"
        Me.MAR.Width = 34
        '
        'MIE
        '
        Me.MIE.HeaderText = "MIE"
        Me.MIE.Name = "MIE"
        Me.MIE.Width = 34
        '
        'JUE
        '
        Me.JUE.HeaderText = "JUE"
        Me.JUE.Name = "JUE"
        Me.JUE.Width = 34
        '
        'VIE
        '
        Me.VIE.HeaderText = "VIE"
        Me.VIE.Name = "VIE"
        Me.VIE.Width = 34
        '
        'SAB
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle4.NullValue = False
        Me.SAB.DefaultCellStyle = DataGridViewCellStyle4
        Me.SAB.HeaderText = "SAB"
        Me.SAB.Name = "SAB"
        Me.SAB.Width = 34
        '
        'FER
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.NullValue = False
        Me.FER.DefaultCellStyle = DataGridViewCellStyle5
        Me.FER.HeaderText = "Fer."
        Me.FER.Name = "FER"
        Me.FER.Width = 34
        '
        'Duracion
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N0"
        DataGridViewCellStyle6.NullValue = "0"
        Me.Duracion.DefaultCellStyle = DataGridViewCellStyle6
        Me.Duracion.HeaderText = "Duración"
        Me.Duracion.MaxInputLength = 3
        Me.Duracion.Name = "Duracion"
        Me.Duracion.Width = 60
        '
        'EquList
        '
        Me.EquList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EquList.FormattingEnabled = True
        Me.EquList.ItemHeight = 16
        Me.EquList.Location = New System.Drawing.Point(442, 46)
        Me.EquList.Name = "EquList"
        Me.EquList.Size = New System.Drawing.Size(243, 436)
        Me.EquList.Sorted = True
        Me.EquList.TabIndex = 13
        '
        'CList
        '
        Me.CList.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CList.FormattingEnabled = True
        Me.CList.ItemHeight = 18
        Me.CList.Location = New System.Drawing.Point(442, 298)
        Me.CList.Name = "CList"
        Me.CList.Size = New System.Drawing.Size(242, 184)
        Me.CList.TabIndex = 43
        Me.CList.Visible = False
        '
        'TimerSave
        '
        Me.TimerSave.Interval = 1000
        '
        'lbOcupado
        '
        Me.lbOcupado.BackColor = System.Drawing.Color.Lime
        Me.lbOcupado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbOcupado.Location = New System.Drawing.Point(655, 9)
        Me.lbOcupado.Name = "lbOcupado"
        Me.lbOcupado.Size = New System.Drawing.Size(29, 25)
        Me.lbOcupado.TabIndex = 67
        Me.lbOcupado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbOcupado.Visible = False
        '
        'UpMenu
        '
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAgregar, Me.menuEliminar, Me.menuEditar, Me.menuCancelar, Me.menuSalvar, Me.menuProgramar, Me.ToolStripSeparator1, Me.menuSalir})
        Me.UpMenu.Location = New System.Drawing.Point(0, 0)
        Me.UpMenu.Name = "UpMenu"
        Me.UpMenu.Size = New System.Drawing.Size(704, 31)
        Me.UpMenu.TabIndex = 89
        '
        'menuAgregar
        '
        Me.menuAgregar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuAgregar.Enabled = False
        Me.menuAgregar.Image = CType(resources.GetObject("menuAgregar.Image"), System.Drawing.Image)
        Me.menuAgregar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuAgregar.Name = "menuAgregar"
        Me.menuAgregar.Size = New System.Drawing.Size(28, 28)
        Me.menuAgregar.Text = "Agregar"
        '
        'menuEliminar
        '
        Me.menuEliminar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuEliminar.Enabled = False
        Me.menuEliminar.Image = CType(resources.GetObject("menuEliminar.Image"), System.Drawing.Image)
        Me.menuEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuEliminar.Name = "menuEliminar"
        Me.menuEliminar.Size = New System.Drawing.Size(28, 28)
        Me.menuEliminar.Text = "Eliminar"
        Me.menuEliminar.ToolTipText = "Eliminar"
        '
        'menuEditar
        '
        Me.menuEditar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuEditar.Image = CType(resources.GetObject("menuEditar.Image"), System.Drawing.Image)
        Me.menuEditar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuEditar.Name = "menuEditar"
        Me.menuEditar.Size = New System.Drawing.Size(28, 28)
        Me.menuEditar.Text = "Editar"
        Me.menuEditar.ToolTipText = "Editar"
        '
        'menuCancelar
        '
        Me.menuCancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuCancelar.Enabled = False
        Me.menuCancelar.Image = CType(resources.GetObject("menuCancelar.Image"), System.Drawing.Image)
        Me.menuCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuCancelar.Name = "menuCancelar"
        Me.menuCancelar.Size = New System.Drawing.Size(28, 28)
        Me.menuCancelar.Text = "Cancelar"
        Me.menuCancelar.ToolTipText = "Cancelar"
        '
        'menuSalvar
        '
        Me.menuSalvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuSalvar.Enabled = False
        Me.menuSalvar.Image = CType(resources.GetObject("menuSalvar.Image"), System.Drawing.Image)
        Me.menuSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuSalvar.Name = "menuSalvar"
        Me.menuSalvar.Size = New System.Drawing.Size(28, 28)
        Me.menuSalvar.Text = "Salvar"
        Me.menuSalvar.ToolTipText = "Salvar"
        '
        'menuProgramar
        '
        Me.menuProgramar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuProgramar.Enabled = False
        Me.menuProgramar.Image = CType(resources.GetObject("menuProgramar.Image"), System.Drawing.Image)
        Me.menuProgramar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuProgramar.Name = "menuProgramar"
        Me.menuProgramar.Size = New System.Drawing.Size(28, 28)
        Me.menuProgramar.Text = "Programar"
        Me.menuProgramar.ToolTipText = "Programar timbres ahora"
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
        'QueEdito
        '
        Me.QueEdito.AutoSize = True
        Me.QueEdito.Location = New System.Drawing.Point(18, 465)
        Me.QueEdito.Name = "QueEdito"
        Me.QueEdito.Size = New System.Drawing.Size(0, 13)
        Me.QueEdito.TabIndex = 90
        '
        'TimbresSirenas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.GridT)
        Me.Controls.Add(Me.QueEdito)
        Me.Controls.Add(Me.lbOcupado)
        Me.Controls.Add(Me.UpMenu)
        Me.Controls.Add(Me.CList)
        Me.Controls.Add(Me.EquList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "TimbresSirenas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Timbres o sirenas"
        CType(Me.GridT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridT As System.Windows.Forms.DataGridView
    Friend WithEvents EquList As System.Windows.Forms.ListBox
    Friend WithEvents CList As System.Windows.Forms.ListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerSave As System.Windows.Forms.Timer
    Friend WithEvents lbOcupado As System.Windows.Forms.Label
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menuAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Hora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DOM As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LUN As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MAR As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MIE As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents JUE As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents VIE As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SAB As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FER As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Duracion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents menuProgramar As System.Windows.Forms.ToolStripButton
    Friend WithEvents QueEdito As System.Windows.Forms.Label
End Class
