<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InformesPres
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InformesPres))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.GridAcc = New System.Windows.Forms.DataGridView()
        Me.Activo = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Acceso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EntSal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btHacerInforme = New System.Windows.Forms.Button()
        Me.PerList = New System.Windows.Forms.CheckedListBox()
        Me.chkPerTodos = New System.Windows.Forms.CheckBox()
        Me.chkAccTodos = New System.Windows.Forms.CheckBox()
        Me.BuscarPer = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBFiltros = New System.Windows.Forms.ComboBox()
        Me.BusText = New System.Windows.Forms.TextBox()
        Me.btAnterior = New System.Windows.Forms.Button()
        Me.btPosterior = New System.Windows.Forms.Button()
        Me.FList = New System.Windows.Forms.ListBox()
        Me.btQueDatos = New System.Windows.Forms.Button()
        Me.DatosList = New System.Windows.Forms.CheckedListBox()
        Me.btSubeDato = New System.Windows.Forms.Button()
        Me.btBajaDato = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DTHasta = New System.Windows.Forms.DateTimePicker()
        Me.DTDesde = New System.Windows.Forms.DateTimePicker()
        Me.CBPeriodos = New System.Windows.Forms.ComboBox()
        Me.chkHayCorte = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GeneFich = New System.Windows.Forms.Button()
        Me.btFeriados = New System.Windows.Forms.Button()
        Me.PBFich = New System.Windows.Forms.ProgressBar()
        Me.FiltrarPersonas = New System.Windows.Forms.Button()
        Me.btRecuFich = New System.Windows.Forms.Button()
        Me.GBFeriados = New System.Windows.Forms.GroupBox()
        Me.CloseFeriados = New System.Windows.Forms.Button()
        Me.GuardarFeri = New System.Windows.Forms.Button()
        Me.EliminarFeri = New System.Windows.Forms.Button()
        Me.AgregarF = New System.Windows.Forms.Button()
        Me.GridFeri = New System.Windows.Forms.DataGridView()
        Me.Dia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DTFeri = New System.Windows.Forms.DateTimePicker()
        Me.lbQtyFer = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RList = New System.Windows.Forms.ListBox()
        Me.HisHorList = New System.Windows.Forms.ListBox()
        Me.GBDatosInfo = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btDespues = New System.Windows.Forms.Button()
        Me.btAntes = New System.Windows.Forms.Button()
        Me.CBBreack = New System.Windows.Forms.ComboBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DTMinDescanso = New System.Windows.Forms.DateTimePicker()
        Me.chkTMinDesc = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.GridAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBFeriados.SuspendLayout()
        CType(Me.GridFeri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBDatosInfo.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(640, 453)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 78
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'GridAcc
        '
        Me.GridAcc.AllowUserToAddRows = False
        Me.GridAcc.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridAcc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.GridAcc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridAcc.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Activo, Me.Acceso, Me.EntSal})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridAcc.DefaultCellStyle = DataGridViewCellStyle2
        Me.GridAcc.Location = New System.Drawing.Point(15, 33)
        Me.GridAcc.Name = "GridAcc"
        Me.GridAcc.RowHeadersVisible = False
        Me.GridAcc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridAcc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridAcc.Size = New System.Drawing.Size(304, 257)
        Me.GridAcc.TabIndex = 77
        '
        'Activo
        '
        Me.Activo.HeaderText = ""
        Me.Activo.Name = "Activo"
        Me.Activo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Activo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Activo.Width = 25
        '
        'Acceso
        '
        Me.Acceso.HeaderText = "Acceso"
        Me.Acceso.Name = "Acceso"
        Me.Acceso.ReadOnly = True
        Me.Acceso.Width = 240
        '
        'EntSal
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.EntSal.DefaultCellStyle = DataGridViewCellStyle3
        Me.EntSal.HeaderText = "E/S"
        Me.EntSal.MaxInputLength = 1
        Me.EntSal.Name = "EntSal"
        Me.EntSal.Width = 37
        '
        'btHacerInforme
        '
        Me.btHacerInforme.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btHacerInforme.Location = New System.Drawing.Point(332, 461)
        Me.btHacerInforme.Name = "btHacerInforme"
        Me.btHacerInforme.Size = New System.Drawing.Size(106, 24)
        Me.btHacerInforme.TabIndex = 76
        Me.btHacerInforme.Text = "Hacer informe"
        Me.btHacerInforme.UseVisualStyleBackColor = True
        '
        'PerList
        '
        Me.PerList.CheckOnClick = True
        Me.PerList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PerList.FormattingEnabled = True
        Me.PerList.Location = New System.Drawing.Point(332, 85)
        Me.PerList.Name = "PerList"
        Me.PerList.Size = New System.Drawing.Size(358, 361)
        Me.PerList.Sorted = True
        Me.PerList.TabIndex = 75
        '
        'chkPerTodos
        '
        Me.chkPerTodos.AutoSize = True
        Me.chkPerTodos.Location = New System.Drawing.Point(334, 66)
        Me.chkPerTodos.Name = "chkPerTodos"
        Me.chkPerTodos.Size = New System.Drawing.Size(125, 17)
        Me.chkPerTodos.TabIndex = 74
        Me.chkPerTodos.Text = "Seleccione personas"
        Me.chkPerTodos.UseVisualStyleBackColor = True
        '
        'chkAccTodos
        '
        Me.chkAccTodos.AutoSize = True
        Me.chkAccTodos.Location = New System.Drawing.Point(18, 12)
        Me.chkAccTodos.Name = "chkAccTodos"
        Me.chkAccTodos.Size = New System.Drawing.Size(117, 17)
        Me.chkAccTodos.TabIndex = 72
        Me.chkAccTodos.Text = "Seleccione acceso"
        Me.chkAccTodos.UseVisualStyleBackColor = True
        '
        'BuscarPer
        '
        Me.BuscarPer.Image = CType(resources.GetObject("BuscarPer.Image"), System.Drawing.Image)
        Me.BuscarPer.Location = New System.Drawing.Point(662, 34)
        Me.BuscarPer.Name = "BuscarPer"
        Me.BuscarPer.Size = New System.Drawing.Size(42, 24)
        Me.BuscarPer.TabIndex = 68
        Me.BuscarPer.Text = "Buscar"
        Me.BuscarPer.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(331, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 67
        Me.Label2.Text = "Filtrar personas"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(531, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 13)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Buscar por esta persona"
        '
        'CBFiltros
        '
        Me.CBFiltros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBFiltros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBFiltros.FormattingEnabled = True
        Me.CBFiltros.Location = New System.Drawing.Point(334, 33)
        Me.CBFiltros.Name = "CBFiltros"
        Me.CBFiltros.Size = New System.Drawing.Size(150, 24)
        Me.CBFiltros.Sorted = True
        Me.CBFiltros.TabIndex = 65
        '
        'BusText
        '
        Me.BusText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BusText.Location = New System.Drawing.Point(534, 34)
        Me.BusText.Name = "BusText"
        Me.BusText.Size = New System.Drawing.Size(125, 22)
        Me.BusText.TabIndex = 64
        '
        'btAnterior
        '
        Me.btAnterior.Image = CType(resources.GetObject("btAnterior.Image"), System.Drawing.Image)
        Me.btAnterior.Location = New System.Drawing.Point(17, 23)
        Me.btAnterior.Name = "btAnterior"
        Me.btAnterior.Size = New System.Drawing.Size(27, 25)
        Me.btAnterior.TabIndex = 84
        Me.btAnterior.Text = "<"
        Me.btAnterior.UseVisualStyleBackColor = True
        '
        'btPosterior
        '
        Me.btPosterior.Image = CType(resources.GetObject("btPosterior.Image"), System.Drawing.Image)
        Me.btPosterior.Location = New System.Drawing.Point(141, 24)
        Me.btPosterior.Name = "btPosterior"
        Me.btPosterior.Size = New System.Drawing.Size(27, 25)
        Me.btPosterior.TabIndex = 85
        Me.btPosterior.Text = ">"
        Me.btPosterior.UseVisualStyleBackColor = True
        '
        'FList
        '
        Me.FList.AllowDrop = True
        Me.FList.FormattingEnabled = True
        Me.FList.Location = New System.Drawing.Point(749, 48)
        Me.FList.Name = "FList"
        Me.FList.Size = New System.Drawing.Size(236, 17)
        Me.FList.Sorted = True
        Me.FList.TabIndex = 86
        Me.FList.Visible = False
        '
        'btQueDatos
        '
        Me.btQueDatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btQueDatos.Location = New System.Drawing.Point(449, 461)
        Me.btQueDatos.Name = "btQueDatos"
        Me.btQueDatos.Size = New System.Drawing.Size(130, 24)
        Me.btQueDatos.TabIndex = 87
        Me.btQueDatos.Text = "Datos del informe"
        Me.btQueDatos.UseVisualStyleBackColor = True
        '
        'DatosList
        '
        Me.DatosList.CheckOnClick = True
        Me.DatosList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DatosList.FormattingEnabled = True
        Me.DatosList.Location = New System.Drawing.Point(19, 19)
        Me.DatosList.Name = "DatosList"
        Me.DatosList.Size = New System.Drawing.Size(202, 242)
        Me.DatosList.TabIndex = 88
        '
        'btSubeDato
        '
        Me.btSubeDato.AccessibleDescription = "Cerrar"
        Me.btSubeDato.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btSubeDato.Image = CType(resources.GetObject("btSubeDato.Image"), System.Drawing.Image)
        Me.btSubeDato.Location = New System.Drawing.Point(19, 272)
        Me.btSubeDato.Name = "btSubeDato"
        Me.btSubeDato.Size = New System.Drawing.Size(50, 40)
        Me.btSubeDato.TabIndex = 90
        Me.btSubeDato.Text = "Subir"
        Me.btSubeDato.UseVisualStyleBackColor = False
        '
        'btBajaDato
        '
        Me.btBajaDato.AccessibleDescription = "Cerrar"
        Me.btBajaDato.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btBajaDato.Image = CType(resources.GetObject("btBajaDato.Image"), System.Drawing.Image)
        Me.btBajaDato.Location = New System.Drawing.Point(171, 272)
        Me.btBajaDato.Name = "btBajaDato"
        Me.btBajaDato.Size = New System.Drawing.Size(50, 40)
        Me.btBajaDato.TabIndex = 91
        Me.btBajaDato.Text = "Bajar"
        Me.btBajaDato.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(213, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "Corrimiento"
        '
        'DTHasta
        '
        Me.DTHasta.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHasta.CustomFormat = "dd/MM/yyyy"
        Me.DTHasta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHasta.Location = New System.Drawing.Point(169, 71)
        Me.DTHasta.Name = "DTHasta"
        Me.DTHasta.Size = New System.Drawing.Size(103, 22)
        Me.DTHasta.TabIndex = 106
        '
        'DTDesde
        '
        Me.DTDesde.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTDesde.CustomFormat = "dd/MM/yyyy"
        Me.DTDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTDesde.Location = New System.Drawing.Point(17, 71)
        Me.DTDesde.Name = "DTDesde"
        Me.DTDesde.Size = New System.Drawing.Size(103, 22)
        Me.DTDesde.TabIndex = 102
        '
        'CBPeriodos
        '
        Me.CBPeriodos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPeriodos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBPeriodos.FormattingEnabled = True
        Me.CBPeriodos.Location = New System.Drawing.Point(48, 24)
        Me.CBPeriodos.Name = "CBPeriodos"
        Me.CBPeriodos.Size = New System.Drawing.Size(89, 24)
        Me.CBPeriodos.TabIndex = 104
        '
        'chkHayCorte
        '
        Me.chkHayCorte.AutoSize = True
        Me.chkHayCorte.Location = New System.Drawing.Point(17, 106)
        Me.chkHayCorte.Name = "chkHayCorte"
        Me.chkHayCorte.Size = New System.Drawing.Size(139, 17)
        Me.chkHayCorte.TabIndex = 2
        Me.chkHayCorte.Text = "Descontar corte (h:mm))"
        Me.chkHayCorte.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(41, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "Período a computar"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(166, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "Hasta"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 102
        Me.Label4.Text = "Desde"
        '
        'GeneFich
        '
        Me.GeneFich.Location = New System.Drawing.Point(879, 453)
        Me.GeneFich.Name = "GeneFich"
        Me.GeneFich.Size = New System.Drawing.Size(87, 40)
        Me.GeneFich.TabIndex = 2
        Me.GeneFich.Text = "Inventar fichadas"
        Me.GeneFich.UseVisualStyleBackColor = True
        Me.GeneFich.Visible = False
        '
        'btFeriados
        '
        Me.btFeriados.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFeriados.Location = New System.Drawing.Point(206, 296)
        Me.btFeriados.Name = "btFeriados"
        Me.btFeriados.Size = New System.Drawing.Size(113, 24)
        Me.btFeriados.TabIndex = 100
        Me.btFeriados.Text = "Definir feriados"
        Me.btFeriados.UseVisualStyleBackColor = True
        '
        'PBFich
        '
        Me.PBFich.Location = New System.Drawing.Point(334, 425)
        Me.PBFich.Name = "PBFich"
        Me.PBFich.Size = New System.Drawing.Size(356, 23)
        Me.PBFich.TabIndex = 3
        Me.PBFich.Visible = False
        '
        'FiltrarPersonas
        '
        Me.FiltrarPersonas.Image = CType(resources.GetObject("FiltrarPersonas.Image"), System.Drawing.Image)
        Me.FiltrarPersonas.Location = New System.Drawing.Point(487, 32)
        Me.FiltrarPersonas.Name = "FiltrarPersonas"
        Me.FiltrarPersonas.Size = New System.Drawing.Size(46, 26)
        Me.FiltrarPersonas.TabIndex = 97
        Me.FiltrarPersonas.Text = "Filtrar"
        Me.ToolTip1.SetToolTip(Me.FiltrarPersonas, "Filtrar personas")
        Me.FiltrarPersonas.UseVisualStyleBackColor = True
        '
        'btRecuFich
        '
        Me.btRecuFich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRecuFich.Location = New System.Drawing.Point(15, 296)
        Me.btRecuFich.Name = "btRecuFich"
        Me.btRecuFich.Size = New System.Drawing.Size(184, 24)
        Me.btRecuFich.TabIndex = 98
        Me.btRecuFich.Text = "Datos del archivo de salida"
        Me.btRecuFich.UseVisualStyleBackColor = True
        '
        'GBFeriados
        '
        Me.GBFeriados.Controls.Add(Me.CloseFeriados)
        Me.GBFeriados.Controls.Add(Me.GuardarFeri)
        Me.GBFeriados.Controls.Add(Me.EliminarFeri)
        Me.GBFeriados.Controls.Add(Me.AgregarF)
        Me.GBFeriados.Controls.Add(Me.GridFeri)
        Me.GBFeriados.Controls.Add(Me.DTFeri)
        Me.GBFeriados.Controls.Add(Me.lbQtyFer)
        Me.GBFeriados.Controls.Add(Me.Label3)
        Me.GBFeriados.Location = New System.Drawing.Point(332, 70)
        Me.GBFeriados.Name = "GBFeriados"
        Me.GBFeriados.Size = New System.Drawing.Size(358, 380)
        Me.GBFeriados.TabIndex = 99
        Me.GBFeriados.TabStop = False
        Me.GBFeriados.Text = "Definir feriados"
        '
        'CloseFeriados
        '
        Me.CloseFeriados.Image = CType(resources.GetObject("CloseFeriados.Image"), System.Drawing.Image)
        Me.CloseFeriados.Location = New System.Drawing.Point(284, 195)
        Me.CloseFeriados.Name = "CloseFeriados"
        Me.CloseFeriados.Size = New System.Drawing.Size(55, 40)
        Me.CloseFeriados.TabIndex = 116
        Me.CloseFeriados.Text = "Cerrar"
        Me.ToolTip1.SetToolTip(Me.CloseFeriados, "Cerrar")
        Me.CloseFeriados.UseVisualStyleBackColor = True
        '
        'GuardarFeri
        '
        Me.GuardarFeri.Image = CType(resources.GetObject("GuardarFeri.Image"), System.Drawing.Image)
        Me.GuardarFeri.Location = New System.Drawing.Point(225, 195)
        Me.GuardarFeri.Name = "GuardarFeri"
        Me.GuardarFeri.Size = New System.Drawing.Size(55, 40)
        Me.GuardarFeri.TabIndex = 115
        Me.GuardarFeri.Text = "Guardar"
        Me.ToolTip1.SetToolTip(Me.GuardarFeri, "Guardar")
        Me.GuardarFeri.UseVisualStyleBackColor = True
        '
        'EliminarFeri
        '
        Me.EliminarFeri.Image = CType(resources.GetObject("EliminarFeri.Image"), System.Drawing.Image)
        Me.EliminarFeri.Location = New System.Drawing.Point(284, 147)
        Me.EliminarFeri.Name = "EliminarFeri"
        Me.EliminarFeri.Size = New System.Drawing.Size(55, 40)
        Me.EliminarFeri.TabIndex = 114
        Me.EliminarFeri.Text = "Eliminar"
        Me.ToolTip1.SetToolTip(Me.EliminarFeri, "Eliminar")
        Me.EliminarFeri.UseVisualStyleBackColor = True
        '
        'AgregarF
        '
        Me.AgregarF.Image = CType(resources.GetObject("AgregarF.Image"), System.Drawing.Image)
        Me.AgregarF.Location = New System.Drawing.Point(225, 147)
        Me.AgregarF.Name = "AgregarF"
        Me.AgregarF.Size = New System.Drawing.Size(55, 40)
        Me.AgregarF.TabIndex = 113
        Me.AgregarF.Text = "Agregar"
        Me.ToolTip1.SetToolTip(Me.AgregarF, "Agregar")
        Me.AgregarF.UseVisualStyleBackColor = True
        '
        'GridFeri
        '
        Me.GridFeri.AllowUserToAddRows = False
        Me.GridFeri.AllowUserToDeleteRows = False
        Me.GridFeri.BackgroundColor = System.Drawing.SystemColors.Control
        Me.GridFeri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridFeri.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Dia, Me.Fecha})
        Me.GridFeri.Location = New System.Drawing.Point(23, 39)
        Me.GridFeri.Name = "GridFeri"
        Me.GridFeri.ReadOnly = True
        Me.GridFeri.RowHeadersVisible = False
        Me.GridFeri.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GridFeri.Size = New System.Drawing.Size(180, 322)
        Me.GridFeri.TabIndex = 110
        '
        'Dia
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Dia.DefaultCellStyle = DataGridViewCellStyle4
        Me.Dia.HeaderText = "Día"
        Me.Dia.MaxInputLength = 3
        Me.Dia.Name = "Dia"
        Me.Dia.ReadOnly = True
        Me.Dia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Dia.Width = 50
        '
        'Fecha
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Fecha.DefaultCellStyle = DataGridViewCellStyle5
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MaxInputLength = 10
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 110
        '
        'DTFeri
        '
        Me.DTFeri.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFeri.CustomFormat = "dd/MM/yyyy"
        Me.DTFeri.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTFeri.Location = New System.Drawing.Point(230, 89)
        Me.DTFeri.Name = "DTFeri"
        Me.DTFeri.Size = New System.Drawing.Size(94, 20)
        Me.DTFeri.TabIndex = 107
        '
        'lbQtyFer
        '
        Me.lbQtyFer.AutoSize = True
        Me.lbQtyFer.Location = New System.Drawing.Point(20, 23)
        Me.lbQtyFer.Name = "lbQtyFer"
        Me.lbQtyFer.Size = New System.Drawing.Size(100, 13)
        Me.lbQtyFer.TabIndex = 111
        Me.lbQtyFer.Text = "0 feriados cargados"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(218, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 45)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Seleccione la fecha real del feriado o a la que se traslada."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RList
        '
        Me.RList.FormattingEnabled = True
        Me.RList.Location = New System.Drawing.Point(202, 10)
        Me.RList.Name = "RList"
        Me.RList.Size = New System.Drawing.Size(106, 17)
        Me.RList.Sorted = True
        Me.RList.TabIndex = 100
        Me.RList.Visible = False
        '
        'HisHorList
        '
        Me.HisHorList.AllowDrop = True
        Me.HisHorList.FormattingEnabled = True
        Me.HisHorList.Location = New System.Drawing.Point(749, 25)
        Me.HisHorList.Name = "HisHorList"
        Me.HisHorList.Size = New System.Drawing.Size(236, 17)
        Me.HisHorList.Sorted = True
        Me.HisHorList.TabIndex = 101
        Me.HisHorList.Visible = False
        '
        'GBDatosInfo
        '
        Me.GBDatosInfo.Controls.Add(Me.DatosList)
        Me.GBDatosInfo.Controls.Add(Me.btSubeDato)
        Me.GBDatosInfo.Controls.Add(Me.btBajaDato)
        Me.GBDatosInfo.Location = New System.Drawing.Point(749, 94)
        Me.GBDatosInfo.Name = "GBDatosInfo"
        Me.GBDatosInfo.Size = New System.Drawing.Size(236, 322)
        Me.GBDatosInfo.TabIndex = 102
        Me.GBDatosInfo.TabStop = False
        Me.GBDatosInfo.Text = "Selecccione datos del informe"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(15, 326)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(300, 160)
        Me.TabControl1.TabIndex = 103
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btDespues)
        Me.TabPage1.Controls.Add(Me.btAntes)
        Me.TabPage1.Controls.Add(Me.CBPeriodos)
        Me.TabPage1.Controls.Add(Me.btAnterior)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.DTHasta)
        Me.TabPage1.Controls.Add(Me.btPosterior)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.CBBreack)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.DTDesde)
        Me.TabPage1.Controls.Add(Me.chkHayCorte)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(292, 134)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Periodo del cálculo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btDespues
        '
        Me.btDespues.Image = CType(resources.GetObject("btDespues.Image"), System.Drawing.Image)
        Me.btDespues.Location = New System.Drawing.Point(245, 24)
        Me.btDespues.Name = "btDespues"
        Me.btDespues.Size = New System.Drawing.Size(27, 25)
        Me.btDespues.TabIndex = 109
        Me.btDespues.Text = ">"
        Me.btDespues.UseVisualStyleBackColor = True
        '
        'btAntes
        '
        Me.btAntes.Image = CType(resources.GetObject("btAntes.Image"), System.Drawing.Image)
        Me.btAntes.Location = New System.Drawing.Point(214, 24)
        Me.btAntes.Name = "btAntes"
        Me.btAntes.Size = New System.Drawing.Size(27, 25)
        Me.btAntes.TabIndex = 108
        Me.btAntes.Text = "<"
        Me.btAntes.UseVisualStyleBackColor = True
        '
        'CBBreack
        '
        Me.CBBreack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBBreack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBBreack.FormattingEnabled = True
        Me.CBBreack.Location = New System.Drawing.Point(208, 102)
        Me.CBBreack.Name = "CBBreack"
        Me.CBBreack.Size = New System.Drawing.Size(64, 24)
        Me.CBBreack.TabIndex = 99
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.DTMinDescanso)
        Me.TabPage2.Controls.Add(Me.chkTMinDesc)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(292, 134)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Parámetros del informe"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'DTMinDescanso
        '
        Me.DTMinDescanso.CustomFormat = "HH:mm"
        Me.DTMinDescanso.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTMinDescanso.Location = New System.Drawing.Point(211, 73)
        Me.DTMinDescanso.MaxDate = New Date(9998, 1, 1, 0, 0, 0, 0)
        Me.DTMinDescanso.Name = "DTMinDescanso"
        Me.DTMinDescanso.ShowUpDown = True
        Me.DTMinDescanso.Size = New System.Drawing.Size(53, 20)
        Me.DTMinDescanso.TabIndex = 7
        Me.DTMinDescanso.Value = New Date(1753, 1, 1, 12, 0, 0, 0)
        '
        'chkTMinDesc
        '
        Me.chkTMinDesc.AutoSize = True
        Me.chkTMinDesc.Location = New System.Drawing.Point(16, 75)
        Me.chkTMinDesc.Name = "chkTMinDesc"
        Me.chkTMinDesc.Size = New System.Drawing.Size(189, 17)
        Me.chkTMinDesc.TabIndex = 6
        Me.chkTMinDesc.Text = "Calcular con descanso mínimo de:"
        Me.chkTMinDesc.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(16, 50)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(218, 17)
        Me.CheckBox2.TabIndex = 5
        Me.CheckBox2.Text = "Seleccionar primera y última de cada día"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(16, 25)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(232, 17)
        Me.CheckBox1.TabIndex = 4
        Me.CheckBox1.Text = "Respetar fichada calificada (entrada/salida)"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'InformesPres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.HisHorList)
        Me.Controls.Add(Me.GBDatosInfo)
        Me.Controls.Add(Me.GeneFich)
        Me.Controls.Add(Me.FList)
        Me.Controls.Add(Me.btFeriados)
        Me.Controls.Add(Me.RList)
        Me.Controls.Add(Me.btRecuFich)
        Me.Controls.Add(Me.FiltrarPersonas)
        Me.Controls.Add(Me.btQueDatos)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.GridAcc)
        Me.Controls.Add(Me.btHacerInforme)
        Me.Controls.Add(Me.BuscarPer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBFiltros)
        Me.Controls.Add(Me.BusText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkAccTodos)
        Me.Controls.Add(Me.PBFich)
        Me.Controls.Add(Me.chkPerTodos)
        Me.Controls.Add(Me.PerList)
        Me.Controls.Add(Me.GBFeriados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "InformesPres"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informes de presentismo"
        CType(Me.GridAcc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBFeriados.ResumeLayout(False)
        Me.GBFeriados.PerformLayout()
        CType(Me.GridFeri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBDatosInfo.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents Activo As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EntSal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btHacerInforme As System.Windows.Forms.Button
    Friend WithEvents chkAccTodos As System.Windows.Forms.CheckBox
    Friend WithEvents BuscarPer As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBFiltros As System.Windows.Forms.ComboBox
    Friend WithEvents BusText As System.Windows.Forms.TextBox
    Friend WithEvents btAnterior As System.Windows.Forms.Button
    Friend WithEvents btPosterior As System.Windows.Forms.Button
    Friend WithEvents btQueDatos As System.Windows.Forms.Button
    Friend WithEvents btSubeDato As System.Windows.Forms.Button
    Friend WithEvents btBajaDato As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GeneFich As System.Windows.Forms.Button
    Friend WithEvents FiltrarPersonas As System.Windows.Forms.Button
    Friend WithEvents btRecuFich As System.Windows.Forms.Button
    Friend WithEvents CloseFeriados As System.Windows.Forms.Button
    Friend WithEvents EliminarFeri As System.Windows.Forms.Button
    Friend WithEvents AgregarF As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RList As System.Windows.Forms.ListBox
    Friend WithEvents GBDatosInfo As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
