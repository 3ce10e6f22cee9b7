<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Propiedades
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

        Me.TabControlPropiedades = New System.Windows.Forms.TabControl()
        Me.TabPageSistemas = New System.Windows.Forms.TabPage()
        Me.TabPagePersonas = New System.Windows.Forms.TabPage()
        Me.TabPageEspeciales = New System.Windows.Forms.TabPage()
        Me.TabPageHerramientas = New System.Windows.Forms.TabPage()
        Me.TabPageUsoTecnico = New System.Windows.Forms.TabPage()
        Me.TabPageBackups = New System.Windows.Forms.TabPage()
        Me.TabPageModulos = New System.Windows.Forms.TabPage()
        Me.TabPageService = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.optConPersonas = New System.Windows.Forms.RadioButton()
        Me.optSoloTarjetas = New System.Windows.Forms.RadioButton()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GB14 = New System.Windows.Forms.GroupBox()
        Me.optGenFichComuni = New System.Windows.Forms.RadioButton()
        Me.optGenFichManual = New System.Windows.Forms.RadioButton()
        Me.chkGenFichPriUlt = New System.Windows.Forms.CheckBox()
        Me.chkMultipleFS = New System.Windows.Forms.CheckBox()
        Me.chkTipoLogin = New System.Windows.Forms.CheckBox()
        Me.chkOtrasMarcas = New System.Windows.Forms.CheckBox()
        Me.chkNoBorrarFichadas = New System.Windows.Forms.CheckBox()
        Me.chkEliminarRepetidas = New System.Windows.Forms.CheckBox()
        Me.chkPermitirBajadas = New System.Windows.Forms.CheckBox()
        Me.chkBajarAlInicio = New System.Windows.Forms.CheckBox()
        Me.chkActualizarHora = New System.Windows.Forms.CheckBox()
        Me.ChkCumpleaños = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.inNumSuc = New System.Windows.Forms.NumericUpDown()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.UDLenTar = New System.Windows.Forms.NumericUpDown()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPagePersoOtros = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.InDivi1 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.InDivi2 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.InDivi3 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.InDivi4 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.InDivi5 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.InDivi6 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.InDivi7 = New System.Windows.Forms.TextBox()
        Me.lbExplain = New System.Windows.Forms.Label()
        Me.chkObliApe = New System.Windows.Forms.CheckBox()
        Me.chkObliNom = New System.Windows.Forms.CheckBox()
        Me.chkObliLega = New System.Windows.Forms.CheckBox()
        Me.chkObliDocu = New System.Windows.Forms.CheckBox()
        Me.chkObliTarje = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.optApNoCSE = New System.Windows.Forms.RadioButton()
        Me.optApNoMaMi = New System.Windows.Forms.RadioButton()
        Me.optApNOMaMa = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CBIdHuella = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.CBQCampo = New System.Windows.Forms.ComboBox()
        Me.CBQPongo = New System.Windows.Forms.ComboBox()
        Me.Relacionar = New System.Windows.Forms.Button()
        Me.AddTipoDoc = New System.Windows.Forms.Button()
        Me.Separar_Ape_Nom = New System.Windows.Forms.Button()
        Me.chkComedor = New System.Windows.Forms.CheckBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.DTDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.DTHasta = New System.Windows.Forms.DateTimePicker()
        Me.btIdentificar = New System.Windows.Forms.Button()
        Me.btRecuperar = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.IdSeVa = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.IdQueda = New System.Windows.Forms.TextBox()
        Me.UnificarIdsPer = New System.Windows.Forms.Button()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.DTEliminar = New System.Windows.Forms.DateTimePicker()
        Me.DeleteAntiguos = New System.Windows.Forms.Button()
        Me.DelRegBajados = New System.Windows.Forms.Button()
        Me.btConvertFichXSuc = New System.Windows.Forms.Button()
        Me.TabControlUsoTecnico = New System.Windows.Forms.TabControl()
        Me.TabOtros = New System.Windows.Forms.TabPage()
        Me.TabPageExtraerDesdeMC = New System.Windows.Forms.TabPage()
        Me.TabPageMW7aMW8 = New System.Windows.Forms.TabPage()
        Me.TabPageManejarACUs = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.CBQueFile = New System.Windows.Forms.ComboBox()
        Me.LeerZENBETECWinINI = New System.Windows.Forms.Button()
        Me.SalvarZENBETECWinINI = New System.Windows.Forms.Button()
        Me.IniText = New System.Windows.Forms.TextBox()
        Me.VerMC = New System.Windows.Forms.GroupBox()
        Me.DTMonitor = New System.Windows.Forms.DateTimePicker()
        Me.LeerMC = New System.Windows.Forms.Button()
        Me.chkMonitHue = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GenerarTCV = New System.Windows.Forms.Button()
        Me.inDUMPFile = New System.Windows.Forms.TextBox()
        Me.BuscarDUMP = New System.Windows.Forms.Button()
        Me.GBTiposF = New System.Windows.Forms.GroupBox()
        Me.chkTipoF0 = New System.Windows.Forms.CheckBox()
        Me.chkTipoF1 = New System.Windows.Forms.CheckBox()
        Me.chkTipoF9 = New System.Windows.Forms.CheckBox()
        Me.chkParaSCAZenbetec = New System.Windows.Forms.CheckBox()
        Me.VerDMPFich = New System.Windows.Forms.Button()
        Me.VerDMPHab = New System.Windows.Forms.Button()
        Me.VerDMPEvn = New System.Windows.Forms.Button()
        Me.VerDMPMen = New System.Windows.Forms.Button()
        Me.VerDMPHor = New System.Windows.Forms.Button()
        Me.VerDMPFer = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GBEFFL = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.DTDesdeMN = New System.Windows.Forms.DateTimePicker()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.DTHastaMN = New System.Windows.Forms.DateTimePicker()
        Me.EFMTodas = New System.Windows.Forms.RadioButton()
        Me.EFMEquipo = New System.Windows.Forms.RadioButton()
        Me.CBEquipo = New System.Windows.Forms.ComboBox()
        Me.EFMTarje = New System.Windows.Forms.RadioButton()
        Me.CBPerso = New System.Windows.Forms.ComboBox()
        Me.DatoPerso = New System.Windows.Forms.TextBox()
        Me.chkVerProcesoMC = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.btGetFromMC = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DTDesdeEA = New System.Windows.Forms.DateTimePicker()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DTHastaEA = New System.Windows.Forms.DateTimePicker()
        Me.btExtrToACU = New System.Windows.Forms.Button()
        Me.CVEmples = New System.Windows.Forms.Button()
        Me.CVEquipos = New System.Windows.Forms.Button()
        Me.ConvertirACUs = New System.Windows.Forms.Button()
        Me.ConvertirHUL = New System.Windows.Forms.Button()
        Me.ConvertirHAB = New System.Windows.Forms.Button()
        Me.ConvertirEVN = New System.Windows.Forms.Button()
        Me.lbExplica = New System.Windows.Forms.Label()
        Me.GBRegInv = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DTDesdeAA = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.DTHastaAA = New System.Windows.Forms.DateTimePicker()
        Me.chkVerProcesoMN = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.btAgregarAccesoEnACUs = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.DTDesdeRD = New System.Windows.Forms.DateTimePicker()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DTHastaRD = New System.Windows.Forms.DateTimePicker()
        Me.btReconocer = New System.Windows.Forms.Button()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.DTRemDup = New System.Windows.Forms.DateTimePicker()
        Me.brBorraRepe = New System.Windows.Forms.Button()
        Me.ListF1 = New System.Windows.Forms.ListBox()
        Me.ListF2 = New System.Windows.Forms.ListBox()
        Me.ArchivoList = New System.Windows.Forms.ListBox()
        Me.GridR = New System.Windows.Forms.DataGridView()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Archivo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btResguardar = New System.Windows.Forms.Button()
        Me.btRecBackup = New System.Windows.Forms.Button()
        Me.btDelBackup = New System.Windows.Forms.Button()
        Me.chkModuloPresentismo = New System.Windows.Forms.CheckBox()
        Me.chkModuloVisitas = New System.Windows.Forms.CheckBox()
        Me.chkModuloComedor = New System.Windows.Forms.CheckBox()
        Me.chkModuloEmails = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkModuloHorarios = New System.Windows.Forms.CheckBox()
        Me.lbSolService = New System.Windows.Forms.Label()
        Me.LinkManualCyvaNex = New System.Windows.Forms.LinkLabel()
        Me.LinkPedidoTecnico = New System.Windows.Forms.LinkLabel()
        CType(Me.inNumSuc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDLenTar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPropiedades.SuspendLayout()
        Me.TabPageSistemas.SuspendLayout()
        Me.TabPagePersonas.SuspendLayout()
        Me.TabPageEspeciales.SuspendLayout()
        Me.TabPageHerramientas.SuspendLayout()
        Me.TabPageUsoTecnico.SuspendLayout()
        Me.TabPageBackups.SuspendLayout()
        Me.TabPageModulos.SuspendLayout()
        Me.TabPageService.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GB14.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPagePersoOtros.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlUsoTecnico.SuspendLayout()
        Me.TabOtros.SuspendLayout()
        Me.TabPageExtraerDesdeMC.SuspendLayout()
        Me.TabPageMW7aMW8.SuspendLayout()
        Me.TabPageManejarACUs.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.VerMC.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GBTiposF.SuspendLayout()
        Me.GBEFFL.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GBRegInv.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlPropiedades
        '
        Me.TabControlPropiedades.Controls.Add(Me.TabPageSistemas)
        Me.TabControlPropiedades.Controls.Add(Me.TabPagePersonas)
        Me.TabControlPropiedades.Controls.Add(Me.TabPageEspeciales)
        Me.TabControlPropiedades.Controls.Add(Me.TabPageHerramientas)
        Me.TabControlPropiedades.Controls.Add(Me.TabPageUsoTecnico)
        Me.TabControlPropiedades.Controls.Add(Me.TabPageBackups)
        Me.TabControlPropiedades.Controls.Add(Me.TabPageModulos)
        Me.TabControlPropiedades.Controls.Add(Me.TabPageService)
        Me.TabControlPropiedades.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPropiedades.Name = "TabControlPropiedades"
        Me.TabControlPropiedades.Size = New System.Drawing.Size(704, 500)
        Me.TabControlPropiedades.TabIndex = 0
        '
        'TabPageSistemas
        '
        Me.TabPageSistemas.Controls.Add(Me.UDLenTar)
        Me.TabPageSistemas.Controls.Add(Me.Label37)
        Me.TabPageSistemas.Controls.Add(Me.inNumSuc)
        Me.TabPageSistemas.Controls.Add(Me.Label36)
        Me.TabPageSistemas.Controls.Add(Me.ChkCumpleaños)
        Me.TabPageSistemas.Controls.Add(Me.chkActualizarHora)
        Me.TabPageSistemas.Controls.Add(Me.chkBajarAlInicio)
        Me.TabPageSistemas.Controls.Add(Me.chkPermitirBajadas)
        Me.TabPageSistemas.Controls.Add(Me.chkEliminarRepetidas)
        Me.TabPageSistemas.Controls.Add(Me.chkNoBorrarFichadas)
        Me.TabPageSistemas.Controls.Add(Me.chkOtrasMarcas)
        Me.TabPageSistemas.Controls.Add(Me.chkTipoLogin)
        Me.TabPageSistemas.Controls.Add(Me.chkMultipleFS)
        Me.TabPageSistemas.Controls.Add(Me.GB14)
        Me.TabPageSistemas.Controls.Add(Me.GroupBox12)
        Me.TabPageSistemas.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSistemas.Name = "TabPageSistemas"
        Me.TabPageSistemas.Size = New System.Drawing.Size(696, 474)
        Me.TabPageSistemas.TabIndex = 1
        Me.TabPageSistemas.Text = "Sistemas"
        Me.TabPageSistemas.UseVisualStyleBackColor = True
        '
        'TabPagePersonas
        '
        Me.TabPagePersonas.Controls.Add(Me.TabControl1)
        Me.TabPagePersonas.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePersonas.Name = "TabPagePersonas"
        Me.TabPagePersonas.Size = New System.Drawing.Size(696, 474)
        Me.TabPagePersonas.TabIndex = 2
        Me.TabPagePersonas.Text = "Personas"
        Me.TabPagePersonas.UseVisualStyleBackColor = True
        '
        'TabPageEspeciales
        '
        Me.TabPageEspeciales.Controls.Add(Me.chkComedor)
        Me.TabPageEspeciales.Location = New System.Drawing.Point(4, 22)
        Me.TabPageEspeciales.Name = "TabPageEspeciales"
        Me.TabPageEspeciales.Size = New System.Drawing.Size(696, 474)
        Me.TabPageEspeciales.TabIndex = 3
        Me.TabPageEspeciales.Text = "Especiales"
        Me.TabPageEspeciales.UseVisualStyleBackColor = True
        '
        'TabPageHerramientas
        '
        Me.TabPageHerramientas.Controls.Add(Me.btConvertFichXSuc)
        Me.TabPageHerramientas.Controls.Add(Me.DelRegBajados)
        Me.TabPageHerramientas.Controls.Add(Me.DeleteAntiguos)
        Me.TabPageHerramientas.Controls.Add(Me.DTEliminar)
        Me.TabPageHerramientas.Controls.Add(Me.Label50)
        Me.TabPageHerramientas.Controls.Add(Me.UnificarIdsPer)
        Me.TabPageHerramientas.Controls.Add(Me.IdQueda)
        Me.TabPageHerramientas.Controls.Add(Me.Label49)
        Me.TabPageHerramientas.Controls.Add(Me.IdSeVa)
        Me.TabPageHerramientas.Controls.Add(Me.Label48)
        Me.TabPageHerramientas.Controls.Add(Me.btRecuperar)
        Me.TabPageHerramientas.Controls.Add(Me.btIdentificar)
        Me.TabPageHerramientas.Controls.Add(Me.DTHasta)
        Me.TabPageHerramientas.Controls.Add(Me.Label47)
        Me.TabPageHerramientas.Controls.Add(Me.DTDesde)
        Me.TabPageHerramientas.Controls.Add(Me.Label46)
        Me.TabPageHerramientas.Location = New System.Drawing.Point(4, 22)
        Me.TabPageHerramientas.Name = "TabPageHerramientas"
        Me.TabPageHerramientas.Size = New System.Drawing.Size(696, 474)
        Me.TabPageHerramientas.TabIndex = 4
        Me.TabPageHerramientas.Text = "Herramientas"
        Me.TabPageHerramientas.UseVisualStyleBackColor = True
        '
        'TabPageUsoTecnico
        '
        Me.TabPageUsoTecnico.Controls.Add(Me.TabControlUsoTecnico)
        Me.TabPageUsoTecnico.Location = New System.Drawing.Point(4, 22)
        Me.TabPageUsoTecnico.Name = "TabPageUsoTecnico"
        Me.TabPageUsoTecnico.Size = New System.Drawing.Size(696, 474)
        Me.TabPageUsoTecnico.TabIndex = 5
        Me.TabPageUsoTecnico.Text = "Uso técnico"
        Me.TabPageUsoTecnico.UseVisualStyleBackColor = True
        '
        'TabPageBackups
        '
        Me.TabPageBackups.Controls.Add(Me.btDelBackup)
        Me.TabPageBackups.Controls.Add(Me.btRecBackup)
        Me.TabPageBackups.Controls.Add(Me.btResguardar)
        Me.TabPageBackups.Controls.Add(Me.GridR)
        Me.TabPageBackups.Controls.Add(Me.ArchivoList)
        Me.TabPageBackups.Location = New System.Drawing.Point(4, 22)
        Me.TabPageBackups.Name = "TabPageBackups"
        Me.TabPageBackups.Size = New System.Drawing.Size(696, 474)
        Me.TabPageBackups.TabIndex = 6
        Me.TabPageBackups.Text = "Backups"
        Me.TabPageBackups.UseVisualStyleBackColor = True
        '
        'TabPageModulos
        '
        Me.TabPageModulos.Controls.Add(Me.GroupBox6)
        Me.TabPageModulos.Controls.Add(Me.chkModuloEmails)
        Me.TabPageModulos.Controls.Add(Me.chkModuloComedor)
        Me.TabPageModulos.Controls.Add(Me.chkModuloVisitas)
        Me.TabPageModulos.Controls.Add(Me.chkModuloPresentismo)
        Me.TabPageModulos.Location = New System.Drawing.Point(4, 22)
        Me.TabPageModulos.Name = "TabPageModulos"
        Me.TabPageModulos.Size = New System.Drawing.Size(696, 474)
        Me.TabPageModulos.TabIndex = 7
        Me.TabPageModulos.Text = "Módulos"
        Me.TabPageModulos.UseVisualStyleBackColor = True
        '
        'TabPageService
        '
        Me.TabPageService.Controls.Add(Me.LinkPedidoTecnico)
        Me.TabPageService.Controls.Add(Me.LinkManualCyvaNex)
        Me.TabPageService.Controls.Add(Me.lbSolService)
        Me.TabPageService.Location = New System.Drawing.Point(4, 22)
        Me.TabPageService.Name = "TabPageService"
        Me.TabPageService.Size = New System.Drawing.Size(696, 474)
        Me.TabPageService.TabIndex = 8
        Me.TabPageService.Text = "Servicio"
        Me.TabPageService.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label29)
        Me.GroupBox12.Controls.Add(Me.optSoloTarjetas)
        Me.GroupBox12.Controls.Add(Me.optConPersonas)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(330, 250)
        Me.GroupBox12.TabIndex = 9
        Me.GroupBox12.Text = "Trabajar con"
        '
        'optConPersonas
        '
        Me.optConPersonas.Location = New System.Drawing.Point(12, 20)
        Me.optConPersonas.Name = "optConPersonas"
        Me.optConPersonas.TabIndex = 10
        Me.optConPersonas.Text = "Personas"
        Me.optConPersonas.AutoSize = True
        '
        'optSoloTarjetas
        '
        Me.optSoloTarjetas.Location = New System.Drawing.Point(150, 20)
        Me.optSoloTarjetas.Name = "optSoloTarjetas"
        Me.optSoloTarjetas.TabIndex = 11
        Me.optSoloTarjetas.Text = "Solo tarjetas"
        Me.optSoloTarjetas.AutoSize = True
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(12, 44)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(310, 200)
        Me.Label29.TabIndex = 12
        '
        'GB14
        '
        Me.GB14.Controls.Add(Me.chkGenFichPriUlt)
        Me.GB14.Controls.Add(Me.optGenFichManual)
        Me.GB14.Controls.Add(Me.optGenFichComuni)
        Me.GB14.Location = New System.Drawing.Point(8, 264)
        Me.GB14.Name = "GB14"
        Me.GB14.Size = New System.Drawing.Size(330, 100)
        Me.GB14.TabIndex = 13
        Me.GB14.Text = "Archivo de salida de registros"
        '
        'optGenFichComuni
        '
        Me.optGenFichComuni.Location = New System.Drawing.Point(12, 20)
        Me.optGenFichComuni.Name = "optGenFichComuni"
        Me.optGenFichComuni.TabIndex = 14
        Me.optGenFichComuni.Text = "Generar al comunicar"
        Me.optGenFichComuni.AutoSize = True
        '
        'optGenFichManual
        '
        Me.optGenFichManual.Location = New System.Drawing.Point(12, 44)
        Me.optGenFichManual.Name = "optGenFichManual"
        Me.optGenFichManual.TabIndex = 15
        Me.optGenFichManual.Text = "Generar manualmente"
        Me.optGenFichManual.AutoSize = True
        '
        'chkGenFichPriUlt
        '
        Me.chkGenFichPriUlt.Location = New System.Drawing.Point(12, 68)
        Me.chkGenFichPriUlt.Name = "chkGenFichPriUlt"
        Me.chkGenFichPriUlt.TabIndex = 16
        Me.chkGenFichPriUlt.Text = "Solo primera y última"
        Me.chkGenFichPriUlt.AutoSize = True
        '
        'chkMultipleFS
        '
        Me.chkMultipleFS.Location = New System.Drawing.Point(20, 372)
        Me.chkMultipleFS.Name = "chkMultipleFS"
        Me.chkMultipleFS.TabIndex = 17
        Me.chkMultipleFS.Text = "Varios archivos de salida"
        Me.chkMultipleFS.AutoSize = True
        '
        'chkTipoLogin
        '
        Me.chkTipoLogin.Location = New System.Drawing.Point(356, 12)
        Me.chkTipoLogin.Name = "chkTipoLogin"
        Me.chkTipoLogin.TabIndex = 18
        Me.chkTipoLogin.Text = "Ingresar con el usuario de Windows"
        Me.chkTipoLogin.AutoSize = True
        '
        'chkOtrasMarcas
        '
        Me.chkOtrasMarcas.Location = New System.Drawing.Point(356, 38)
        Me.chkOtrasMarcas.Name = "chkOtrasMarcas"
        Me.chkOtrasMarcas.TabIndex = 19
        Me.chkOtrasMarcas.Text = "Equipos de otras marcas"
        Me.chkOtrasMarcas.AutoSize = True
        '
        'chkNoBorrarFichadas
        '
        Me.chkNoBorrarFichadas.Location = New System.Drawing.Point(356, 64)
        Me.chkNoBorrarFichadas.Name = "chkNoBorrarFichadas"
        Me.chkNoBorrarFichadas.TabIndex = 20
        Me.chkNoBorrarFichadas.Text = "No borrar los registros de los equipos"
        Me.chkNoBorrarFichadas.AutoSize = True
        '
        'chkEliminarRepetidas
        '
        Me.chkEliminarRepetidas.Location = New System.Drawing.Point(356, 90)
        Me.chkEliminarRepetidas.Name = "chkEliminarRepetidas"
        Me.chkEliminarRepetidas.TabIndex = 21
        Me.chkEliminarRepetidas.Text = "Eliminar registros repetidos"
        Me.chkEliminarRepetidas.AutoSize = True
        '
        'chkPermitirBajadas
        '
        Me.chkPermitirBajadas.Location = New System.Drawing.Point(356, 116)
        Me.chkPermitirBajadas.Name = "chkPermitirBajadas"
        Me.chkPermitirBajadas.TabIndex = 22
        Me.chkPermitirBajadas.Text = "Permitir bajar registros a cualquier usuario"
        Me.chkPermitirBajadas.AutoSize = True
        '
        'chkBajarAlInicio
        '
        Me.chkBajarAlInicio.Location = New System.Drawing.Point(356, 142)
        Me.chkBajarAlInicio.Name = "chkBajarAlInicio"
        Me.chkBajarAlInicio.TabIndex = 23
        Me.chkBajarAlInicio.Text = "Bajar registros al iniciar"
        Me.chkBajarAlInicio.AutoSize = True
        '
        'chkActualizarHora
        '
        Me.chkActualizarHora.Location = New System.Drawing.Point(356, 168)
        Me.chkActualizarHora.Name = "chkActualizarHora"
        Me.chkActualizarHora.TabIndex = 24
        Me.chkActualizarHora.Text = "Poner siempre en hora los equipos"
        Me.chkActualizarHora.AutoSize = True
        '
        'ChkCumpleaños
        '
        Me.ChkCumpleaños.Location = New System.Drawing.Point(356, 194)
        Me.ChkCumpleaños.Name = "ChkCumpleaños"
        Me.ChkCumpleaños.TabIndex = 25
        Me.ChkCumpleaños.Text = "Avisar cumpleaños"
        Me.ChkCumpleaños.AutoSize = True
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(356, 223)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(150, 13)
        Me.Label36.TabIndex = 26
        Me.Label36.Text = "Número de sucursal"
        '
        'inNumSuc
        '
        Me.inNumSuc.Location = New System.Drawing.Point(510, 220)
        Me.inNumSuc.Name = "inNumSuc"
        Me.inNumSuc.Size = New System.Drawing.Size(60, 20)
        Me.inNumSuc.TabIndex = 27
        Me.inNumSuc.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(356, 251)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(150, 13)
        Me.Label37.TabIndex = 28
        Me.Label37.Text = "Largo de la tarjeta"
        '
        'UDLenTar
        '
        Me.UDLenTar.Location = New System.Drawing.Point(510, 248)
        Me.UDLenTar.Name = "UDLenTar"
        Me.UDLenTar.Size = New System.Drawing.Size(60, 20)
        Me.UDLenTar.TabIndex = 29
        Me.UDLenTar.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UDLenTar.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPagePersoOtros)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(686, 464)
        Me.TabControl1.TabIndex = 30
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lbExplain)
        Me.TabPage1.Controls.Add(Me.InDivi7)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.InDivi6)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.InDivi5)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.InDivi4)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.InDivi3)
        Me.TabPage1.Controls.Add(Me.Label40)
        Me.TabPage1.Controls.Add(Me.InDivi2)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.InDivi1)
        Me.TabPage1.Controls.Add(Me.Label38)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(678, 438)
        Me.TabPage1.TabIndex = 31
        Me.TabPage1.Text = "Divisiones"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.chkObliTarje)
        Me.TabPage2.Controls.Add(Me.chkObliDocu)
        Me.TabPage2.Controls.Add(Me.chkObliLega)
        Me.TabPage2.Controls.Add(Me.chkObliNom)
        Me.TabPage2.Controls.Add(Me.chkObliApe)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(678, 438)
        Me.TabPage2.TabIndex = 32
        Me.TabPage2.Text = "Datos obligatorios"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPagePersoOtros
        '
        Me.TabPagePersoOtros.Controls.Add(Me.Separar_Ape_Nom)
        Me.TabPagePersoOtros.Controls.Add(Me.AddTipoDoc)
        Me.TabPagePersoOtros.Controls.Add(Me.Relacionar)
        Me.TabPagePersoOtros.Controls.Add(Me.CBQPongo)
        Me.TabPagePersoOtros.Controls.Add(Me.CBQCampo)
        Me.TabPagePersoOtros.Controls.Add(Me.Label45)
        Me.TabPagePersoOtros.Controls.Add(Me.GroupBox1)
        Me.TabPagePersoOtros.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePersoOtros.Name = "TabPagePersoOtros"
        Me.TabPagePersoOtros.Size = New System.Drawing.Size(678, 438)
        Me.TabPagePersoOtros.TabIndex = 33
        Me.TabPagePersoOtros.Text = "Otros"
        Me.TabPagePersoOtros.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(12, 15)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(90, 13)
        Me.Label38.TabIndex = 34
        Me.Label38.Text = "División 1"
        '
        'InDivi1
        '
        Me.InDivi1.Location = New System.Drawing.Point(110, 12)
        Me.InDivi1.Name = "InDivi1"
        Me.InDivi1.Size = New System.Drawing.Size(200, 20)
        Me.InDivi1.TabIndex = 35
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(12, 43)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(90, 13)
        Me.Label39.TabIndex = 36
        Me.Label39.Text = "División 2"
        '
        'InDivi2
        '
        Me.InDivi2.Location = New System.Drawing.Point(110, 40)
        Me.InDivi2.Name = "InDivi2"
        Me.InDivi2.Size = New System.Drawing.Size(200, 20)
        Me.InDivi2.TabIndex = 37
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(12, 71)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(90, 13)
        Me.Label40.TabIndex = 38
        Me.Label40.Text = "División 3"
        '
        'InDivi3
        '
        Me.InDivi3.Location = New System.Drawing.Point(110, 68)
        Me.InDivi3.Name = "InDivi3"
        Me.InDivi3.Size = New System.Drawing.Size(200, 20)
        Me.InDivi3.TabIndex = 39
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(12, 99)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(90, 13)
        Me.Label41.TabIndex = 40
        Me.Label41.Text = "División 4"
        '
        'InDivi4
        '
        Me.InDivi4.Location = New System.Drawing.Point(110, 96)
        Me.InDivi4.Name = "InDivi4"
        Me.InDivi4.Size = New System.Drawing.Size(200, 20)
        Me.InDivi4.TabIndex = 41
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(12, 127)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(90, 13)
        Me.Label42.TabIndex = 42
        Me.Label42.Text = "División 5"
        '
        'InDivi5
        '
        Me.InDivi5.Location = New System.Drawing.Point(110, 124)
        Me.InDivi5.Name = "InDivi5"
        Me.InDivi5.Size = New System.Drawing.Size(200, 20)
        Me.InDivi5.TabIndex = 43
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(12, 155)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(90, 13)
        Me.Label43.TabIndex = 44
        Me.Label43.Text = "División 6"
        '
        'InDivi6
        '
        Me.InDivi6.Location = New System.Drawing.Point(110, 152)
        Me.InDivi6.Name = "InDivi6"
        Me.InDivi6.Size = New System.Drawing.Size(200, 20)
        Me.InDivi6.TabIndex = 45
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(12, 183)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(90, 13)
        Me.Label44.TabIndex = 46
        Me.Label44.Text = "División 7"
        '
        'InDivi7
        '
        Me.InDivi7.Location = New System.Drawing.Point(110, 180)
        Me.InDivi7.Name = "InDivi7"
        Me.InDivi7.Size = New System.Drawing.Size(200, 20)
        Me.InDivi7.TabIndex = 47
        '
        'lbExplain
        '
        Me.lbExplain.Location = New System.Drawing.Point(330, 12)
        Me.lbExplain.Name = "lbExplain"
        Me.lbExplain.Size = New System.Drawing.Size(330, 200)
        Me.lbExplain.TabIndex = 48
        '
        'chkObliApe
        '
        Me.chkObliApe.Location = New System.Drawing.Point(12, 12)
        Me.chkObliApe.Name = "chkObliApe"
        Me.chkObliApe.TabIndex = 49
        Me.chkObliApe.Text = "Apellido"
        Me.chkObliApe.AutoSize = True
        '
        'chkObliNom
        '
        Me.chkObliNom.Location = New System.Drawing.Point(12, 38)
        Me.chkObliNom.Name = "chkObliNom"
        Me.chkObliNom.TabIndex = 50
        Me.chkObliNom.Text = "Nombre"
        Me.chkObliNom.AutoSize = True
        '
        'chkObliLega
        '
        Me.chkObliLega.Location = New System.Drawing.Point(12, 64)
        Me.chkObliLega.Name = "chkObliLega"
        Me.chkObliLega.TabIndex = 51
        Me.chkObliLega.Text = "Legajo"
        Me.chkObliLega.AutoSize = True
        '
        'chkObliDocu
        '
        Me.chkObliDocu.Location = New System.Drawing.Point(12, 90)
        Me.chkObliDocu.Name = "chkObliDocu"
        Me.chkObliDocu.TabIndex = 52
        Me.chkObliDocu.Text = "Documento"
        Me.chkObliDocu.AutoSize = True
        '
        'chkObliTarje
        '
        Me.chkObliTarje.Location = New System.Drawing.Point(12, 116)
        Me.chkObliTarje.Name = "chkObliTarje"
        Me.chkObliTarje.TabIndex = 53
        Me.chkObliTarje.Text = "Tarjeta 1"
        Me.chkObliTarje.AutoSize = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.optApNOMaMa)
        Me.GroupBox11.Controls.Add(Me.optApNoMaMi)
        Me.GroupBox11.Controls.Add(Me.optApNoCSE)
        Me.GroupBox11.Location = New System.Drawing.Point(250, 12)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(260, 100)
        Me.GroupBox11.TabIndex = 54
        Me.GroupBox11.Text = "Apellido y nombre"
        '
        'optApNoCSE
        '
        Me.optApNoCSE.Location = New System.Drawing.Point(12, 20)
        Me.optApNoCSE.Name = "optApNoCSE"
        Me.optApNoCSE.TabIndex = 55
        Me.optApNoCSE.Text = "Como se ingresan"
        Me.optApNoCSE.AutoSize = True
        '
        'optApNoMaMi
        '
        Me.optApNoMaMi.Location = New System.Drawing.Point(12, 44)
        Me.optApNoMaMi.Name = "optApNoMaMi"
        Me.optApNoMaMi.TabIndex = 56
        Me.optApNoMaMi.Text = "Mayúsculas y minúsculas"
        Me.optApNoMaMi.AutoSize = True
        '
        'optApNOMaMa
        '
        Me.optApNOMaMa.Location = New System.Drawing.Point(12, 68)
        Me.optApNOMaMa.Name = "optApNOMaMa"
        Me.optApNOMaMa.TabIndex = 57
        Me.optApNOMaMa.Text = "Mayúsculas"
        Me.optApNOMaMa.AutoSize = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.CBIdHuella)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 120)
        Me.GroupBox1.TabIndex = 58
        Me.GroupBox1.Text = "Huella"
        '
        'CBIdHuella
        '
        Me.CBIdHuella.Location = New System.Drawing.Point(12, 20)
        Me.CBIdHuella.Name = "CBIdHuella"
        Me.CBIdHuella.Size = New System.Drawing.Size(150, 21)
        Me.CBIdHuella.TabIndex = 59
        Me.CBIdHuella.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(12, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(300, 64)
        Me.Label28.TabIndex = 60
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(8, 140)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(320, 13)
        Me.Label45.TabIndex = 61
        Me.Label45.Text = "Dato de la persona que se pone en cada campo del equipo"
        '
        'CBQCampo
        '
        Me.CBQCampo.Location = New System.Drawing.Point(8, 158)
        Me.CBQCampo.Name = "CBQCampo"
        Me.CBQCampo.Size = New System.Drawing.Size(240, 21)
        Me.CBQCampo.TabIndex = 62
        Me.CBQCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'CBQPongo
        '
        Me.CBQPongo.Location = New System.Drawing.Point(8, 186)
        Me.CBQPongo.Name = "CBQPongo"
        Me.CBQPongo.Size = New System.Drawing.Size(240, 21)
        Me.CBQPongo.TabIndex = 63
        Me.CBQPongo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'Relacionar
        '
        Me.Relacionar.Location = New System.Drawing.Point(256, 185)
        Me.Relacionar.Name = "Relacionar"
        Me.Relacionar.Size = New System.Drawing.Size(90, 23)
        Me.Relacionar.TabIndex = 64
        Me.Relacionar.Text = "Relacionar"
        '
        'AddTipoDoc
        '
        Me.AddTipoDoc.Location = New System.Drawing.Point(8, 230)
        Me.AddTipoDoc.Name = "AddTipoDoc"
        Me.AddTipoDoc.Size = New System.Drawing.Size(240, 23)
        Me.AddTipoDoc.TabIndex = 65
        Me.AddTipoDoc.Text = "Agregar el tipo de documento"
        '
        'Separar_Ape_Nom
        '
        Me.Separar_Ape_Nom.Location = New System.Drawing.Point(8, 260)
        Me.Separar_Ape_Nom.Name = "Separar_Ape_Nom"
        Me.Separar_Ape_Nom.Size = New System.Drawing.Size(240, 23)
        Me.Separar_Ape_Nom.TabIndex = 66
        Me.Separar_Ape_Nom.Text = "Separar apellido y nombre"
        '
        'chkComedor
        '
        Me.chkComedor.Location = New System.Drawing.Point(12, 12)
        Me.chkComedor.Name = "chkComedor"
        Me.chkComedor.TabIndex = 67
        Me.chkComedor.Text = "Control de comedor"
        Me.chkComedor.AutoSize = True
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(8, 15)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(50, 13)
        Me.Label46.TabIndex = 68
        Me.Label46.Text = "Desde"
        '
        'DTDesde
        '
        Me.DTDesde.Location = New System.Drawing.Point(60, 12)
        Me.DTDesde.Name = "DTDesde"
        Me.DTDesde.Size = New System.Drawing.Size(200, 20)
        Me.DTDesde.TabIndex = 69
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(270, 15)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(50, 13)
        Me.Label47.TabIndex = 70
        Me.Label47.Text = "Hasta"
        '
        'DTHasta
        '
        Me.DTHasta.Location = New System.Drawing.Point(320, 12)
        Me.DTHasta.Name = "DTHasta"
        Me.DTHasta.Size = New System.Drawing.Size(200, 20)
        Me.DTHasta.TabIndex = 71
        '
        'btIdentificar
        '
        Me.btIdentificar.Location = New System.Drawing.Point(8, 40)
        Me.btIdentificar.Name = "btIdentificar"
        Me.btIdentificar.Size = New System.Drawing.Size(300, 23)
        Me.btIdentificar.TabIndex = 72
        Me.btIdentificar.Text = "Identificar registros sin persona por la tarjeta"
        '
        'btRecuperar
        '
        Me.btRecuperar.Location = New System.Drawing.Point(316, 40)
        Me.btRecuperar.Name = "btRecuperar"
        Me.btRecuperar.Size = New System.Drawing.Size(250, 23)
        Me.btRecuperar.TabIndex = 73
        Me.btRecuperar.Text = "Recuperar registros de los monitoreos"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(8, 83)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(150, 13)
        Me.Label48.TabIndex = 74
        Me.Label48.Text = "Unificar la persona (Id)"
        '
        'IdSeVa
        '
        Me.IdSeVa.Location = New System.Drawing.Point(160, 80)
        Me.IdSeVa.Name = "IdSeVa"
        Me.IdSeVa.Size = New System.Drawing.Size(60, 20)
        Me.IdSeVa.TabIndex = 75
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(230, 83)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(60, 13)
        Me.Label49.TabIndex = 76
        Me.Label49.Text = "con la (Id)"
        '
        'IdQueda
        '
        Me.IdQueda.Location = New System.Drawing.Point(290, 80)
        Me.IdQueda.Name = "IdQueda"
        Me.IdQueda.Size = New System.Drawing.Size(60, 20)
        Me.IdQueda.TabIndex = 77
        '
        'UnificarIdsPer
        '
        Me.UnificarIdsPer.Location = New System.Drawing.Point(360, 79)
        Me.UnificarIdsPer.Name = "UnificarIdsPer"
        Me.UnificarIdsPer.Size = New System.Drawing.Size(150, 23)
        Me.UnificarIdsPer.TabIndex = 78
        Me.UnificarIdsPer.Text = "Unificar personas"
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(8, 123)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(200, 13)
        Me.Label50.TabIndex = 79
        Me.Label50.Text = "Borrar archivos de registros hasta"
        '
        'DTEliminar
        '
        Me.DTEliminar.Location = New System.Drawing.Point(210, 120)
        Me.DTEliminar.Name = "DTEliminar"
        Me.DTEliminar.Size = New System.Drawing.Size(200, 20)
        Me.DTEliminar.TabIndex = 80
        '
        'DeleteAntiguos
        '
        Me.DeleteAntiguos.Location = New System.Drawing.Point(420, 119)
        Me.DeleteAntiguos.Name = "DeleteAntiguos"
        Me.DeleteAntiguos.Size = New System.Drawing.Size(150, 23)
        Me.DeleteAntiguos.TabIndex = 81
        Me.DeleteAntiguos.Text = "Borrar archivos"
        '
        'DelRegBajados
        '
        Me.DelRegBajados.Location = New System.Drawing.Point(8, 160)
        Me.DelRegBajados.Name = "DelRegBajados"
        Me.DelRegBajados.Size = New System.Drawing.Size(300, 23)
        Me.DelRegBajados.TabIndex = 82
        Me.DelRegBajados.Text = "Borrar registros de personas dadas de baja"
        '
        'btConvertFichXSuc
        '
        Me.btConvertFichXSuc.Location = New System.Drawing.Point(8, 196)
        Me.btConvertFichXSuc.Name = "btConvertFichXSuc"
        Me.btConvertFichXSuc.Size = New System.Drawing.Size(300, 23)
        Me.btConvertFichXSuc.TabIndex = 83
        Me.btConvertFichXSuc.Text = "Adjuntar registros de otra sucursal"
        '
        'TabControlUsoTecnico
        '
        Me.TabControlUsoTecnico.Controls.Add(Me.TabOtros)
        Me.TabControlUsoTecnico.Controls.Add(Me.TabPageExtraerDesdeMC)
        Me.TabControlUsoTecnico.Controls.Add(Me.TabPageMW7aMW8)
        Me.TabControlUsoTecnico.Controls.Add(Me.TabPageManejarACUs)
        Me.TabControlUsoTecnico.Location = New System.Drawing.Point(4, 4)
        Me.TabControlUsoTecnico.Name = "TabControlUsoTecnico"
        Me.TabControlUsoTecnico.Size = New System.Drawing.Size(686, 464)
        Me.TabControlUsoTecnico.TabIndex = 84
        '
        'TabOtros
        '
        Me.TabOtros.Controls.Add(Me.VerDMPFer)
        Me.TabOtros.Controls.Add(Me.VerDMPHor)
        Me.TabOtros.Controls.Add(Me.VerDMPMen)
        Me.TabOtros.Controls.Add(Me.VerDMPEvn)
        Me.TabOtros.Controls.Add(Me.VerDMPHab)
        Me.TabOtros.Controls.Add(Me.VerDMPFich)
        Me.TabOtros.Controls.Add(Me.GBTiposF)
        Me.TabOtros.Controls.Add(Me.BuscarDUMP)
        Me.TabOtros.Controls.Add(Me.inDUMPFile)
        Me.TabOtros.Controls.Add(Me.GroupBox15)
        Me.TabOtros.Controls.Add(Me.VerMC)
        Me.TabOtros.Controls.Add(Me.GroupBox8)
        Me.TabOtros.Location = New System.Drawing.Point(4, 22)
        Me.TabOtros.Name = "TabOtros"
        Me.TabOtros.Size = New System.Drawing.Size(678, 438)
        Me.TabOtros.TabIndex = 85
        Me.TabOtros.Text = "Otros"
        Me.TabOtros.UseVisualStyleBackColor = True
        '
        'TabPageExtraerDesdeMC
        '
        Me.TabPageExtraerDesdeMC.Controls.Add(Me.GroupBox10)
        Me.TabPageExtraerDesdeMC.Controls.Add(Me.GBEFFL)
        Me.TabPageExtraerDesdeMC.Location = New System.Drawing.Point(4, 22)
        Me.TabPageExtraerDesdeMC.Name = "TabPageExtraerDesdeMC"
        Me.TabPageExtraerDesdeMC.Size = New System.Drawing.Size(678, 438)
        Me.TabPageExtraerDesdeMC.TabIndex = 86
        Me.TabPageExtraerDesdeMC.Text = "Extraer desde monitoreo"
        Me.TabPageExtraerDesdeMC.UseVisualStyleBackColor = True
        '
        'TabPageMW7aMW8
        '
        Me.TabPageMW7aMW8.Controls.Add(Me.lbExplica)
        Me.TabPageMW7aMW8.Controls.Add(Me.ConvertirEVN)
        Me.TabPageMW7aMW8.Controls.Add(Me.ConvertirHAB)
        Me.TabPageMW7aMW8.Controls.Add(Me.ConvertirHUL)
        Me.TabPageMW7aMW8.Controls.Add(Me.ConvertirACUs)
        Me.TabPageMW7aMW8.Controls.Add(Me.CVEquipos)
        Me.TabPageMW7aMW8.Controls.Add(Me.CVEmples)
        Me.TabPageMW7aMW8.Location = New System.Drawing.Point(4, 22)
        Me.TabPageMW7aMW8.Name = "TabPageMW7aMW8"
        Me.TabPageMW7aMW8.Size = New System.Drawing.Size(678, 438)
        Me.TabPageMW7aMW8.TabIndex = 87
        Me.TabPageMW7aMW8.Text = "Conversión versión 7"
        Me.TabPageMW7aMW8.UseVisualStyleBackColor = True
        '
        'TabPageManejarACUs
        '
        Me.TabPageManejarACUs.Controls.Add(Me.GroupBox13)
        Me.TabPageManejarACUs.Controls.Add(Me.GroupBox14)
        Me.TabPageManejarACUs.Controls.Add(Me.GBRegInv)
        Me.TabPageManejarACUs.Location = New System.Drawing.Point(4, 22)
        Me.TabPageManejarACUs.Name = "TabPageManejarACUs"
        Me.TabPageManejarACUs.Size = New System.Drawing.Size(678, 438)
        Me.TabPageManejarACUs.TabIndex = 88
        Me.TabPageManejarACUs.Text = "Archivos de registros"
        Me.TabPageManejarACUs.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.IniText)
        Me.GroupBox8.Controls.Add(Me.SalvarZENBETECWinINI)
        Me.GroupBox8.Controls.Add(Me.LeerZENBETECWinINI)
        Me.GroupBox8.Controls.Add(Me.CBQueFile)
        Me.GroupBox8.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(400, 300)
        Me.GroupBox8.TabIndex = 89
        Me.GroupBox8.Text = "Archivos"
        '
        'CBQueFile
        '
        Me.CBQueFile.Location = New System.Drawing.Point(8, 18)
        Me.CBQueFile.Name = "CBQueFile"
        Me.CBQueFile.Size = New System.Drawing.Size(230, 21)
        Me.CBQueFile.TabIndex = 90
        Me.CBQueFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'LeerZENBETECWinINI
        '
        Me.LeerZENBETECWinINI.Location = New System.Drawing.Point(244, 17)
        Me.LeerZENBETECWinINI.Name = "LeerZENBETECWinINI"
        Me.LeerZENBETECWinINI.Size = New System.Drawing.Size(70, 23)
        Me.LeerZENBETECWinINI.TabIndex = 91
        Me.LeerZENBETECWinINI.Text = "Leer"
        '
        'SalvarZENBETECWinINI
        '
        Me.SalvarZENBETECWinINI.Location = New System.Drawing.Point(320, 17)
        Me.SalvarZENBETECWinINI.Name = "SalvarZENBETECWinINI"
        Me.SalvarZENBETECWinINI.Size = New System.Drawing.Size(70, 23)
        Me.SalvarZENBETECWinINI.TabIndex = 92
        Me.SalvarZENBETECWinINI.Text = "Salvar"
        '
        'IniText
        '
        Me.IniText.Location = New System.Drawing.Point(8, 46)
        Me.IniText.Name = "IniText"
        Me.IniText.Size = New System.Drawing.Size(384, 246)
        Me.IniText.TabIndex = 93
        Me.IniText.Multiline = True
        Me.IniText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.IniText.WordWrap = False
        '
        'VerMC
        '
        Me.VerMC.Controls.Add(Me.chkMonitHue)
        Me.VerMC.Controls.Add(Me.LeerMC)
        Me.VerMC.Controls.Add(Me.DTMonitor)
        Me.VerMC.Location = New System.Drawing.Point(410, 4)
        Me.VerMC.Name = "VerMC"
        Me.VerMC.Size = New System.Drawing.Size(262, 76)
        Me.VerMC.TabIndex = 94
        Me.VerMC.Text = "Monitoreo"
        '
        'DTMonitor
        '
        Me.DTMonitor.Location = New System.Drawing.Point(8, 20)
        Me.DTMonitor.Name = "DTMonitor"
        Me.DTMonitor.Size = New System.Drawing.Size(150, 20)
        Me.DTMonitor.TabIndex = 95
        '
        'LeerMC
        '
        Me.LeerMC.Location = New System.Drawing.Point(166, 19)
        Me.LeerMC.Name = "LeerMC"
        Me.LeerMC.Size = New System.Drawing.Size(88, 23)
        Me.LeerMC.TabIndex = 96
        Me.LeerMC.Text = "Ver"
        '
        'chkMonitHue
        '
        Me.chkMonitHue.Location = New System.Drawing.Point(8, 48)
        Me.chkMonitHue.Name = "chkMonitHue"
        Me.chkMonitHue.TabIndex = 97
        Me.chkMonitHue.Text = "Monitorear huellas"
        Me.chkMonitHue.AutoSize = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.GenerarTCV)
        Me.GroupBox15.Controls.Add(Me.Label35)
        Me.GroupBox15.Location = New System.Drawing.Point(410, 84)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(262, 220)
        Me.GroupBox15.TabIndex = 98
        Me.GroupBox15.Text = "Tabla de códigos"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(8, 18)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(246, 160)
        Me.Label35.TabIndex = 99
        '
        'GenerarTCV
        '
        Me.GenerarTCV.Location = New System.Drawing.Point(8, 186)
        Me.GenerarTCV.Name = "GenerarTCV"
        Me.GenerarTCV.Size = New System.Drawing.Size(246, 23)
        Me.GenerarTCV.TabIndex = 100
        Me.GenerarTCV.Text = "Generar tabla de códigos"
        '
        'inDUMPFile
        '
        Me.inDUMPFile.Location = New System.Drawing.Point(4, 314)
        Me.inDUMPFile.Name = "inDUMPFile"
        Me.inDUMPFile.Size = New System.Drawing.Size(300, 20)
        Me.inDUMPFile.TabIndex = 101
        '
        'BuscarDUMP
        '
        Me.BuscarDUMP.Location = New System.Drawing.Point(310, 313)
        Me.BuscarDUMP.Name = "BuscarDUMP"
        Me.BuscarDUMP.Size = New System.Drawing.Size(90, 23)
        Me.BuscarDUMP.TabIndex = 102
        Me.BuscarDUMP.Text = "Buscar DMP"
        '
        'GBTiposF
        '
        Me.GBTiposF.Controls.Add(Me.chkParaSCAZenbetec)
        Me.GBTiposF.Controls.Add(Me.chkTipoF9)
        Me.GBTiposF.Controls.Add(Me.chkTipoF1)
        Me.GBTiposF.Controls.Add(Me.chkTipoF0)
        Me.GBTiposF.Location = New System.Drawing.Point(4, 340)
        Me.GBTiposF.Name = "GBTiposF"
        Me.GBTiposF.Size = New System.Drawing.Size(300, 90)
        Me.GBTiposF.TabIndex = 103
        Me.GBTiposF.Text = "Tipos de registro"
        '
        'chkTipoF0
        '
        Me.chkTipoF0.Location = New System.Drawing.Point(8, 18)
        Me.chkTipoF0.Name = "chkTipoF0"
        Me.chkTipoF0.TabIndex = 104
        Me.chkTipoF0.Text = "Tipo 0"
        Me.chkTipoF0.AutoSize = True
        '
        'chkTipoF1
        '
        Me.chkTipoF1.Location = New System.Drawing.Point(100, 18)
        Me.chkTipoF1.Name = "chkTipoF1"
        Me.chkTipoF1.TabIndex = 105
        Me.chkTipoF1.Text = "Tipo 1"
        Me.chkTipoF1.AutoSize = True
        '
        'chkTipoF9
        '
        Me.chkTipoF9.Location = New System.Drawing.Point(192, 18)
        Me.chkTipoF9.Name = "chkTipoF9"
        Me.chkTipoF9.TabIndex = 106
        Me.chkTipoF9.Text = "Tipo 9"
        Me.chkTipoF9.AutoSize = True
        '
        'chkParaSCAZenbetec
        '
        Me.chkParaSCAZenbetec.Location = New System.Drawing.Point(8, 44)
        Me.chkParaSCAZenbetec.Name = "chkParaSCAZenbetec"
        Me.chkParaSCAZenbetec.TabIndex = 107
        Me.chkParaSCAZenbetec.Text = "Formato SCA"
        Me.chkParaSCAZenbetec.AutoSize = True
        '
        'VerDMPFich
        '
        Me.VerDMPFich.Location = New System.Drawing.Point(410, 314)
        Me.VerDMPFich.Name = "VerDMPFich"
        Me.VerDMPFich.Size = New System.Drawing.Size(124, 23)
        Me.VerDMPFich.TabIndex = 108
        Me.VerDMPFich.Text = "Registros"
        '
        'VerDMPHab
        '
        Me.VerDMPHab.Location = New System.Drawing.Point(540, 314)
        Me.VerDMPHab.Name = "VerDMPHab"
        Me.VerDMPHab.Size = New System.Drawing.Size(124, 23)
        Me.VerDMPHab.TabIndex = 109
        Me.VerDMPHab.Text = "Habilitados"
        '
        'VerDMPEvn
        '
        Me.VerDMPEvn.Location = New System.Drawing.Point(410, 344)
        Me.VerDMPEvn.Name = "VerDMPEvn"
        Me.VerDMPEvn.Size = New System.Drawing.Size(124, 23)
        Me.VerDMPEvn.TabIndex = 110
        Me.VerDMPEvn.Text = "Eventos"
        '
        'VerDMPMen
        '
        Me.VerDMPMen.Location = New System.Drawing.Point(540, 344)
        Me.VerDMPMen.Name = "VerDMPMen"
        Me.VerDMPMen.Size = New System.Drawing.Size(124, 23)
        Me.VerDMPMen.TabIndex = 111
        Me.VerDMPMen.Text = "Mensajes"
        '
        'VerDMPHor
        '
        Me.VerDMPHor.Location = New System.Drawing.Point(410, 374)
        Me.VerDMPHor.Name = "VerDMPHor"
        Me.VerDMPHor.Size = New System.Drawing.Size(124, 23)
        Me.VerDMPHor.TabIndex = 112
        Me.VerDMPHor.Text = "Horarios"
        '
        'VerDMPFer
        '
        Me.VerDMPFer.Location = New System.Drawing.Point(540, 374)
        Me.VerDMPFer.Name = "VerDMPFer"
        Me.VerDMPFer.Size = New System.Drawing.Size(124, 23)
        Me.VerDMPFer.TabIndex = 113
        Me.VerDMPFer.Text = "Feriados"
        '
        'OpenFileDialog1
        '
        '
        'GBEFFL
        '
        Me.GBEFFL.Controls.Add(Me.btGetFromMC)
        Me.GBEFFL.Controls.Add(Me.Label27)
        Me.GBEFFL.Controls.Add(Me.chkVerProcesoMC)
        Me.GBEFFL.Controls.Add(Me.DatoPerso)
        Me.GBEFFL.Controls.Add(Me.CBPerso)
        Me.GBEFFL.Controls.Add(Me.EFMTarje)
        Me.GBEFFL.Controls.Add(Me.CBEquipo)
        Me.GBEFFL.Controls.Add(Me.EFMEquipo)
        Me.GBEFFL.Controls.Add(Me.EFMTodas)
        Me.GBEFFL.Controls.Add(Me.DTHastaMN)
        Me.GBEFFL.Controls.Add(Me.Label51)
        Me.GBEFFL.Controls.Add(Me.DTDesdeMN)
        Me.GBEFFL.Controls.Add(Me.Label30)
        Me.GBEFFL.Location = New System.Drawing.Point(4, 4)
        Me.GBEFFL.Name = "GBEFFL"
        Me.GBEFFL.Size = New System.Drawing.Size(668, 200)
        Me.GBEFFL.TabIndex = 114
        Me.GBEFFL.Text = "Extraer registros de los monitoreos"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(50, 13)
        Me.Label30.TabIndex = 115
        Me.Label30.Text = "Desde"
        '
        'DTDesdeMN
        '
        Me.DTDesdeMN.Location = New System.Drawing.Point(60, 18)
        Me.DTDesdeMN.Name = "DTDesdeMN"
        Me.DTDesdeMN.Size = New System.Drawing.Size(200, 20)
        Me.DTDesdeMN.TabIndex = 116
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(270, 22)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(50, 13)
        Me.Label51.TabIndex = 117
        Me.Label51.Text = "Hasta"
        '
        'DTHastaMN
        '
        Me.DTHastaMN.Location = New System.Drawing.Point(320, 18)
        Me.DTHastaMN.Name = "DTHastaMN"
        Me.DTHastaMN.Size = New System.Drawing.Size(200, 20)
        Me.DTHastaMN.TabIndex = 118
        '
        'EFMTodas
        '
        Me.EFMTodas.Location = New System.Drawing.Point(8, 50)
        Me.EFMTodas.Name = "EFMTodas"
        Me.EFMTodas.TabIndex = 119
        Me.EFMTodas.Text = "Todas"
        Me.EFMTodas.AutoSize = True
        '
        'EFMEquipo
        '
        Me.EFMEquipo.Location = New System.Drawing.Point(8, 76)
        Me.EFMEquipo.Name = "EFMEquipo"
        Me.EFMEquipo.TabIndex = 120
        Me.EFMEquipo.Text = "De un equipo"
        Me.EFMEquipo.AutoSize = True
        '
        'CBEquipo
        '
        Me.CBEquipo.Location = New System.Drawing.Point(140, 74)
        Me.CBEquipo.Name = "CBEquipo"
        Me.CBEquipo.Size = New System.Drawing.Size(250, 21)
        Me.CBEquipo.TabIndex = 121
        '
        'EFMTarje
        '
        Me.EFMTarje.Location = New System.Drawing.Point(8, 104)
        Me.EFMTarje.Name = "EFMTarje"
        Me.EFMTarje.TabIndex = 122
        Me.EFMTarje.Text = "De una persona"
        Me.EFMTarje.AutoSize = True
        '
        'CBPerso
        '
        Me.CBPerso.Location = New System.Drawing.Point(140, 102)
        Me.CBPerso.Name = "CBPerso"
        Me.CBPerso.Size = New System.Drawing.Size(250, 21)
        Me.CBPerso.TabIndex = 123
        '
        'DatoPerso
        '
        Me.DatoPerso.Location = New System.Drawing.Point(400, 102)
        Me.DatoPerso.Name = "DatoPerso"
        Me.DatoPerso.Size = New System.Drawing.Size(120, 20)
        Me.DatoPerso.TabIndex = 124
        '
        'chkVerProcesoMC
        '
        Me.chkVerProcesoMC.Location = New System.Drawing.Point(8, 134)
        Me.chkVerProcesoMC.Name = "chkVerProcesoMC"
        Me.chkVerProcesoMC.TabIndex = 125
        Me.chkVerProcesoMC.Text = "Ver el proceso"
        Me.chkVerProcesoMC.AutoSize = True
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 160)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(400, 30)
        Me.Label27.TabIndex = 126
        '
        'btGetFromMC
        '
        Me.btGetFromMC.Location = New System.Drawing.Point(530, 160)
        Me.btGetFromMC.Name = "btGetFromMC"
        Me.btGetFromMC.Size = New System.Drawing.Size(128, 23)
        Me.btGetFromMC.TabIndex = 127
        Me.btGetFromMC.Text = "Extraer"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btExtrToACU)
        Me.GroupBox10.Controls.Add(Me.DTHastaEA)
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.DTDesdeEA)
        Me.GroupBox10.Controls.Add(Me.Label32)
        Me.GroupBox10.Location = New System.Drawing.Point(4, 210)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(668, 80)
        Me.GroupBox10.TabIndex = 128
        Me.GroupBox10.Text = "Pasar registros extraídos a los acumulados"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 22)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(50, 13)
        Me.Label32.TabIndex = 129
        Me.Label32.Text = "Desde"
        '
        'DTDesdeEA
        '
        Me.DTDesdeEA.Location = New System.Drawing.Point(60, 18)
        Me.DTDesdeEA.Name = "DTDesdeEA"
        Me.DTDesdeEA.Size = New System.Drawing.Size(200, 20)
        Me.DTDesdeEA.TabIndex = 130
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(270, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(50, 13)
        Me.Label33.TabIndex = 131
        Me.Label33.Text = "Hasta"
        '
        'DTHastaEA
        '
        Me.DTHastaEA.Location = New System.Drawing.Point(320, 18)
        Me.DTHastaEA.Name = "DTHastaEA"
        Me.DTHastaEA.Size = New System.Drawing.Size(200, 20)
        Me.DTHastaEA.TabIndex = 132
        '
        'btExtrToACU
        '
        Me.btExtrToACU.Location = New System.Drawing.Point(530, 17)
        Me.btExtrToACU.Name = "btExtrToACU"
        Me.btExtrToACU.Size = New System.Drawing.Size(128, 23)
        Me.btExtrToACU.TabIndex = 133
        Me.btExtrToACU.Text = "Pasar"
        '
        'CVEmples
        '
        Me.CVEmples.Location = New System.Drawing.Point(8, 8)
        Me.CVEmples.Name = "CVEmples"
        Me.CVEmples.Size = New System.Drawing.Size(160, 23)
        Me.CVEmples.TabIndex = 134
        Me.CVEmples.Text = "Personas"
        '
        'CVEquipos
        '
        Me.CVEquipos.Location = New System.Drawing.Point(8, 38)
        Me.CVEquipos.Name = "CVEquipos"
        Me.CVEquipos.Size = New System.Drawing.Size(160, 23)
        Me.CVEquipos.TabIndex = 135
        Me.CVEquipos.Text = "Equipos"
        '
        'ConvertirACUs
        '
        Me.ConvertirACUs.Location = New System.Drawing.Point(8, 68)
        Me.ConvertirACUs.Name = "ConvertirACUs"
        Me.ConvertirACUs.Size = New System.Drawing.Size(160, 23)
        Me.ConvertirACUs.TabIndex = 136
        Me.ConvertirACUs.Text = "Registros"
        '
        'ConvertirHUL
        '
        Me.ConvertirHUL.Location = New System.Drawing.Point(8, 98)
        Me.ConvertirHUL.Name = "ConvertirHUL"
        Me.ConvertirHUL.Size = New System.Drawing.Size(160, 23)
        Me.ConvertirHUL.TabIndex = 137
        Me.ConvertirHUL.Text = "Huellas"
        '
        'ConvertirHAB
        '
        Me.ConvertirHAB.Location = New System.Drawing.Point(8, 128)
        Me.ConvertirHAB.Name = "ConvertirHAB"
        Me.ConvertirHAB.Size = New System.Drawing.Size(160, 23)
        Me.ConvertirHAB.TabIndex = 138
        Me.ConvertirHAB.Text = "Habilitados"
        '
        'ConvertirEVN
        '
        Me.ConvertirEVN.Location = New System.Drawing.Point(8, 158)
        Me.ConvertirEVN.Name = "ConvertirEVN"
        Me.ConvertirEVN.Size = New System.Drawing.Size(160, 23)
        Me.ConvertirEVN.TabIndex = 139
        Me.ConvertirEVN.Text = "Eventos"
        '
        'lbExplica
        '
        Me.lbExplica.Location = New System.Drawing.Point(180, 8)
        Me.lbExplica.Name = "lbExplica"
        Me.lbExplica.Size = New System.Drawing.Size(490, 200)
        Me.lbExplica.TabIndex = 140
        '
        'GBRegInv
        '
        Me.GBRegInv.Controls.Add(Me.btAgregarAccesoEnACUs)
        Me.GBRegInv.Controls.Add(Me.Label26)
        Me.GBRegInv.Controls.Add(Me.Label25)
        Me.GBRegInv.Controls.Add(Me.chkVerProcesoMN)
        Me.GBRegInv.Controls.Add(Me.DTHastaAA)
        Me.GBRegInv.Controls.Add(Me.Label24)
        Me.GBRegInv.Controls.Add(Me.DTDesdeAA)
        Me.GBRegInv.Controls.Add(Me.Label23)
        Me.GBRegInv.Location = New System.Drawing.Point(4, 4)
        Me.GBRegInv.Name = "GBRegInv"
        Me.GBRegInv.Size = New System.Drawing.Size(668, 100)
        Me.GBRegInv.TabIndex = 141
        Me.GBRegInv.Text = "Agregar el acceso donde falte"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(8, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(50, 13)
        Me.Label23.TabIndex = 142
        Me.Label23.Text = "Desde"
        '
        'DTDesdeAA
        '
        Me.DTDesdeAA.Location = New System.Drawing.Point(60, 18)
        Me.DTDesdeAA.Name = "DTDesdeAA"
        Me.DTDesdeAA.Size = New System.Drawing.Size(200, 20)
        Me.DTDesdeAA.TabIndex = 143
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(270, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(50, 13)
        Me.Label24.TabIndex = 144
        Me.Label24.Text = "Hasta"
        '
        'DTHastaAA
        '
        Me.DTHastaAA.Location = New System.Drawing.Point(320, 18)
        Me.DTHastaAA.Name = "DTHastaAA"
        Me.DTHastaAA.Size = New System.Drawing.Size(200, 20)
        Me.DTHastaAA.TabIndex = 145
        '
        'chkVerProcesoMN
        '
        Me.chkVerProcesoMN.Location = New System.Drawing.Point(8, 48)
        Me.chkVerProcesoMN.Name = "chkVerProcesoMN"
        Me.chkVerProcesoMN.TabIndex = 146
        Me.chkVerProcesoMN.Text = "Ver el proceso"
        Me.chkVerProcesoMN.AutoSize = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 74)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(300, 13)
        Me.Label25.TabIndex = 147
        Me.Label25.Text = ""
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(320, 74)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(200, 13)
        Me.Label26.TabIndex = 148
        Me.Label26.Text = ""
        '
        'btAgregarAccesoEnACUs
        '
        Me.btAgregarAccesoEnACUs.Location = New System.Drawing.Point(530, 17)
        Me.btAgregarAccesoEnACUs.Name = "btAgregarAccesoEnACUs"
        Me.btAgregarAccesoEnACUs.Size = New System.Drawing.Size(128, 23)
        Me.btAgregarAccesoEnACUs.TabIndex = 149
        Me.btAgregarAccesoEnACUs.Text = "Agregar"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.btReconocer)
        Me.GroupBox14.Controls.Add(Me.DTHastaRD)
        Me.GroupBox14.Controls.Add(Me.Label34)
        Me.GroupBox14.Controls.Add(Me.DTDesdeRD)
        Me.GroupBox14.Controls.Add(Me.Label31)
        Me.GroupBox14.Location = New System.Drawing.Point(4, 110)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(668, 80)
        Me.GroupBox14.TabIndex = 150
        Me.GroupBox14.Text = "Reconocer personas por la tarjeta"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 22)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(50, 13)
        Me.Label31.TabIndex = 151
        Me.Label31.Text = "Desde"
        '
        'DTDesdeRD
        '
        Me.DTDesdeRD.Location = New System.Drawing.Point(60, 18)
        Me.DTDesdeRD.Name = "DTDesdeRD"
        Me.DTDesdeRD.Size = New System.Drawing.Size(200, 20)
        Me.DTDesdeRD.TabIndex = 152
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(270, 22)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 13)
        Me.Label34.TabIndex = 153
        Me.Label34.Text = "Hasta"
        '
        'DTHastaRD
        '
        Me.DTHastaRD.Location = New System.Drawing.Point(320, 18)
        Me.DTHastaRD.Name = "DTHastaRD"
        Me.DTHastaRD.Size = New System.Drawing.Size(200, 20)
        Me.DTHastaRD.TabIndex = 154
        '
        'btReconocer
        '
        Me.btReconocer.Location = New System.Drawing.Point(530, 17)
        Me.btReconocer.Name = "btReconocer"
        Me.btReconocer.Size = New System.Drawing.Size(128, 23)
        Me.btReconocer.TabIndex = 155
        Me.btReconocer.Text = "Reconocer"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.ListF2)
        Me.GroupBox13.Controls.Add(Me.ListF1)
        Me.GroupBox13.Controls.Add(Me.brBorraRepe)
        Me.GroupBox13.Controls.Add(Me.DTRemDup)
        Me.GroupBox13.Location = New System.Drawing.Point(4, 196)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(668, 80)
        Me.GroupBox13.TabIndex = 156
        Me.GroupBox13.Text = "Eliminar registros repetidos del mes"
        '
        'DTRemDup
        '
        Me.DTRemDup.Location = New System.Drawing.Point(8, 20)
        Me.DTRemDup.Name = "DTRemDup"
        Me.DTRemDup.Size = New System.Drawing.Size(200, 20)
        Me.DTRemDup.TabIndex = 157
        Me.DTRemDup.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTRemDup.CustomFormat = "MM/yyyy"
        '
        'brBorraRepe
        '
        Me.brBorraRepe.Location = New System.Drawing.Point(530, 19)
        Me.brBorraRepe.Name = "brBorraRepe"
        Me.brBorraRepe.Size = New System.Drawing.Size(128, 23)
        Me.brBorraRepe.TabIndex = 158
        Me.brBorraRepe.Text = "Eliminar repetidos"
        '
        'ListF1
        '
        Me.ListF1.Location = New System.Drawing.Point(220, 20)
        Me.ListF1.Name = "ListF1"
        Me.ListF1.Size = New System.Drawing.Size(100, 20)
        Me.ListF1.TabIndex = 159
        Me.ListF1.Sorted = True
        Me.ListF1.Visible = False
        '
        'ListF2
        '
        Me.ListF2.Location = New System.Drawing.Point(330, 20)
        Me.ListF2.Name = "ListF2"
        Me.ListF2.Size = New System.Drawing.Size(100, 20)
        Me.ListF2.TabIndex = 160
        Me.ListF2.Visible = False
        '
        'ArchivoList
        '
        Me.ArchivoList.Location = New System.Drawing.Point(8, 8)
        Me.ArchivoList.Name = "ArchivoList"
        Me.ArchivoList.Size = New System.Drawing.Size(200, 300)
        Me.ArchivoList.TabIndex = 161
        '
        'GridR
        '
        Me.GridR.AllowUserToAddRows = False
        Me.GridR.AllowUserToDeleteRows = False
        Me.GridR.RowHeadersVisible = False
        Me.GridR.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Fecha, Me.Archivo})
        Me.GridR.Location = New System.Drawing.Point(216, 8)
        Me.GridR.Name = "GridR"
        Me.GridR.Size = New System.Drawing.Size(470, 300)
        Me.GridR.TabIndex = 162
        Me.GridR.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Fecha
        '
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.Width = 150
        '
        'Archivo
        '
        Me.Archivo.HeaderText = "Archivo"
        Me.Archivo.Name = "Archivo"
        Me.Archivo.Width = 200
        '
        'btResguardar
        '
        Me.btResguardar.Location = New System.Drawing.Point(8, 316)
        Me.btResguardar.Name = "btResguardar"
        Me.btResguardar.Size = New System.Drawing.Size(120, 23)
        Me.btResguardar.TabIndex = 163
        Me.btResguardar.Text = "Hacer backup"
        '
        'btRecBackup
        '
        Me.btRecBackup.Location = New System.Drawing.Point(216, 316)
        Me.btRecBackup.Name = "btRecBackup"
        Me.btRecBackup.Size = New System.Drawing.Size(120, 23)
        Me.btRecBackup.TabIndex = 164
        Me.btRecBackup.Text = "Restaurar"
        '
        'btDelBackup
        '
        Me.btDelBackup.Location = New System.Drawing.Point(344, 316)
        Me.btDelBackup.Name = "btDelBackup"
        Me.btDelBackup.Size = New System.Drawing.Size(120, 23)
        Me.btDelBackup.TabIndex = 165
        Me.btDelBackup.Text = "Eliminar backup"
        '
        'chkModuloPresentismo
        '
        Me.chkModuloPresentismo.Location = New System.Drawing.Point(12, 12)
        Me.chkModuloPresentismo.Name = "chkModuloPresentismo"
        Me.chkModuloPresentismo.TabIndex = 166
        Me.chkModuloPresentismo.Text = "Presentismo"
        Me.chkModuloPresentismo.AutoSize = True
        '
        'chkModuloVisitas
        '
        Me.chkModuloVisitas.Location = New System.Drawing.Point(12, 38)
        Me.chkModuloVisitas.Name = "chkModuloVisitas"
        Me.chkModuloVisitas.TabIndex = 167
        Me.chkModuloVisitas.Text = "Visitas"
        Me.chkModuloVisitas.AutoSize = True
        '
        'chkModuloComedor
        '
        Me.chkModuloComedor.Location = New System.Drawing.Point(12, 64)
        Me.chkModuloComedor.Name = "chkModuloComedor"
        Me.chkModuloComedor.TabIndex = 168
        Me.chkModuloComedor.Text = "Comedor"
        Me.chkModuloComedor.AutoSize = True
        '
        'chkModuloEmails
        '
        Me.chkModuloEmails.Location = New System.Drawing.Point(12, 90)
        Me.chkModuloEmails.Name = "chkModuloEmails"
        Me.chkModuloEmails.TabIndex = 169
        Me.chkModuloEmails.Text = "Correos"
        Me.chkModuloEmails.AutoSize = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkModuloHorarios)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 116)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(300, 60)
        Me.GroupBox6.TabIndex = 170
        Me.GroupBox6.Text = "Con presentismo"
        '
        'chkModuloHorarios
        '
        Me.chkModuloHorarios.Location = New System.Drawing.Point(12, 24)
        Me.chkModuloHorarios.Name = "chkModuloHorarios"
        Me.chkModuloHorarios.TabIndex = 171
        Me.chkModuloHorarios.Text = "Control de horarios"
        Me.chkModuloHorarios.AutoSize = True
        '
        'lbSolService
        '
        Me.lbSolService.Location = New System.Drawing.Point(8, 8)
        Me.lbSolService.Name = "lbSolService"
        Me.lbSolService.Size = New System.Drawing.Size(670, 300)
        Me.lbSolService.TabIndex = 172
        '
        'LinkManualCyvaNex
        '
        Me.LinkManualCyvaNex.Location = New System.Drawing.Point(8, 320)
        Me.LinkManualCyvaNex.Name = "LinkManualCyvaNex"
        Me.LinkManualCyvaNex.Size = New System.Drawing.Size(300, 13)
        Me.LinkManualCyvaNex.TabIndex = 173
        Me.LinkManualCyvaNex.Text = "Manual del usuario"
        '
        'LinkPedidoTecnico
        '
        Me.LinkPedidoTecnico.Location = New System.Drawing.Point(8, 344)
        Me.LinkPedidoTecnico.Name = "LinkPedidoTecnico"
        Me.LinkPedidoTecnico.Size = New System.Drawing.Size(300, 13)
        Me.LinkPedidoTecnico.TabIndex = 174
        Me.LinkPedidoTecnico.Text = "Pedido de servicio técnico"
        '
        'Propiedades
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 500)
        Me.Controls.Add(Me.TabControlPropiedades)
        Me.Name = "Propiedades"
        Me.Text = "Propiedades"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        CType(Me.inNumSuc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDLenTar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GBRegInv.ResumeLayout(False)
        Me.GBRegInv.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GBEFFL.ResumeLayout(False)
        Me.GBEFFL.PerformLayout()
        Me.GBTiposF.ResumeLayout(False)
        Me.GBTiposF.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.VerMC.ResumeLayout(False)
        Me.VerMC.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPageManejarACUs.ResumeLayout(False)
        Me.TabPageManejarACUs.PerformLayout()
        Me.TabPageMW7aMW8.ResumeLayout(False)
        Me.TabPageMW7aMW8.PerformLayout()
        Me.TabPageExtraerDesdeMC.ResumeLayout(False)
        Me.TabPageExtraerDesdeMC.PerformLayout()
        Me.TabOtros.ResumeLayout(False)
        Me.TabOtros.PerformLayout()
        Me.TabControlUsoTecnico.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabPagePersoOtros.ResumeLayout(False)
        Me.TabPagePersoOtros.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.GB14.ResumeLayout(False)
        Me.GB14.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.TabPageService.ResumeLayout(False)
        Me.TabPageService.PerformLayout()
        Me.TabPageModulos.ResumeLayout(False)
        Me.TabPageModulos.PerformLayout()
        Me.TabPageBackups.ResumeLayout(False)
        Me.TabPageBackups.PerformLayout()
        Me.TabPageUsoTecnico.ResumeLayout(False)
        Me.TabPageUsoTecnico.PerformLayout()
        Me.TabPageHerramientas.ResumeLayout(False)
        Me.TabPageHerramientas.PerformLayout()
        Me.TabPageEspeciales.ResumeLayout(False)
        Me.TabPageEspeciales.PerformLayout()
        Me.TabPagePersonas.ResumeLayout(False)
        Me.TabPagePersonas.PerformLayout()
        Me.TabPageSistemas.ResumeLayout(False)
        Me.TabPageSistemas.PerformLayout()
        Me.TabControlPropiedades.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabPageExtraerDesdeMC As System.Windows.Forms.TabPage
    Friend WithEvents TabPageMW7aMW8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPageManejarACUs As System.Windows.Forms.TabPage
    Friend WithEvents GBRegInv As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btAgregarAccesoEnACUs As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents DTHastaAA As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDesdeAA As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chkVerProcesoMN As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkVerProcesoMC As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipoLogin As System.Windows.Forms.CheckBox
    Friend WithEvents AddTipoDoc As System.Windows.Forms.Button
    Friend WithEvents Separar_Ape_Nom As System.Windows.Forms.Button
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Archivo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btResguardar As System.Windows.Forms.Button
    Friend WithEvents inDUMPFile As System.Windows.Forms.TextBox
    Friend WithEvents BuscarDUMP As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents optApNoCSE As System.Windows.Forms.RadioButton
    Friend WithEvents optApNOMaMa As System.Windows.Forms.RadioButton
    Friend WithEvents optApNoMaMi As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents optSoloTarjetas As System.Windows.Forms.RadioButton
    Friend WithEvents optConPersonas As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePersoOtros As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents ListF2 As System.Windows.Forms.ListBox
    Friend WithEvents ListF1 As System.Windows.Forms.ListBox
    Friend WithEvents GB14 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGenFichPriUlt As System.Windows.Forms.CheckBox
    Friend WithEvents optGenFichManual As System.Windows.Forms.RadioButton
    Friend WithEvents optGenFichComuni As System.Windows.Forms.RadioButton
    Friend WithEvents chkMultipleFS As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents DelRegBajados As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CBIdHuella As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TabOtros As System.Windows.Forms.TabPage
    Friend WithEvents SalvarZENBETECWinINI As System.Windows.Forms.Button
    Friend WithEvents LeerZENBETECWinINI As System.Windows.Forms.Button
    Friend WithEvents IniText As System.Windows.Forms.TextBox
    Friend WithEvents CBQueFile As System.Windows.Forms.ComboBox
    Friend WithEvents VerMC As System.Windows.Forms.GroupBox
    Friend WithEvents LeerMC As System.Windows.Forms.Button
    Friend WithEvents DTMonitor As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkMonitHue As System.Windows.Forms.CheckBox
    Friend WithEvents chkModuloEmails As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents CBPerso As System.Windows.Forms.ComboBox
    Friend WithEvents TabControlPropiedades As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSistemas As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePersonas As System.Windows.Forms.TabPage
    Friend WithEvents TabPageEspeciales As System.Windows.Forms.TabPage
    Friend WithEvents TabPageHerramientas As System.Windows.Forms.TabPage
    Friend WithEvents TabPageUsoTecnico As System.Windows.Forms.TabPage
    Friend WithEvents TabPageBackups As System.Windows.Forms.TabPage
    Friend WithEvents TabPageModulos As System.Windows.Forms.TabPage
    Friend WithEvents InDivi1 As System.Windows.Forms.TextBox
    Friend WithEvents InDivi2 As System.Windows.Forms.TextBox
    Friend WithEvents InDivi3 As System.Windows.Forms.TextBox
    Friend WithEvents InDivi4 As System.Windows.Forms.TextBox
    Friend WithEvents InDivi5 As System.Windows.Forms.TextBox
    Friend WithEvents InDivi6 As System.Windows.Forms.TextBox
    Friend WithEvents InDivi7 As System.Windows.Forms.TextBox
    Friend WithEvents lbExplain As System.Windows.Forms.Label
    Friend WithEvents chkObliApe As System.Windows.Forms.CheckBox
    Friend WithEvents chkObliNom As System.Windows.Forms.CheckBox
    Friend WithEvents chkObliLega As System.Windows.Forms.CheckBox
    Friend WithEvents chkObliDocu As System.Windows.Forms.CheckBox
    Friend WithEvents chkObliTarje As System.Windows.Forms.CheckBox
    Friend WithEvents chkModuloPresentismo As System.Windows.Forms.CheckBox
    Friend WithEvents chkComedor As System.Windows.Forms.CheckBox
    Friend WithEvents UDLenTar As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Relacionar As System.Windows.Forms.Button
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents btIdentificar As System.Windows.Forms.Button
    Friend WithEvents btRecuperar As System.Windows.Forms.Button
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents UnificarIdsPer As System.Windows.Forms.Button
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents TabControlUsoTecnico As System.Windows.Forms.TabControl
    Friend WithEvents VerDMPEvn As System.Windows.Forms.Button
    Friend WithEvents VerDMPMen As System.Windows.Forms.Button
    Friend WithEvents VerDMPHor As System.Windows.Forms.Button
    Friend WithEvents VerDMPFer As System.Windows.Forms.Button
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents btGetFromMC As System.Windows.Forms.Button
    Friend WithEvents CVEmples As System.Windows.Forms.Button
    Friend WithEvents CVEquipos As System.Windows.Forms.Button
    Friend WithEvents ConvertirACUs As System.Windows.Forms.Button
    Friend WithEvents ConvertirHUL As System.Windows.Forms.Button
    Friend WithEvents ConvertirHAB As System.Windows.Forms.Button
    Friend WithEvents ConvertirEVN As System.Windows.Forms.Button
    Friend WithEvents brBorraRepe As System.Windows.Forms.Button
    Friend WithEvents btDelBackup As System.Windows.Forms.Button
End Class
