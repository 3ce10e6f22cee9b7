<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HabiXAcceso
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HabiXAcceso))
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.GridA = New System.Windows.Forms.DataGridView()
        Me.GAEquipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GAAcceso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GASerie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GALector = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FiltrarPersonas = New System.Windows.Forms.Button()
        Me.btParar = New System.Windows.Forms.Button()
        Me.btEnviar = New System.Windows.Forms.Button()
        Me.Barra1 = New System.Windows.Forms.ProgressBar()
        Me.lbOcupado = New System.Windows.Forms.Label()
        Me.lbEnviandoA = New System.Windows.Forms.Label()
        Me.GridP = New System.Windows.Forms.DataGridView()
        Me.GPHabi = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GPApeNom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GPLegajo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GPDocumento = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GPIdPer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BuscarPer = New System.Windows.Forms.Button()
        Me.BusText = New System.Windows.Forms.TextBox()
        Me.CBFiltros = New System.Windows.Forms.ComboBox()
        Me.SalvarCambios = New System.Windows.Forms.Button()
        Me.chkTodos = New System.Windows.Forms.CheckBox()
        Me.chkDeTodos = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.GridA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.Control
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(644, 452)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 51
        Me.Cerrar.Text = "Cerrar"
        Me.ToolTip1.SetToolTip(Me.Cerrar, "Cerrar")
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'GridA
        '
        Me.GridA.AllowUserToAddRows = False
        Me.GridA.AllowUserToDeleteRows = False
        Me.GridA.AllowUserToOrderColumns = True
        Me.GridA.AllowUserToResizeRows = False
        Me.GridA.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GridA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GAEquipo, Me.GAAcceso, Me.GASerie, Me.GALector})
        Me.GridA.Location = New System.Drawing.Point(10, 16)
        Me.GridA.Name = "GridA"
        Me.GridA.RowHeadersVisible = False
        Me.GridA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridA.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridA.Size = New System.Drawing.Size(294, 392)
        Me.GridA.TabIndex = 60
        '
        'GAEquipo
        '
        Me.GAEquipo.HeaderText = "Equipo"
        Me.GAEquipo.Name = "GAEquipo"
        Me.GAEquipo.ReadOnly = True
        '
        'GAAcceso
        '
        Me.GAAcceso.HeaderText = "Nombre acceso"
        Me.GAAcceso.Name = "GAAcceso"
        Me.GAAcceso.ReadOnly = True
        Me.GAAcceso.Width = 180
        '
        'GASerie
        '
        Me.GASerie.HeaderText = "GASerie"
        Me.GASerie.Name = "GASerie"
        Me.GASerie.Visible = False
        '
        'GALector
        '
        Me.GALector.HeaderText = "GALector"
        Me.GALector.Name = "GALector"
        Me.GALector.Visible = False
        '
        'FiltrarPersonas
        '
        Me.FiltrarPersonas.Image = CType(resources.GetObject("FiltrarPersonas.Image"), System.Drawing.Image)
        Me.FiltrarPersonas.Location = New System.Drawing.Point(512, 467)
        Me.FiltrarPersonas.Name = "FiltrarPersonas"
        Me.FiltrarPersonas.Size = New System.Drawing.Size(41, 25)
        Me.FiltrarPersonas.TabIndex = 75
        Me.FiltrarPersonas.Text = "Filtrar"
        Me.ToolTip1.SetToolTip(Me.FiltrarPersonas, "Filtrar personas")
        Me.FiltrarPersonas.UseVisualStyleBackColor = True
        '
        'btParar
        '
        Me.btParar.Location = New System.Drawing.Point(263, 467)
        Me.btParar.Name = "btParar"
        Me.btParar.Size = New System.Drawing.Size(41, 25)
        Me.btParar.TabIndex = 81
        Me.btParar.Text = "Parar"
        Me.ToolTip1.SetToolTip(Me.btParar, "Filtrar personas")
        Me.btParar.UseVisualStyleBackColor = True
        '
        'btEnviar
        '
        Me.btEnviar.FlatAppearance.BorderSize = 3
        Me.btEnviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEnviar.Location = New System.Drawing.Point(10, 435)
        Me.btEnviar.Name = "btEnviar"
        Me.btEnviar.Size = New System.Drawing.Size(134, 25)
        Me.btEnviar.TabIndex = 63
        Me.btEnviar.Text = "Enviar habilitados"
        Me.btEnviar.UseVisualStyleBackColor = True
        '
        'Barra1
        '
        Me.Barra1.Enabled = False
        Me.Barra1.Location = New System.Drawing.Point(10, 467)
        Me.Barra1.Name = "Barra1"
        Me.Barra1.Size = New System.Drawing.Size(203, 23)
        Me.Barra1.TabIndex = 65
        '
        'lbOcupado
        '
        Me.lbOcupado.BackColor = System.Drawing.Color.Lime
        Me.lbOcupado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbOcupado.Enabled = False
        Me.lbOcupado.Location = New System.Drawing.Point(218, 467)
        Me.lbOcupado.Name = "lbOcupado"
        Me.lbOcupado.Size = New System.Drawing.Size(30, 23)
        Me.lbOcupado.TabIndex = 66
        Me.lbOcupado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbEnviandoA
        '
        Me.lbEnviandoA.AutoSize = True
        Me.lbEnviandoA.Location = New System.Drawing.Point(12, 415)
        Me.lbEnviandoA.Name = "lbEnviandoA"
        Me.lbEnviandoA.Size = New System.Drawing.Size(0, 13)
        Me.lbEnviandoA.TabIndex = 72
        Me.lbEnviandoA.Visible = False
        '
        'GridP
        '
        Me.GridP.AllowUserToAddRows = False
        Me.GridP.AllowUserToDeleteRows = False
        Me.GridP.AllowUserToOrderColumns = True
        Me.GridP.AllowUserToResizeRows = False
        Me.GridP.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GridP.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GridP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridP.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GPHabi, Me.GPApeNom, Me.GPLegajo, Me.GPDocumento, Me.GPIdPer})
        Me.GridP.Location = New System.Drawing.Point(319, 16)
        Me.GridP.Name = "GridP"
        Me.GridP.RowHeadersVisible = False
        Me.GridP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridP.Size = New System.Drawing.Size(374, 392)
        Me.GridP.TabIndex = 73
        '
        'GPHabi
        '
        Me.GPHabi.HeaderText = ""
        Me.GPHabi.Name = "GPHabi"
        Me.GPHabi.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GPHabi.Width = 25
        '
        'GPApeNom
        '
        Me.GPApeNom.HeaderText = "Nombre de la persona"
        Me.GPApeNom.Name = "GPApeNom"
        Me.GPApeNom.ReadOnly = True
        Me.GPApeNom.Width = 200
        '
        'GPLegajo
        '
        Me.GPLegajo.HeaderText = "Legajo"
        Me.GPLegajo.Name = "GPLegajo"
        Me.GPLegajo.ReadOnly = True
        Me.GPLegajo.Width = 55
        '
        'GPDocumento
        '
        Me.GPDocumento.HeaderText = "Documento"
        Me.GPDocumento.Name = "GPDocumento"
        Me.GPDocumento.ReadOnly = True
        Me.GPDocumento.Width = 75
        '
        'GPIdPer
        '
        Me.GPIdPer.HeaderText = "GPIdPer"
        Me.GPIdPer.Name = "GPIdPer"
        Me.GPIdPer.Visible = False
        '
        'BuscarPer
        '
        Me.BuscarPer.Enabled = False
        Me.BuscarPer.Image = CType(resources.GetObject("BuscarPer.Image"), System.Drawing.Image)
        Me.BuscarPer.Location = New System.Drawing.Point(512, 435)
        Me.BuscarPer.Name = "BuscarPer"
        Me.BuscarPer.Size = New System.Drawing.Size(41, 24)
        Me.BuscarPer.TabIndex = 77
        Me.BuscarPer.Text = "Buscar"
        Me.ToolTip1.SetToolTip(Me.BuscarPer, "Buscar persona")
        Me.BuscarPer.UseVisualStyleBackColor = True
        '
        'BusText
        '
        Me.BusText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BusText.Location = New System.Drawing.Point(319, 436)
        Me.BusText.Name = "BusText"
        Me.BusText.Size = New System.Drawing.Size(187, 22)
        Me.BusText.TabIndex = 76
        '
        'CBFiltros
        '
        Me.CBFiltros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBFiltros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBFiltros.FormattingEnabled = True
        Me.CBFiltros.Location = New System.Drawing.Point(320, 467)
        Me.CBFiltros.Name = "CBFiltros"
        Me.CBFiltros.Size = New System.Drawing.Size(187, 24)
        Me.CBFiltros.Sorted = True
        Me.CBFiltros.TabIndex = 74
        '
        'SalvarCambios
        '
        Me.SalvarCambios.BackColor = System.Drawing.SystemColors.Control
        Me.SalvarCambios.FlatAppearance.BorderSize = 3
        Me.SalvarCambios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SalvarCambios.Location = New System.Drawing.Point(554, 435)
        Me.SalvarCambios.Name = "SalvarCambios"
        Me.SalvarCambios.Size = New System.Drawing.Size(84, 57)
        Me.SalvarCambios.TabIndex = 78
        Me.SalvarCambios.Text = "Salvar cambios"
        Me.SalvarCambios.UseVisualStyleBackColor = False
        '
        'chkTodos
        '
        Me.chkTodos.AutoSize = True
        Me.chkTodos.Location = New System.Drawing.Point(325, 414)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(111, 17)
        Me.chkTodos.TabIndex = 79
        Me.chkTodos.Text = "Seleccionar todos"
        Me.chkTodos.UseVisualStyleBackColor = True
        '
        'chkDeTodos
        '
        Me.chkDeTodos.AutoSize = True
        Me.chkDeTodos.Location = New System.Drawing.Point(153, 440)
        Me.chkDeTodos.Name = "chkDeTodos"
        Me.chkDeTodos.Size = New System.Drawing.Size(159, 17)
        Me.chkDeTodos.TabIndex = 80
        Me.chkDeTodos.Text = "Enviar de todos los accesos"
        Me.chkDeTodos.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'HabiXAcceso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.btParar)
        Me.Controls.Add(Me.chkDeTodos)
        Me.Controls.Add(Me.chkTodos)
        Me.Controls.Add(Me.SalvarCambios)
        Me.Controls.Add(Me.BuscarPer)
        Me.Controls.Add(Me.BusText)
        Me.Controls.Add(Me.FiltrarPersonas)
        Me.Controls.Add(Me.CBFiltros)
        Me.Controls.Add(Me.GridP)
        Me.Controls.Add(Me.lbOcupado)
        Me.Controls.Add(Me.Barra1)
        Me.Controls.Add(Me.btEnviar)
        Me.Controls.Add(Me.GridA)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.lbEnviandoA)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 940)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "HabiXAcceso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Envío de habilitados a los accesos"
        CType(Me.GridA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents GridA As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btEnviar As System.Windows.Forms.Button
    Friend WithEvents Barra1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lbOcupado As System.Windows.Forms.Label
    Friend WithEvents lbEnviandoA As System.Windows.Forms.Label
    Friend WithEvents GridP As System.Windows.Forms.DataGridView
    Friend WithEvents BuscarPer As System.Windows.Forms.Button
    Friend WithEvents BusText As System.Windows.Forms.TextBox
    Friend WithEvents FiltrarPersonas As System.Windows.Forms.Button
    Friend WithEvents CBFiltros As System.Windows.Forms.ComboBox
    Friend WithEvents SalvarCambios As System.Windows.Forms.Button
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeTodos As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GPHabi As DataGridViewCheckBoxColumn
    Friend WithEvents GPApeNom As DataGridViewTextBoxColumn
    Friend WithEvents GPLegajo As DataGridViewTextBoxColumn
    Friend WithEvents GPDocumento As DataGridViewTextBoxColumn
    Friend WithEvents GPIdPer As DataGridViewTextBoxColumn
    Friend WithEvents GAEquipo As DataGridViewTextBoxColumn
    Friend WithEvents GAAcceso As DataGridViewTextBoxColumn
    Friend WithEvents GASerie As DataGridViewTextBoxColumn
    Friend WithEvents GALector As DataGridViewTextBoxColumn
    Friend WithEvents btParar As System.Windows.Forms.Button
End Class
