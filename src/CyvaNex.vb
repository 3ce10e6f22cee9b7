''' <summary>
''' Ventana principal (MDI). La aplicación arma y lee los datos (App_Inicio) antes de crearla y,
''' cuando se muestra, llama a Comenzar_Sesion.
''' </summary>
Public Class CyvaNex
    Dim HoraDeInicio As String = ""

    ''' <summary>
    ''' Chequea la licencia, inicia la sesión, aplica las opciones y arranca la comunicación
    ''' automática; al final muestra la bienvenida.
    ''' </summary>
    Public Sub Comenzar_Sesion()
        If Licencia = "" Then
            Licenciar.MdiParent = Me
            Licenciar.Show()
        Else
            Chequear_Validez_Licencia()
        End If
        Iniciar_Sesion()
        Setear_Opciones()
        Preparar_Proxima_Comunicacion()
        HoraDeInicio = Format(Now, "HH:mm")
        Timer2.Enabled = True
        If BajarAlInicio <> "" Then Abrir(Comunicador)
        If Mostrar_Bienvenida Then Abrir(Welcome)
    End Sub

    ''' <summary>
    ''' Aplica los módulos, la sesión y las otras marcas a los menús, y luego la visibilidad según
    ''' se trabaje con personas o con tarjetas.
    ''' </summary>
    Public Sub Setear_Opciones()
        menuCambioDeClave.Visible = Not TipoLoginAD
        menuCambioDeUsuario.Visible = Not TipoLoginAD
        MenuCerrarSesión.Visible = Not TipoLoginAD
        menuAdministrarHuellas.Enabled = OtrasMarcas
        menuAdminHuellas.Enabled = OtrasMarcas
        Habilitar_Menus_Segun_Personas()
    End Sub

    Private Sub Abrir(ByVal Formulario As Form)
        Formulario.MdiParent = Me
        Formulario.Show()
        Formulario.BringToFront()
    End Sub

    ''' <summary>
    ''' Comunicación automática: a la hora programada abre el comunicador, que cuenta 30 segundos y
    ''' baja los equipos.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Dim Hora As String
        If Not Comunicacion_Automatica Or FormComunicadorActivo Then Exit Sub
        Hora = IIf(InStr(CadaCuantoComunico, "Cada 24 horas") > 0, Strings.Right(CadaCuantoComunico, 5), ProximaComunicacion)
        SBComuProg.Text = "Próxima comunicación: " & Hora
        ' El minuto en que arrancó no cuenta: tras una pasada automática la aplicación se reinicia.
        If Format(Now, "HH:mm") = Hora And Hora <> HoraDeInicio Then
            Comunicando = True
            Abrir(Comunicador)
        End If
    End Sub

    Private Sub menuEquipos_Click(sender As Object, e As EventArgs) Handles menuEquipos.Click
        Abrir(Equipos)
    End Sub

    Private Sub menuComunicador_Click(sender As Object, e As EventArgs) Handles menuComunicador.Click
        Abrir(Comunicador)
    End Sub

    Private Sub menuFichCodes_Click(sender As Object, e As EventArgs) Handles menuFichCodes.Click
        Abrir(FichCodes)
    End Sub

    Private Sub menuTimbres_Click(sender As Object, e As EventArgs) Handles menuTimbres.Click
        Abrir(TimbresSirenas)
    End Sub

    Private Sub menuPropiedades_Click(sender As Object, e As EventArgs) Handles menuPropiedades.Click
        Abrir(Propiedades)
    End Sub

    Private Sub menuSalir_Click(sender As Object, e As EventArgs) Handles menuSalir.Click
        Me.Close()
    End Sub

    Private Sub menuPersonas_Click(sender As Object, e As EventArgs) Handles menuPersonas.Click
        Abrir(Personas)
    End Sub

    Private Sub menuHorarios_Click(sender As Object, e As EventArgs) Handles menuHorarios.Click
        Abrir(Horarios)
    End Sub

    Private Sub menuAsigGrupales_Click(sender As Object, e As EventArgs) Handles menuAsigGrupales.Click
        Abrir(AsigGrupales)
    End Sub

    Private Sub menuUnificarDivi_Click(sender As Object, e As EventArgs) Handles menuUnificarDivi.Click
        Abrir(UnificarDivi)
    End Sub

    Private Sub menuHabilitadosXAcceso_Click(sender As Object, e As EventArgs) Handles menuHabilitadosXAcceso.Click
        Abrir(HabiXAcceso)
    End Sub

    Private Sub menuHabilitacionIndividual_Click(sender As Object, e As EventArgs) Handles menuHabilitacionIndividual.Click
        Abrir(HabiXPerso)
    End Sub

    Private Sub menuHabilitarTarjetas_Click(sender As Object, e As EventArgs) Handles menuHabilitarTarjetas.Click
        Abrir(HabiXTarjeta)
    End Sub

    Private Sub menuInformePersentismo_Click(sender As Object, e As EventArgs) Handles menuInformePersentismo.Click
        Abrir(InformesPres)
    End Sub

    Private Sub menuRecuFich_Click(sender As Object, e As EventArgs) Handles menuRecuFich.Click
        Abrir(RecuFich)
    End Sub

    Private Sub menuFormatoReg_Click(sender As Object, e As EventArgs) Handles menuFormatoReg.Click
        If MultiplesFS Then
            Abrir(FormatoReg_MF)
        Else
            Abrir(FormatoReg)
        End If
    End Sub

    Private Sub menuCambioDeClave_Click(sender As Object, e As EventArgs) Handles menuCambioDeClave.Click
        Cambiar_Clave()
    End Sub

    Private Sub menuCambioDeUsuario_Click(sender As Object, e As EventArgs) Handles menuCambioDeUsuario.Click, MenuCerrarSesión.Click
        For Each Hijo As Form In Me.MdiChildren
            Hijo.Close()
        Next
        Iniciar_Sesion()
        Setear_Opciones()
    End Sub

    Private Sub menuBienvenida_Click(sender As Object, e As EventArgs) Handles menuBienvenida.Click
        Abrir(Welcome)
    End Sub
End Class

Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            DirApp = System.Windows.Forms.Application.StartupPath & IO.Path.DirectorySeparatorChar
            App_Inicio()
            Me.MainForm = Global.CyvaNex.CyvaNex
            AddHandler Me.MainForm.Shown, Sub() Global.CyvaNex.CyvaNex.Comenzar_Sesion()
        End Sub
    End Class
End Namespace
