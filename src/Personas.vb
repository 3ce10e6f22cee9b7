' Person-maintenance form that fills its fixed controls on load and shows or hides fields
' according to the enabled modules and the configured devices. Each time it is activated it
' rebuilds the division and filter combos from shared arrays and redisplays the selected person.
' Division and schedule combo items carry the record id after 100 spaces of padding behind the
' visible name. Load runs once before the first activation, so the schedule list is built once,
' while divisions and filters are rebuilt every time the form regains focus.
Partial Public Class Personas
    Inherits System.Windows.Forms.Form

    Friend WithEvents EliminarCH As System.Windows.Forms.Button
    Friend WithEvents lbHorario As System.Windows.Forms.Label
    Friend WithEvents AgregarCH As System.Windows.Forms.Button
    Friend WithEvents Horario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Desde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IdHorario As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModificarCH As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents JornadaUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents BuscarPer As System.Windows.Forms.Button
    Friend WithEvents chkT2ConHuella As System.Windows.Forms.CheckBox
    Friend WithEvents TimerSave As System.Windows.Forms.Timer
    Friend WithEvents DTEgreso As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents DTIngreso As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents inPaswZK As System.Windows.Forms.TextBox
    Friend WithEvents lbIdPersona As System.Windows.Forms.Label
    Friend WithEvents lbSelFiltro As System.Windows.Forms.Label
    Friend WithEvents menuAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuAceptar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuRefrescar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuImportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip

    ''' <summary>
    ''' Set just before the selected person is redisplayed on activation; nothing here clears it
    ''' again.
    ''' </summary>
    Dim Activando As Boolean
    Dim Cargando As Boolean

    Private Sub Personas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cargar_Controles()
        ' Cleared only after the labels and combos have been filled.
        Cargando = False

        ' Taking the date part of now drops the time, so the default start is
        ' tomorrow with no time part.
        Me.DTChHDesde.Value = Now.Date.AddDays(1)

        ' The working-day controls are shown only when the attendance module is enabled.
        Me.JornadaUD.Visible = ModuloPresentismo
        Me.Label19.Visible = ModuloPresentismo
        Me.Label23.Visible = ModuloPresentismo

        Me.Label26.Visible = False
        Me.inPaswZK.Visible = False
        ' One device whose type begins with ZK is enough to turn on OtrasMarcas and the ZK
        ' password field; nothing here turns them back off.
        For J = 1 To MaxEquipos
            If Strings.Left(Equipo(J).TipoEqu, 2) = "ZK" Then
                OtrasMarcas = True
                Me.Label26.Visible = True
                Me.inPaswZK.Visible = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs each time the form gains focus, so the combos are rebuilt from the current contents of
    ''' the shared arrays.
    ''' </summary>
    Private Sub Personas_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Cargar_Divisiones_Local()
        Cargar_Filtros_Local()
        If PersonasFormateadas = True Then Cargar_Personas_Local(True)
        If PerList.SelectedIndex >= 0 Then
            Activando = True
            Mostrar_Datos_De_Esta_Persona()
        End If
        If ModuloControlHorario = True Then
            ' Setting Parent attaches the schedule tab page to the tab control or detaches it,
            ' which is how the tab is shown or removed.
            TabPage3.Parent = TabControl1
        Else
            TabPage3.Parent = Nothing
        End If
        ' The internal id label appears only for user level 9998 and above.
        lbIdPersona.Visible = UserLevel >= 9998
        ' When persons are identified by fingerprint, the first card field is locked.
        If QueIdentificaHuella > 0 Then
            inTarjeta1.Enabled = False
        Else
            inTarjeta1.Enabled = True
        End If
    End Sub

    Private Sub Cargar_Controles()
        Label7.Text = TituDivision1
        Label8.Text = TituDivision2
        Label9.Text = TituDivision3
        Label10.Text = TituDivision4
        Label11.Text = TituDivision5
        Label12.Text = TituDivision6
        Label13.Text = TituDivision7
        CBSexo.Items.Clear()
        CBSexo.Items.Add("Femenino")
        CBSexo.Items.Add("Masculino")
        CBSexo.Items.Add("Otro")
        CBSexo.Items.Add("Todos")
        inTarjeta1.MaxLength = LenTar
        inTarjeta2.MaxLength = LenTar
        If ModuloControlHorario = True Then
            Cargar_Horarios_Local()
        End If
    End Sub

    Private Sub Cargar_Divisiones_Local()
        Dim CB As ComboBox
        For j = 1 To 7
            ' Each combo first gets an entry that shows blank text and ends in id 0, so a person
            ' can have no division at that level.
            CB = Choose(j, CBDivision1, CBDivision2, CBDivision3, CBDivision4, CBDivision5, CBDivision6, CBDivision7)
            CB.Items.Clear()
            CB.Items.Add(Space(100) & "0")
        Next
        For J = 1 To MaxDivis
            If Not DatoDivis(J).Nombre = "" Then
                ' Tipo must be 1 to 7 to pick a combo. For example, a division named Ventas with
                ' IdD 12 and Tipo 3 is added to CBDivision3 as Ventas, then 100 spaces, then 12.
                CB = Choose(DatoDivis(J).Tipo, CBDivision1, CBDivision2, CBDivision3, CBDivision4, CBDivision5, CBDivision6, CBDivision7)
                CB.Items.Add(DatoDivis(J).Nombre & Space(100) & DatoDivis(J).IdD)
            End If
        Next
    End Sub

    Private Sub Cargar_Filtros_Local()
        Dim A As Boolean
        CBFiltros.Items.Clear()
        ' Stops at the first empty name, so filters stored after a gap in the 100 slots are not
        ' listed.
        For J = 1 To 100
            A = Not (FiltrosPer(J).Nombre = "")
            If A Then
                CBFiltros.Items.Add(FiltrosPer(J).Nombre)
            Else
                Exit For
            End If
        Next
        A = CBFiltros.Items.Count > 0
        ' Selects the first filter when there is one; with no filters, the combo is left with
        ' nothing selected.
        If A Then CBFiltros.SelectedIndex = 0
    End Sub

    Private Sub Cargar_Horarios_Local()
        If ModuloControlHorario Then
            ' Lists only the active schedules among the 512 slots, in the same name, padding and
            ' id format. The list is not cleared first, so it is filled only once, from Load.
            For J = 1 To 512
                If strHorario(J).Activo Then CBChHorarios.Items.Add(strHorario(J).Nombre & Space(100) & strHorario(J).Id)
            Next
            ' No schedule is selected at first.
            CBChHorarios.SelectedIndex = -1
            Me.TabPage3.Visible = True
        Else
            Me.TabPage3.Visible = False
        End If
    End Sub

End Class
