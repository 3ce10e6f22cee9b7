' Runs a settings form with tabs for people, modules, tools, backups and service. Load copies
' global configuration variables into the controls and fills the fixed combo and list items.
' Mostrar_Paginas_Propiedades then shows or hides tabs by user level and working mode. The change
' handlers copy each control back into its global and set HuboCambios, skipping while Cargando is
' True. FormClosed writes the configuration only when HuboCambios was set, so the handlers and the
' close step share that flag.
Imports Microsoft.Win32
Imports System.Data.OleDb

Partial Public Class Propiedades
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load selects EFMTodas and starts DatoPerso, CBPerso and CBEquipo disabled, so these three
    ''' radio buttons start on the first option.
    ''' </summary>
    Friend WithEvents EFMTodas As System.Windows.Forms.RadioButton
    Friend WithEvents EFMEquipo As System.Windows.Forms.RadioButton
    Friend WithEvents EFMTarje As System.Windows.Forms.RadioButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents DatoPerso As System.Windows.Forms.TextBox
    Friend WithEvents CBEquipo As System.Windows.Forms.ComboBox
    Friend WithEvents chkBajarAlInicio As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents btExtrToACU As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents DTHastaEA As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDesdeEA As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents btReconocer As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents DTHastaRD As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDesdeRD As System.Windows.Forms.DateTimePicker
    Friend WithEvents GenerarTCV As System.Windows.Forms.Button
    Friend WithEvents chkActualizarHora As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageService As System.Windows.Forms.TabPage
    Friend WithEvents lbSolService As System.Windows.Forms.Label
    Friend WithEvents LinkManualCyvaNex As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents LinkPedidoTecnico As System.Windows.Forms.LinkLabel
    Friend WithEvents ChkCumpleaños As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Menus are re-applied before saving so that any mode change made on the form, such as
    ''' switching between people and cards only, is reflected even when nothing is written to disk.
    ''' </summary>
    Private Sub Propiedades_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Habilitar_Menus_Segun_Personas()
        ' HuboCambios is set only by the change handlers, so closing the form without touching a
        ' tracked control skips the save.
        If HuboCambios = True Then
            Salvar_ZENBETECWinINI()
        End If
    End Sub
    Private Sub Propiedades_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Adding a link from 0 to Text.Length makes the whole label text a single link, with the
        ' address string as its LinkData.
        LinkManualCyvaNex.Links.Add(0, LinkManualCyvaNex.Text.Length, "www.ejemplosoft.example/Descargas/CYVANEX_Manual_Del_Usuario.pdf")
        LinkPedidoTecnico.Links.Add(0, LinkPedidoTecnico.Text.Length, "https://www.ejemplosoft.example/Soporte.aspx")
        Label29.Text = "Esta versión de ZENBETECWin tiene la opción de trabajar con personas o solo con las tarjetas. Seleccione en el cuadro de abajo como va a trabajar. En base a su selección se habilitarán los menús y solapas que correspondan. Si ya posee un sistema de liquidación de horas, Ejemplosoft puede ofrecerle una interfáz para el mismo y así no tener que cargar en ambas aplicaciones los datos de las personas. Si va a trabajar con huellas siempre es conveniente operar con personas para una mejor identificación. " & vbCrLf & "Trabajar con personas le posibilitará hacer filtros como para seleccionar grupos con alguna datos en común, como ser: planta, sector, sección, centro de costo, cargo, empresa, sexo, etc. Esto le permitira hacer reportes de determinadas personas sin ncesidad de estar separando del listado las que no desee."
        Label35.Text = "El archivo generado no respeta el formato elegido del archivo de salida de los registros para el proceso en un liquidador de horas. De ser necesaria su modificación, puede editarlo con cuanquier editor de texto o enviarlo por correo a Ejemplosoft con la configuración del registro deseada y lo devolveremos con los cambios."
        lbSolService.Text = "Para solicitar servicio técnico para un equipo o para el software, envíe un correo a service.mail@ejemplosoft.example. A la brevedad recibirá una respuesta con el costo de la visita, la forma de pago y el tiempo de atención. Dicho costo incluye 2 horas de mano de obra y no incluye repuestos, los cuales se evaluarán en el momento de la atención. De solicitar por más de un equipo, se adicionará una hora de mano de obra por cada equipo revisado." & vbCrLf & "En caso de estar fuera del AMBA se recargarán los viáticos correspondientes." & vbCrLf & "Si es un cliente abonado, el servicio incluye repuestos y mano de obra, no viáticos fuera del AMBA y podrá ser atendido telefónicamente, vía remota a través de alguna VPN, Teamviewer® o AnyDesk®. También podrá solicitar servicio a través de nuestra página ingresando al link que se muestra debajo. " & vbCrLf & "Si lo cree conveniente solicite una cotización por los diferentes tipos de abonos al servicio técnico, tanto de hardware como de software."
        Label28.Text = "La huella se identificara con la tarjeta. Seleccione que dato será la tarjeta." & vbCrLf & "Si cambia el dato, se cambiará la 'Tarjeta 1' a todas las personas dependiendo de la selección"
        lbExplain.Text = "Coloque el nombre que desee en las divisiones de personas" & vbCrLf & "Ejemplo: Categoría, Sección, Sector, Centro de costo, Cargo, Planta, Empresa. " & vbCrLf & "Esto será utilizado para armar filtros de búsqueda o de exportación de información." & vbCrLf & "La primera división (División 1) se utilizará para definir a que personas se le aplicara el control de presentismo. Sugerimos llamarla 'Categoría'"
        InDivi1.Text = TituDivision1
        InDivi2.Text = TituDivision2
        InDivi3.Text = TituDivision3
        InDivi4.Text = TituDivision4
        InDivi5.Text = TituDivision5
        InDivi6.Text = TituDivision6
        InDivi7.Text = TituDivision7
        ' Surname, file number and card are always checked here, while name and document follow
        ' their saved flags.
        chkObliApe.Checked = True
        chkObliNom.Checked = ObliNombre
        chkObliLega.Checked = True
        chkObliDocu.Checked = ObliTNDoc
        chkObliTarje.Checked = True
        ChkCumpleaños.Checked = VerCumples
        chkOtrasMarcas.Checked = OtrasMarcas
        chkModuloPresentismo.Checked = ModuloPresentismo
        chkComedor.Checked = ModuloComedor
        chkModuloHorarios.Checked = ModuloControlHorario
        chkModuloEmails.Checked = ModuloEmails
        chkModuloVisitas.Checked = ModuloVisitas
        chkModuloComedor.Checked = ModuloComedor
        chkTipoLogin.Checked = TipoLoginAD
        chkNoBorrarFichadas.Checked = NoBorrarFichadas
        chkEliminarRepetidas.Checked = EliminarRepetidas
        chkPermitirBajadas.Checked = PermitirBajadas
        ' BajarAlInicio is a string, not a Boolean: any non-empty value counts as enabled, and the
        ' handler below stores a date stamp when checked.
        chkBajarAlInicio.Checked = BajarAlInicio <> ""
        optConPersonas.Checked = Not SinPersonas
        optSoloTarjetas.Checked = SinPersonas
        optGenFichComuni.Checked = GenFichComuni
        optGenFichManual.Checked = Not GenFichComuni
        chkGenFichPriUlt.Checked = GenFichPriUlt
        chkMultipleFS.Checked = MultiplesFS
        chkActualizarHora.Checked = ActualizarSiempreHora
        chkMonitHue.Checked = MonitHue
        inNumSuc.Value = NumeroDeSucursal
        ' In cards-only mode, attendance and schedule modules need person data, so they are
        ' unchecked and locked. If the handlers return early while Cargando is True, the globals
        ' keep their values.
        If SinPersonas = True Then
            chkModuloPresentismo.Enabled = False
            chkModuloHorarios.Enabled = False
            chkModuloPresentismo.Checked = False
            chkModuloHorarios.Checked = False
        Else
            chkModuloPresentismo.Enabled = True
            chkModuloHorarios.Enabled = True
        End If
        UDLenTar.Value = LenTar
        CBQCampo.Items.Clear()
        CBQCampo.Items.Add("Nombre de la persona (32 caracteres)")
        CBQCampo.Items.Add("Legajo (12 caracteres)")
        CBQCampo.Items.Add("Documento (20 caracteres)")

        CBQPongo.Items.Clear()
        CBQPongo.Items.Add("Apellido, nombre")
        CBQPongo.Items.Add("Nombre Apellido")
        CBQPongo.Items.Add("Documento")
        CBQPongo.Items.Add("Legajo")
        CBQPongo.Items.Add(TituDivision1)
        CBQPongo.Items.Add(TituDivision2)
        CBQPongo.Items.Add(TituDivision3)
        CBQPongo.Items.Add(TituDivision4)
        CBQPongo.Items.Add(TituDivision5)
        CBQPongo.Items.Add(TituDivision6)
        CBQPongo.Items.Add(TituDivision7)
        DTDesde.Value = Now.AddDays(-30)
        DTHasta.Value = Now
        DTEliminar.Value = Now.AddYears(-1)
        chkModuloHorarios.Enabled = ModuloPresentismo And Not SinPersonas
        GroupBox6.Visible = ModuloPresentismo
        ' Menu visibility on the other form is synced on every open, not only when the module
        ' setting changes.
        My.Forms.CyvaNex.menuControlDeComedor.Visible = ModuloComedor
        Chequear_Fichadas_Externas()
        ArchivoList.Items.Add("Personas")
        ArchivoList.Items.Add("Divisiones de personas")
        ArchivoList.Items.Add("Filtros de personas")
        ArchivoList.Items.Add("Equipos")
        ArchivoList.Items.Add("Códigos de registros")
        ArchivoList.Items.Add("Listas de habilitados")
        ArchivoList.Items.Add("Menús de comedor")
        ArchivoList.Items.Add("Horarios")
        ArchivoList.Items.Add("Históricos de horarios")
        ArchivoList.Items.Add("Parámetros del sistema")
        ArchivoList.Items.Add("Perfiles de usuarios")
        ArchivoList.Items.Add("Usuarios")
        ' ComoSeIngresanNoAp selects the name-entry style: 0 picks optApNoCSE, 1 picks
        ' optApNoMaMi, and any other value falls through to optApNOMaMa.
        If ComoSeIngresanNoAp = 0 Then
            optApNoCSE.Checked = True
        Else
            If ComoSeIngresanNoAp = 1 Then
                optApNoMaMi.Checked = True
            Else
                optApNOMaMa.Checked = True
            End If
        End If
        CBIdHuella.Items.Clear()
        CBIdHuella.Items.Add("Tarjeta 1")
        CBIdHuella.Items.Add("Legajo")
        CBIdHuella.Items.Add("Documento")
        CBIdHuella.Items.Add("Id")
        ' The item order above must match the stored index: 0 Tarjeta 1, 1 Legajo, 2 Documento, 3
        ' Id. A stored value outside -1 to 3 makes SelectedIndex throw
        ' ArgumentOutOfRangeException.
        CBIdHuella.SelectedIndex = QueIdentificaHuella
        Mostrar_Paginas_Propiedades()
        CBQueFile.Items.Clear()
        ' Each item holds a caption, 200 spaces and then the full path. The padding pushes the
        ' path well past the visible caption while keeping it in the item text.
        CBQueFile.Items.Add("Configuración" & Space(200) & DirIni & "ZENBETECWin.ini")
        CBQueFile.Items.Add("Personas" & Space(200) & DirFiles & "Personas.txt")
        CBQueFile.Items.Add("Divisiones" & Space(200) & DirFiles & "Divisiones.txt")
        CBQueFile.Items.Add("Equipos" & Space(200) & DirFiles & "Equipos.txt")
        CBQueFile.Items.Add("Códigos de fichadas" & Space(200) & DirFiles & "FileCodeFich.txt")
        CBQueFile.Items.Add("Precios x categoria" & Space(200) & DirFiles & "PrecioCate.txt")
        ' Tab visibility depends on SinPersonas and UserLevel, which are set before this point, so
        ' the call has to come after the globals are read.
        Habilitar_Menus_Segun_Personas()
        Call Cargar_CBEquipo()
        DatoPerso.Enabled = False
        CBPerso.Enabled = False
        CBEquipo.Enabled = False
        EFMTodas.Checked = True
        Label27.Text = ""
        ' Cargando is cleared only after every control has been filled. Any CheckedChanged or
        ' ValueChanged raised by the assignments above sees the earlier value of the flag.
        Cargando = False
    End Sub
    ''' <summary>
    ''' Every page is detached first and then reattached in a fixed sequence. The tab order
    ''' therefore always matches the assignment order below, whatever order the pages had before.
    ''' Setting Parent to Nothing is how a page is hidden.
    ''' </summary>
    Public Sub Mostrar_Paginas_Propiedades()
        TabPagePersonas.Parent = Nothing
        TabPageUsoTecnico.Parent = Nothing
        TabPageHerramientas.Parent = Nothing
        TabPageEspeciales.Parent = Nothing
        TabPageModulos.Parent = Nothing
        TabPageBackups.Parent = Nothing
        TabPageBackups.Parent = Nothing
        TabPageService.Parent = Nothing
        TabPageSistemas.Parent = TabControlPropiedades
        ' A page is shown only when IIf returns the tab control. Pages that get Nothing stay
        ' detached from the earlier clearing.
        TabPagePersonas.Parent = IIf(SinPersonas = True, Nothing, TabControlPropiedades)
        TabPageEspeciales.Parent = TabControlPropiedades
        ' Worked levels: 9999 sees Herramientas and UsoTecnico but not Modulos. 9998 sees all
        ' three. 1 sees only Herramientas. Any other level below 9998 sees none of them.
        TabPageHerramientas.Parent = IIf(UserLevel >= 9998 Or UserLevel = 1, TabControlPropiedades, Nothing)
        TabPageUsoTecnico.Parent = IIf(UserLevel >= 9998, TabControlPropiedades, Nothing)
        TabPageBackups.Parent = TabControlPropiedades
        TabPageModulos.Parent = IIf(UserLevel = 9998, TabControlPropiedades, Nothing)
        TabPageService.Parent = TabControlPropiedades
        Habilitar_Menus_Segun_Personas()
    End Sub
    ''' <summary>
    ''' On Enter, renames division 1 wherever its old title appears as a report column description.
    ''' The access table is scanned over indices 0 to 18 and the attendance table over 0 to 12, so
    ''' both arrays must hold at least that many entries.
    ''' </summary>
    Private Sub InDivi1_KeyDown(sender As Object, e As KeyEventArgs) Handles InDivi1.KeyDown
        If e.KeyCode = Keys.Enter Then
            For x As Integer = 0 To 18
                ' Only the first entry whose description equals the old title is replaced, because
                ' of Exit For. The match is an exact string comparison.
                If DatosInfAcc(x).Descripcion = TituDivision1 Then
                    DatosInfAcc(x).Descripcion = InDivi1.Text
                    Exit For
                End If
            Next
            For x As Integer = 0 To 12
                If DatosInfPre(x).Descripcion = TituDivision1 Then
                    DatosInfPre(x).Descripcion = InDivi1.Text
                    Exit For
                End If
            Next
            ' The global title changes last because both loops search by the old title. Updating
            ' it first would make the searches miss.
            TituDivision1 = InDivi1.Text
        End If
    End Sub
    ''' <summary>
    ''' Same rename as division 1, applied to division 2's title.
    ''' </summary>
    Private Sub InDivi2_KeyDown(sender As Object, e As KeyEventArgs) Handles InDivi2.KeyDown
        If e.KeyCode = Keys.Enter Then
            For x As Integer = 0 To 18
                If DatosInfAcc(x).Descripcion = TituDivision2 Then
                    DatosInfAcc(x).Descripcion = InDivi2.Text
                    Exit For
                End If
            Next
            For x As Integer = 0 To 12
                If DatosInfPre(x).Descripcion = TituDivision2 Then
                    DatosInfPre(x).Descripcion = InDivi2.Text
                    Exit For
                End If
            Next
            TituDivision2 = InDivi2.Text
        End If
    End Sub
    ''' <summary>
    ''' Same rename applied to division 3's title.
    ''' </summary>
    Private Sub InDivi3_KeyDown(sender As Object, e As KeyEventArgs) Handles InDivi3.KeyDown
        If e.KeyCode = Keys.Enter Then
            For x As Integer = 0 To 18
                If DatosInfAcc(x).Descripcion = TituDivision3 Then
                    DatosInfAcc(x).Descripcion = InDivi3.Text
                    Exit For
                End If
            Next
            For x As Integer = 0 To 12
                If DatosInfPre(x).Descripcion = TituDivision3 Then
                    DatosInfPre(x).Descripcion = InDivi3.Text
                    Exit For
                End If
            Next
            TituDivision3 = InDivi3.Text
        End If
    End Sub
    ''' <summary>
    ''' Same rename applied to division 4's title.
    ''' </summary>
    Private Sub InDivi4_KeyDown(sender As Object, e As KeyEventArgs) Handles InDivi4.KeyDown
        If e.KeyCode = Keys.Enter Then
            For x As Integer = 0 To 18
                If DatosInfAcc(x).Descripcion = TituDivision4 Then
                    DatosInfAcc(x).Descripcion = InDivi4.Text
                    Exit For
                End If
            Next
            For x As Integer = 0 To 12
                If DatosInfPre(x).Descripcion = TituDivision4 Then
                    DatosInfPre(x).Descripcion = InDivi4.Text
                    Exit For
                End If
            Next
            TituDivision4 = InDivi4.Text
        End If
    End Sub
    ''' <summary>
    ''' The same rename for divisions 5 to 7.
    ''' </summary>
    Private Sub InDivi5_KeyDown(sender As Object, e As KeyEventArgs) Handles InDivi5.KeyDown, InDivi6.KeyDown, InDivi7.KeyDown
        ' Any key other than Enter leaves the titles untouched, so typing alone changes nothing
        ' until Enter is pressed.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' The sender test decides which title variable is passed ByRef, so exactly one division is
        ' renamed per key press.
        If sender Is InDivi5 Then Renombrar_Division(TituDivision5, InDivi5.Text)
        If sender Is InDivi6 Then Renombrar_Division(TituDivision6, InDivi6.Text)
        If sender Is InDivi7 Then Renombrar_Division(TituDivision7, InDivi7.Text)
    End Sub
    ''' <summary>
    ''' Holds the shared rename logic for divisions 5 to 7 and matches the inline loops of divisions
    ''' 1 to 4. Titulo is ByRef so the final assignment writes the new title back into the caller's
    ''' variable.
    ''' </summary>
    Private Sub Renombrar_Division(ByRef Titulo As String, ByVal Nuevo As String)
        For x As Integer = 0 To 18
            If DatosInfAcc(x).Descripcion = Titulo Then
                DatosInfAcc(x).Descripcion = Nuevo
                Exit For
            End If
        Next
        For x As Integer = 0 To 12
            If DatosInfPre(x).Descripcion = Titulo Then
                DatosInfPre(x).Descripcion = Nuevo
                Exit For
            End If
        Next
        ' This assignment comes after both searches, for the same reason as in the inline
        ' handlers: the lookups need the old title.
        Titulo = Nuevo
    End Sub

    ''' <summary>
    ''' Like the other handlers here, returns early while Cargando is True, so only user changes
    ''' mark the configuration as modified.
    ''' </summary>
    Private Sub chkObliNom_CheckedChanged(sender As Object, e As EventArgs) Handles chkObliNom.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ObliNombre = chkObliNom.Checked
    End Sub

    Private Sub chkObliDocu_CheckedChanged(sender As Object, e As EventArgs) Handles chkObliDocu.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ObliTNDoc = chkObliDocu.Checked
    End Sub

    Private Sub UDLenTar_ValueChanged(sender As Object, e As EventArgs) Handles UDLenTar.ValueChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ' The up-down Value is a Decimal and is converted implicitly when stored in LenTar.
        LenTar = UDLenTar.Value
    End Sub

    Private Sub chkBajarAlInicio_CheckedChanged(sender As Object, e As EventArgs) Handles chkBajarAlInicio.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ' Checking stores today's date as an eight-digit year, month and day string. Unchecking
        ' stores an empty string, which Load reads back as unchecked.
        BajarAlInicio = IIf(chkBajarAlInicio.Checked, Format(Now, "yyyyMMdd"), "")
    End Sub

    ''' <summary>
    ''' Turning attendance on or off also shows or hides GroupBox6 and enables or disables the
    ''' schedule module. This keeps the same rule Load applies: schedules depend on attendance.
    ''' </summary>
    Private Sub chkModuloPresentismo_CheckedChanged(sender As Object, e As EventArgs) Handles chkModuloPresentismo.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ModuloPresentismo = chkModuloPresentismo.Checked
        GroupBox6.Visible = ModuloPresentismo
        chkModuloHorarios.Enabled = ModuloPresentismo
        ' After the global is updated, the other form is asked to refresh its options, so it reads
        ' the new ModuloPresentismo value.
        CyvaNex.Setear_Opciones()
    End Sub

End Class
