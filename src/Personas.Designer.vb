<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Personas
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Personas))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CancelaFoto = New System.Windows.Forms.Button()
        Me.DTFecNac = New System.Windows.Forms.DateTimePicker()
        Me.btBuscarFoto = New System.Windows.Forms.Button()
        Me.picFoto = New System.Windows.Forms.PictureBox()
        Me.btCongelar = New System.Windows.Forms.Button()
        Me.btCapturar = New System.Windows.Forms.Button()
        Me.btBorrarFoto = New System.Windows.Forms.Button()
        Me.btTomaFoto = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.inNombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CBSexo = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.inTNDoc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.inApellido = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.inPaswZK = New System.Windows.Forms.TextBox()
        Me.DTEgreso = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.DTIngreso = New System.Windows.Forms.DateTimePicker()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.chkT2ConHuella = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.JornadaUD = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.inTarjeta2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.inTarjeta1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.inLegajo = New System.Windows.Forms.TextBox()
        Me.CBDivision7 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CBDivision6 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CBDivision5 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CBDivision4 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CBDivision3 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CBDivision2 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CBDivision1 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lbHorario = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ModificarCH = New System.Windows.Forms.Button()
        Me.EliminarCH = New System.Windows.Forms.Button()
        Me.GridChH = New System.Windows.Forms.DataGridView()
        Me.Horario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Desde = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IdHorario = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CBChHorarios = New System.Windows.Forms.ComboBox()
        Me.DTChHDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.AgregarCH = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btReactivar = New System.Windows.Forms.Button()
        Me.btBajados = New System.Windows.Forms.Button()
        Me.PerList = New System.Windows.Forms.ListBox()
        Me.CBFiltros = New System.Windows.Forms.ComboBox()
        Me.FiltrarPersonas = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbQtyPer = New System.Windows.Forms.Label()
        Me.picTama = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.BusText = New System.Windows.Forms.TextBox()
        Me.OFDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BuscarPer = New System.Windows.Forms.Button()
        Me.TimerSave = New System.Windows.Forms.Timer(Me.components)
        Me.lbIdPersona = New System.Windows.Forms.Label()
        Me.lbSelFiltro = New System.Windows.Forms.Label()
        Me.menuAgregar = New System.Windows.Forms.ToolStripButton()
        Me.menuEliminar = New System.Windows.Forms.ToolStripButton()
        Me.menuEditar = New System.Windows.Forms.ToolStripButton()
        Me.menuAceptar = New System.Windows.Forms.ToolStripButton()
        Me.menuCancelar = New System.Windows.Forms.ToolStripButton()
        Me.menuRefrescar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuImportar = New System.Windows.Forms.ToolStripButton()
        Me.menuExportar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.JornadaUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.GridChH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTama, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(266, 46)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(426, 443)
        Me.TabControl1.TabIndex = 19
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CancelaFoto)
        Me.TabPage1.Controls.Add(Me.DTFecNac)
        Me.TabPage1.Controls.Add(Me.btBuscarFoto)
        Me.TabPage1.Controls.Add(Me.picFoto)
        Me.TabPage1.Controls.Add(Me.btCongelar)
        Me.TabPage1.Controls.Add(Me.btCapturar)
        Me.TabPage1.Controls.Add(Me.btBorrarFoto)
        Me.TabPage1.Controls.Add(Me.btTomaFoto)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.inNombre)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.CBSexo)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.inTNDoc)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.inApellido)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(418, 417)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Datos personales"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CancelaFoto
        '
        Me.CancelaFoto.Location = New System.Drawing.Point(313, 259)
        Me.CancelaFoto.Name = "CancelaFoto"
        Me.CancelaFoto.Size = New System.Drawing.Size(87, 21)
        Me.CancelaFoto.TabIndex = 35
        Me.CancelaFoto.Text = "Cancelar"
        Me.CancelaFoto.UseVisualStyleBackColor = True
        Me.CancelaFoto.Visible = False
        '
        'DTFecNac
        '
        Me.DTFecNac.CustomFormat = "dd/MM/yyyy"
        Me.DTFecNac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTFecNac.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTFecNac.Location = New System.Drawing.Point(17, 137)
        Me.DTFecNac.Name = "DTFecNac"
        Me.DTFecNac.Size = New System.Drawing.Size(103, 22)
        Me.DTFecNac.TabIndex = 34
        '
        'btBuscarFoto
        '
        Me.btBuscarFoto.Location = New System.Drawing.Point(313, 335)
        Me.btBuscarFoto.Name = "btBuscarFoto"
        Me.btBuscarFoto.Size = New System.Drawing.Size(87, 21)
        Me.btBuscarFoto.TabIndex = 33
        Me.btBuscarFoto.Text = "Buscar foto"
        Me.btBuscarFoto.UseVisualStyleBackColor = True
        '
        'picFoto
        '
        Me.picFoto.Location = New System.Drawing.Point(17, 183)
        Me.picFoto.Name = "picFoto"
        Me.picFoto.Size = New System.Drawing.Size(280, 210)
        Me.picFoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picFoto.TabIndex = 27
        Me.picFoto.TabStop = False
        '
        'btCongelar
        '
        Me.btCongelar.Location = New System.Drawing.Point(313, 183)
        Me.btCongelar.Name = "btCongelar"
        Me.btCongelar.Size = New System.Drawing.Size(87, 21)
        Me.btCongelar.TabIndex = 32
        Me.btCongelar.Text = "Congelar"
        Me.btCongelar.UseVisualStyleBackColor = True
        Me.btCongelar.Visible = False
        '
        'btCapturar
        '
        Me.btCapturar.Location = New System.Drawing.Point(313, 221)
        Me.btCapturar.Name = "btCapturar"
        Me.btCapturar.Size = New System.Drawing.Size(87, 21)
        Me.btCapturar.TabIndex = 31
        Me.btCapturar.Text = "Capturar"
        Me.btCapturar.UseVisualStyleBackColor = True
        Me.btCapturar.Visible = False
        '
        'btBorrarFoto
        '
        Me.btBorrarFoto.Location = New System.Drawing.Point(313, 297)
        Me.btBorrarFoto.Name = "btBorrarFoto"
        Me.btBorrarFoto.Size = New System.Drawing.Size(87, 21)
        Me.btBorrarFoto.TabIndex = 28
        Me.btBorrarFoto.Text = "Borrar foto"
        Me.btBorrarFoto.UseVisualStyleBackColor = True
        Me.btBorrarFoto.Visible = False
        '
        'btTomaFoto
        '
        Me.btTomaFoto.Enabled = False
        Me.btTomaFoto.Location = New System.Drawing.Point(313, 373)
        Me.btTomaFoto.Name = "btTomaFoto"
        Me.btTomaFoto.Size = New System.Drawing.Size(87, 21)
        Me.btTomaFoto.TabIndex = 25
        Me.btTomaFoto.Text = "Tomar foto"
        Me.btTomaFoto.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 70)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Nombres"
        '
        'inNombre
        '
        Me.inNombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inNombre.Location = New System.Drawing.Point(17, 87)
        Me.inNombre.MaxLength = 20
        Me.inNombre.Name = "inNombre"
        Me.inNombre.Size = New System.Drawing.Size(232, 22)
        Me.inNombre.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Fecha de nacimiento"
        '
        'CBSexo
        '
        Me.CBSexo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBSexo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBSexo.FormattingEnabled = True
        Me.CBSexo.Location = New System.Drawing.Point(262, 87)
        Me.CBSexo.Name = "CBSexo"
        Me.CBSexo.Size = New System.Drawing.Size(138, 24)
        Me.CBSexo.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(259, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Sexo"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(259, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Documento"
        '
        'inTNDoc
        '
        Me.inTNDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inTNDoc.Location = New System.Drawing.Point(262, 37)
        Me.inTNDoc.MaxLength = 20
        Me.inTNDoc.Name = "inTNDoc"
        Me.inTNDoc.Size = New System.Drawing.Size(138, 22)
        Me.inTNDoc.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Apellidos"
        '
        'inApellido
        '
        Me.inApellido.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inApellido.Location = New System.Drawing.Point(17, 37)
        Me.inApellido.MaxLength = 20
        Me.inApellido.Name = "inApellido"
        Me.inApellido.Size = New System.Drawing.Size(232, 22)
        Me.inApellido.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.inPaswZK)
        Me.TabPage2.Controls.Add(Me.DTEgreso)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.DTIngreso)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.chkT2ConHuella)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.JornadaUD)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.inTarjeta2)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.inTarjeta1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.inLegajo)
        Me.TabPage2.Controls.Add(Me.CBDivision7)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.CBDivision6)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.CBDivision5)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.CBDivision4)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.CBDivision3)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.CBDivision2)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.CBDivision1)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(418, 417)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Datos laborales"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(259, 308)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(70, 13)
        Me.Label26.TabIndex = 44
        Me.Label26.Text = "Password ZK"
        Me.Label26.Visible = False
        '
        'inPaswZK
        '
        Me.inPaswZK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inPaswZK.Location = New System.Drawing.Point(262, 326)
        Me.inPaswZK.Name = "inPaswZK"
        Me.inPaswZK.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.inPaswZK.Size = New System.Drawing.Size(138, 22)
        Me.inPaswZK.TabIndex = 43
        Me.inPaswZK.Visible = False
        '
        'DTEgreso
        '
        Me.DTEgreso.CustomFormat = "dd/MM/yyyy"
        Me.DTEgreso.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTEgreso.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTEgreso.Location = New System.Drawing.Point(297, 278)
        Me.DTEgreso.Name = "DTEgreso"
        Me.DTEgreso.Size = New System.Drawing.Size(103, 22)
        Me.DTEgreso.TabIndex = 42
        Me.DTEgreso.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(294, 260)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(87, 13)
        Me.Label24.TabIndex = 41
        Me.Label24.Text = "Fecha de egreso"
        Me.Label24.Visible = False
        '
        'DTIngreso
        '
        Me.DTIngreso.CustomFormat = "dd/MM/yyyy"
        Me.DTIngreso.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTIngreso.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTIngreso.Location = New System.Drawing.Point(297, 230)
        Me.DTIngreso.Name = "DTIngreso"
        Me.DTIngreso.Size = New System.Drawing.Size(103, 22)
        Me.DTIngreso.TabIndex = 40
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(294, 212)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(89, 13)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "Fecha de ingreso"
        '
        'chkT2ConHuella
        '
        Me.chkT2ConHuella.Location = New System.Drawing.Point(262, 164)
        Me.chkT2ConHuella.Name = "chkT2ConHuella"
        Me.chkT2ConHuella.Size = New System.Drawing.Size(152, 45)
        Me.chkT2ConHuella.TabIndex = 25
        Me.chkT2ConHuella.Text = "La tarjeta 2 también debe asociarse a la huella"
        Me.chkT2ConHuella.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(367, 378)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(33, 13)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "horas"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(227, 378)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(79, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Jornada laboral"
        '
        'JornadaUD
        '
        Me.JornadaUD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JornadaUD.Location = New System.Drawing.Point(324, 374)
        Me.JornadaUD.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.JornadaUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.JornadaUD.Name = "JornadaUD"
        Me.JornadaUD.Size = New System.Drawing.Size(38, 22)
        Me.JornadaUD.TabIndex = 22
        Me.JornadaUD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.JornadaUD.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(259, 117)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Tarjeta 2 / Identificación 2"
        '
        'inTarjeta2
        '
        Me.inTarjeta2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inTarjeta2.Location = New System.Drawing.Point(262, 134)
        Me.inTarjeta2.Name = "inTarjeta2"
        Me.inTarjeta2.Size = New System.Drawing.Size(138, 22)
        Me.inTarjeta2.TabIndex = 9
        Me.inTarjeta2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(259, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Tarjeta 1 / Identificación 1"
        '
        'inTarjeta1
        '
        Me.inTarjeta1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inTarjeta1.Location = New System.Drawing.Point(262, 85)
        Me.inTarjeta1.Name = "inTarjeta1"
        Me.inTarjeta1.Size = New System.Drawing.Size(138, 22)
        Me.inTarjeta1.TabIndex = 8
        Me.inTarjeta1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(259, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Legajo"
        '
        'inLegajo
        '
        Me.inLegajo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inLegajo.Location = New System.Drawing.Point(262, 37)
        Me.inLegajo.MaxLength = 12
        Me.inLegajo.Name = "inLegajo"
        Me.inLegajo.Size = New System.Drawing.Size(138, 22)
        Me.inLegajo.TabIndex = 7
        '
        'CBDivision7
        '
        Me.CBDivision7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDivision7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDivision7.FormattingEnabled = True
        Me.CBDivision7.Location = New System.Drawing.Point(17, 325)
        Me.CBDivision7.Name = "CBDivision7"
        Me.CBDivision7.Size = New System.Drawing.Size(232, 24)
        Me.CBDivision7.Sorted = True
        Me.CBDivision7.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 308)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Division 7"
        '
        'CBDivision6
        '
        Me.CBDivision6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDivision6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDivision6.FormattingEnabled = True
        Me.CBDivision6.Location = New System.Drawing.Point(17, 277)
        Me.CBDivision6.Name = "CBDivision6"
        Me.CBDivision6.Size = New System.Drawing.Size(232, 24)
        Me.CBDivision6.Sorted = True
        Me.CBDivision6.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 260)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Division 6"
        '
        'CBDivision5
        '
        Me.CBDivision5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDivision5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDivision5.FormattingEnabled = True
        Me.CBDivision5.Location = New System.Drawing.Point(17, 229)
        Me.CBDivision5.Name = "CBDivision5"
        Me.CBDivision5.Size = New System.Drawing.Size(232, 24)
        Me.CBDivision5.Sorted = True
        Me.CBDivision5.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 212)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Division 5"
        '
        'CBDivision4
        '
        Me.CBDivision4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDivision4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDivision4.FormattingEnabled = True
        Me.CBDivision4.Location = New System.Drawing.Point(17, 181)
        Me.CBDivision4.Name = "CBDivision4"
        Me.CBDivision4.Size = New System.Drawing.Size(232, 24)
        Me.CBDivision4.Sorted = True
        Me.CBDivision4.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 164)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Division 4"
        '
        'CBDivision3
        '
        Me.CBDivision3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDivision3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDivision3.FormattingEnabled = True
        Me.CBDivision3.Location = New System.Drawing.Point(17, 133)
        Me.CBDivision3.Name = "CBDivision3"
        Me.CBDivision3.Size = New System.Drawing.Size(232, 24)
        Me.CBDivision3.Sorted = True
        Me.CBDivision3.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Division 3"
        '
        'CBDivision2
        '
        Me.CBDivision2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDivision2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDivision2.FormattingEnabled = True
        Me.CBDivision2.Location = New System.Drawing.Point(17, 85)
        Me.CBDivision2.Name = "CBDivision2"
        Me.CBDivision2.Size = New System.Drawing.Size(232, 24)
        Me.CBDivision2.Sorted = True
        Me.CBDivision2.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Division 2"
        '
        'CBDivision1
        '
        Me.CBDivision1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBDivision1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDivision1.FormattingEnabled = True
        Me.CBDivision1.Location = New System.Drawing.Point(17, 37)
        Me.CBDivision1.Name = "CBDivision1"
        Me.CBDivision1.Size = New System.Drawing.Size(232, 24)
        Me.CBDivision1.Sorted = True
        Me.CBDivision1.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Division 1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lbHorario)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.Label20)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(418, 417)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Horario de trabajo"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lbHorario
        '
        Me.lbHorario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbHorario.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbHorario.Location = New System.Drawing.Point(31, 33)
        Me.lbHorario.Name = "lbHorario"
        Me.lbHorario.Size = New System.Drawing.Size(201, 21)
        Me.lbHorario.TabIndex = 41
        Me.lbHorario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ModificarCH)
        Me.GroupBox1.Controls.Add(Me.EliminarCH)
        Me.GroupBox1.Controls.Add(Me.GridChH)
        Me.GroupBox1.Controls.Add(Me.CBChHorarios)
        Me.GroupBox1.Controls.Add(Me.DTChHDesde)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.AgregarCH)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 320)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Cambios programados de horario"
        '
        'ModificarCH
        '
        Me.ModificarCH.Enabled = False
        Me.ModificarCH.Location = New System.Drawing.Point(158, 291)
        Me.ModificarCH.Name = "ModificarCH"
        Me.ModificarCH.Size = New System.Drawing.Size(70, 23)
        Me.ModificarCH.TabIndex = 51
        Me.ModificarCH.Text = "Modificar"
        Me.ModificarCH.UseVisualStyleBackColor = True
        '
        'EliminarCH
        '
        Me.EliminarCH.Enabled = False
        Me.EliminarCH.Location = New System.Drawing.Point(302, 291)
        Me.EliminarCH.Name = "EliminarCH"
        Me.EliminarCH.Size = New System.Drawing.Size(70, 23)
        Me.EliminarCH.TabIndex = 49
        Me.EliminarCH.Text = "Eliminar"
        Me.EliminarCH.UseVisualStyleBackColor = True
        '
        'GridChH
        '
        Me.GridChH.AllowUserToAddRows = False
        Me.GridChH.AllowUserToDeleteRows = False
        Me.GridChH.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridChH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.GridChH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridChH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Horario, Me.Desde, Me.IdHorario})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridChH.DefaultCellStyle = DataGridViewCellStyle1
        Me.GridChH.Location = New System.Drawing.Point(14, 88)
        Me.GridChH.Name = "GridChH"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GridChH.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.GridChH.RowHeadersVisible = False
        Me.GridChH.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridChH.Size = New System.Drawing.Size(358, 197)
        Me.GridChH.TabIndex = 46
        '
        'Horario
        '
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Horario.DefaultCellStyle = DataGridViewCellStyle3
        Me.Horario.HeaderText = "Horario"
        Me.Horario.Name = "Horario"
        Me.Horario.ReadOnly = True
        Me.Horario.Width = 210
        '
        'Desde
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Desde.DefaultCellStyle = DataGridViewCellStyle5
        Me.Desde.HeaderText = "Desde"
        Me.Desde.Name = "Desde"
        Me.Desde.ReadOnly = True
        Me.Desde.Width = 130
        '
        'IdHorario
        '
        Me.IdHorario.HeaderText = ""
        Me.IdHorario.Name = "IdHorario"
        Me.IdHorario.Visible = False
        '
        'CBChHorarios
        '
        Me.CBChHorarios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBChHorarios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBChHorarios.FormattingEnabled = True
        Me.CBChHorarios.Location = New System.Drawing.Point(14, 38)
        Me.CBChHorarios.Name = "CBChHorarios"
        Me.CBChHorarios.Size = New System.Drawing.Size(200, 24)
        Me.CBChHorarios.Sorted = True
        Me.CBChHorarios.TabIndex = 43
        '
        'DTChHDesde
        '
        Me.DTChHDesde.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.DTChHDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTChHDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTChHDesde.Location = New System.Drawing.Point(236, 38)
        Me.DTChHDesde.Name = "DTChHDesde"
        Me.DTChHDesde.Size = New System.Drawing.Size(136, 22)
        Me.DTChHDesde.TabIndex = 35
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 72)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(111, 13)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "Cambios programados"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(11, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(128, 13)
        Me.Label21.TabIndex = 45
        Me.Label21.Text = "Seleccione nuevo horario"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(233, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 13)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "A partir de"
        '
        'AgregarCH
        '
        Me.AgregarCH.Enabled = False
        Me.AgregarCH.Location = New System.Drawing.Point(14, 291)
        Me.AgregarCH.Name = "AgregarCH"
        Me.AgregarCH.Size = New System.Drawing.Size(70, 23)
        Me.AgregarCH.TabIndex = 50
        Me.AgregarCH.Text = "Agregar"
        Me.AgregarCH.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(28, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 13)
        Me.Label20.TabIndex = 24
        Me.Label20.Text = "Horario en uso"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label16.Location = New System.Drawing.Point(327, 37)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 13)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "Editar horarios"
        '
        'btReactivar
        '
        Me.btReactivar.Location = New System.Drawing.Point(182, 413)
        Me.btReactivar.Name = "btReactivar"
        Me.btReactivar.Size = New System.Drawing.Size(77, 26)
        Me.btReactivar.TabIndex = 23
        Me.btReactivar.Text = "Reactivar"
        Me.btReactivar.UseVisualStyleBackColor = True
        Me.btReactivar.Visible = False
        '
        'btBajados
        '
        Me.btBajados.Location = New System.Drawing.Point(12, 413)
        Me.btBajados.Name = "btBajados"
        Me.btBajados.Size = New System.Drawing.Size(247, 26)
        Me.btBajados.TabIndex = 22
        Me.btBajados.Text = "Ver personas dadas de baja"
        Me.btBajados.UseVisualStyleBackColor = True
        '
        'PerList
        '
        Me.PerList.BackColor = System.Drawing.SystemColors.Window
        Me.PerList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PerList.FormattingEnabled = True
        Me.PerList.ItemHeight = 16
        Me.PerList.Location = New System.Drawing.Point(13, 68)
        Me.PerList.Name = "PerList"
        Me.PerList.Size = New System.Drawing.Size(247, 340)
        Me.PerList.Sorted = True
        Me.PerList.TabIndex = 0
        '
        'CBFiltros
        '
        Me.CBFiltros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBFiltros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBFiltros.FormattingEnabled = True
        Me.CBFiltros.Location = New System.Drawing.Point(447, 5)
        Me.CBFiltros.Name = "CBFiltros"
        Me.CBFiltros.Size = New System.Drawing.Size(196, 24)
        Me.CBFiltros.Sorted = True
        Me.CBFiltros.TabIndex = 21
        '
        'FiltrarPersonas
        '
        Me.FiltrarPersonas.Location = New System.Drawing.Point(646, 5)
        Me.FiltrarPersonas.Name = "FiltrarPersonas"
        Me.FiltrarPersonas.Size = New System.Drawing.Size(42, 25)
        Me.FiltrarPersonas.TabIndex = 22
        Me.FiltrarPersonas.Text = "Filtrar"
        Me.ToolTip1.SetToolTip(Me.FiltrarPersonas, "Filtrar personas")
        Me.FiltrarPersonas.UseVisualStyleBackColor = True
        '
        'lbQtyPer
        '
        Me.lbQtyPer.AutoSize = True
        Me.lbQtyPer.Location = New System.Drawing.Point(12, 49)
        Me.lbQtyPer.Name = "lbQtyPer"
        Me.lbQtyPer.Size = New System.Drawing.Size(122, 13)
        Me.lbQtyPer.TabIndex = 24
        Me.lbQtyPer.Text = "Personas seleccionadas"
        '
        'picTama
        '
        Me.picTama.Location = New System.Drawing.Point(712, 32)
        Me.picTama.Name = "picTama"
        Me.picTama.Size = New System.Drawing.Size(53, 48)
        Me.picTama.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picTama.TabIndex = 35
        Me.picTama.TabStop = False
        Me.picTama.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 449)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(122, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Buscar por esta persona"
        '
        'BusText
        '
        Me.BusText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BusText.Location = New System.Drawing.Point(12, 466)
        Me.BusText.Name = "BusText"
        Me.BusText.Size = New System.Drawing.Size(205, 22)
        Me.BusText.TabIndex = 36
        '
        'OFDialog1
        '
        Me.OFDialog1.FileName = "OpenFileDialog1"
        '
        'BuscarPer
        '
        Me.BuscarPer.Enabled = False
        Me.BuscarPer.Image = CType(resources.GetObject("BuscarPer.Image"), System.Drawing.Image)
        Me.BuscarPer.Location = New System.Drawing.Point(226, 465)
        Me.BuscarPer.Name = "BuscarPer"
        Me.BuscarPer.Size = New System.Drawing.Size(40, 24)
        Me.BuscarPer.TabIndex = 38
        Me.BuscarPer.Text = "Buscar"
        Me.BuscarPer.UseVisualStyleBackColor = True
        '
        'TimerSave
        '
        Me.TimerSave.Interval = 1000
        '
        'lbIdPersona
        '
        Me.lbIdPersona.AutoSize = True
        Me.lbIdPersona.Location = New System.Drawing.Point(227, 49)
        Me.lbIdPersona.Name = "lbIdPersona"
        Me.lbIdPersona.Size = New System.Drawing.Size(0, 13)
        Me.lbIdPersona.TabIndex = 41
        Me.lbIdPersona.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbIdPersona.Visible = False
        '
        'lbSelFiltro
        '
        Me.lbSelFiltro.AutoSize = True
        Me.lbSelFiltro.Location = New System.Drawing.Point(361, 10)
        Me.lbSelFiltro.Name = "lbSelFiltro"
        Me.lbSelFiltro.Size = New System.Drawing.Size(82, 13)
        Me.lbSelFiltro.TabIndex = 88
        Me.lbSelFiltro.Text = "Seleccione filtro"
        '
        'menuAgregar
        '
        Me.menuAgregar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuAgregar.Image = CType(resources.GetObject("menuAgregar.Image"), System.Drawing.Image)
        Me.menuAgregar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuAgregar.Name = "menuAgregar"
        Me.menuAgregar.Size = New System.Drawing.Size(28, 28)
        Me.menuAgregar.Text = "Agregar"
        '
        'menuEliminar
        '
        Me.menuEliminar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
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
        Me.menuEditar.Visible = False
        '
        'menuAceptar
        '
        Me.menuAceptar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuAceptar.Image = CType(resources.GetObject("menuAceptar.Image"), System.Drawing.Image)
        Me.menuAceptar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuAceptar.Name = "menuAceptar"
        Me.menuAceptar.Size = New System.Drawing.Size(28, 28)
        Me.menuAceptar.Text = "Aceptar"
        Me.menuAceptar.Visible = False
        '
        'menuCancelar
        '
        Me.menuCancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuCancelar.Image = CType(resources.GetObject("menuCancelar.Image"), System.Drawing.Image)
        Me.menuCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuCancelar.Name = "menuCancelar"
        Me.menuCancelar.Size = New System.Drawing.Size(28, 28)
        Me.menuCancelar.Text = "Cancelar"
        Me.menuCancelar.Visible = False
        '
        'menuRefrescar
        '
        Me.menuRefrescar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuRefrescar.Image = CType(resources.GetObject("menuRefrescar.Image"), System.Drawing.Image)
        Me.menuRefrescar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuRefrescar.Name = "menuRefrescar"
        Me.menuRefrescar.Size = New System.Drawing.Size(28, 28)
        Me.menuRefrescar.Text = "Refrescar"
        Me.menuRefrescar.Visible = False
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
        'menuImportar
        '
        Me.menuImportar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuImportar.Image = CType(resources.GetObject("menuImportar.Image"), System.Drawing.Image)
        Me.menuImportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuImportar.Name = "menuImportar"
        Me.menuImportar.Size = New System.Drawing.Size(28, 28)
        Me.menuImportar.Text = "Importar"
        Me.menuImportar.ToolTipText = "Importar"
        '
        'menuExportar
        '
        Me.menuExportar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuExportar.Image = CType(resources.GetObject("menuExportar.Image"), System.Drawing.Image)
        Me.menuExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuExportar.Name = "menuExportar"
        Me.menuExportar.Size = New System.Drawing.Size(28, 28)
        Me.menuExportar.Text = "Exportar"
        Me.menuExportar.ToolTipText = "Exportar"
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
        'UpMenu
        '
        Me.UpMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAgregar, Me.menuEliminar, Me.menuEditar, Me.menuAceptar, Me.menuCancelar, Me.menuRefrescar, Me.menuSalvar, Me.ToolStripSeparator1, Me.menuImportar, Me.menuExportar, Me.menuSalir})
        Me.UpMenu.Location = New System.Drawing.Point(0, 0)
        Me.UpMenu.Name = "UpMenu"
        Me.UpMenu.Size = New System.Drawing.Size(704, 31)
        Me.UpMenu.TabIndex = 87
        '
        'Personas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.FiltrarPersonas)
        Me.Controls.Add(Me.lbSelFiltro)
        Me.Controls.Add(Me.lbIdPersona)
        Me.Controls.Add(Me.BuscarPer)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.BusText)
        Me.Controls.Add(Me.picTama)
        Me.Controls.Add(Me.btReactivar)
        Me.Controls.Add(Me.lbQtyPer)
        Me.Controls.Add(Me.CBFiltros)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btBajados)
        Me.Controls.Add(Me.UpMenu)
        Me.Controls.Add(Me.PerList)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "Personas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Personas"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.picFoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.JornadaUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.GridChH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTama, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
