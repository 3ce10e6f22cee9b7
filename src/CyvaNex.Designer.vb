<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CyvaNex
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuArchivo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEquipos = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuComunicador = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFichCodes = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuTimbres = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuPropiedades = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSalir = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPersonasTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPersonas = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHorarios = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAsigGrupales = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuUnificarDivi = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuVisitas = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHabilitaciones = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHabilitadosXAcceso = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHabilitacionIndividual = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHabilitarTarjetas = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuAdministrarHuellas = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAdminHuellas = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInformes = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInformePersentismo = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInformeTodos = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuInformesTarjetas = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuRecuFich = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFormatoReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuControlDeComedor = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSesion = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuCambioDeClave = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuCambioDeUsuario = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCerrarSesión = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuAyuda = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuBienvenida = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.SBUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SBComuProg = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuArchivo, Me.menuPersonasTop, Me.menuHabilitaciones, Me.menuInformes, Me.menuSesion, Me.menuAyuda})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1024, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'menuArchivo
        '
        Me.menuArchivo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEquipos, Me.menuComunicador, Me.menuFichCodes, Me.menuTimbres, Me.ToolStripSeparator3, Me.menuPropiedades, Me.menuSalir})
        Me.menuArchivo.Name = "menuArchivo"
        Me.menuArchivo.Text = "Archivo"
        '
        'menuEquipos
        '
        Me.menuEquipos.Name = "menuEquipos"
        Me.menuEquipos.Text = "Equipos"
        '
        'menuComunicador
        '
        Me.menuComunicador.Name = "menuComunicador"
        Me.menuComunicador.Text = "Comunicación con equipos"
        '
        'menuFichCodes
        '
        Me.menuFichCodes.Name = "menuFichCodes"
        Me.menuFichCodes.Text = "Códigos de fichadas"
        '
        'menuTimbres
        '
        Me.menuTimbres.Name = "menuTimbres"
        Me.menuTimbres.Text = "Timbres o sirenas"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'menuPropiedades
        '
        Me.menuPropiedades.Name = "menuPropiedades"
        Me.menuPropiedades.Text = "Propiedades"
        '
        'menuSalir
        '
        Me.menuSalir.Name = "menuSalir"
        Me.menuSalir.Text = "Salir"
        '
        'menuPersonasTop
        '
        Me.menuPersonasTop.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuPersonas, Me.menuHorarios, Me.menuAsigGrupales, Me.menuUnificarDivi, Me.menuVisitas})
        Me.menuPersonasTop.Name = "menuPersonasTop"
        Me.menuPersonasTop.Text = "Personas"
        '
        'menuPersonas
        '
        Me.menuPersonas.Name = "menuPersonas"
        Me.menuPersonas.Text = "Personas"
        '
        'menuHorarios
        '
        Me.menuHorarios.Name = "menuHorarios"
        Me.menuHorarios.Text = "Horarios"
        '
        'menuAsigGrupales
        '
        Me.menuAsigGrupales.Name = "menuAsigGrupales"
        Me.menuAsigGrupales.Text = "Asignaciones grupales"
        '
        'menuUnificarDivi
        '
        Me.menuUnificarDivi.Name = "menuUnificarDivi"
        Me.menuUnificarDivi.Text = "Unificar divisiones"
        '
        'menuVisitas
        '
        Me.menuVisitas.Name = "menuVisitas"
        Me.menuVisitas.Text = "Visitas"
        '
        'menuHabilitaciones
        '
        Me.menuHabilitaciones.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHabilitadosXAcceso, Me.menuHabilitacionIndividual, Me.menuHabilitarTarjetas, Me.ToolStripSeparator1, Me.menuAdministrarHuellas, Me.menuAdminHuellas})
        Me.menuHabilitaciones.Name = "menuHabilitaciones"
        Me.menuHabilitaciones.Text = "Habilitaciones"
        '
        'menuHabilitadosXAcceso
        '
        Me.menuHabilitadosXAcceso.Name = "menuHabilitadosXAcceso"
        Me.menuHabilitadosXAcceso.Text = "Habilitados por acceso"
        '
        'menuHabilitacionIndividual
        '
        Me.menuHabilitacionIndividual.Name = "menuHabilitacionIndividual"
        Me.menuHabilitacionIndividual.Text = "Habilitación individual"
        '
        'menuHabilitarTarjetas
        '
        Me.menuHabilitarTarjetas.Name = "menuHabilitarTarjetas"
        Me.menuHabilitarTarjetas.Text = "Habilitar tarjetas"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'menuAdministrarHuellas
        '
        Me.menuAdministrarHuellas.Name = "menuAdministrarHuellas"
        Me.menuAdministrarHuellas.Text = "Administrar huellas"
        '
        'menuAdminHuellas
        '
        Me.menuAdminHuellas.Name = "menuAdminHuellas"
        Me.menuAdminHuellas.Text = "Administrar huellas"
        '
        'menuInformes
        '
        Me.menuInformes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuInformePersentismo, Me.menuInformeTodos, Me.menuInformesTarjetas, Me.menuRecuFich, Me.menuFormatoReg, Me.ToolStripSeparator2, Me.menuControlDeComedor})
        Me.menuInformes.Name = "menuInformes"
        Me.menuInformes.Text = "Informes"
        '
        'menuInformePersentismo
        '
        Me.menuInformePersentismo.Name = "menuInformePersentismo"
        Me.menuInformePersentismo.Text = "Informes de presentismo"
        '
        'menuInformeTodos
        '
        Me.menuInformeTodos.Name = "menuInformeTodos"
        Me.menuInformeTodos.Text = "Informe de accesos"
        '
        'menuInformesTarjetas
        '
        Me.menuInformesTarjetas.Name = "menuInformesTarjetas"
        Me.menuInformesTarjetas.Text = "Informe de accesos por tarjeta"
        '
        'menuRecuFich
        '
        Me.menuRecuFich.Name = "menuRecuFich"
        Me.menuRecuFich.Text = "Recuperador de fichadas"
        '
        'menuFormatoReg
        '
        Me.menuFormatoReg.Name = "menuFormatoReg"
        Me.menuFormatoReg.Text = "Archivo de salida de registros"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'menuControlDeComedor
        '
        Me.menuControlDeComedor.Name = "menuControlDeComedor"
        Me.menuControlDeComedor.Text = "Control de comedor"
        '
        'menuSesion
        '
        Me.menuSesion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuCambioDeClave, Me.menuCambioDeUsuario, Me.MenuCerrarSesión})
        Me.menuSesion.Name = "menuSesion"
        Me.menuSesion.Text = "Sesión"
        '
        'menuCambioDeClave
        '
        Me.menuCambioDeClave.Name = "menuCambioDeClave"
        Me.menuCambioDeClave.Text = "Cambio de clave"
        '
        'menuCambioDeUsuario
        '
        Me.menuCambioDeUsuario.Name = "menuCambioDeUsuario"
        Me.menuCambioDeUsuario.Text = "Cambio de usuario"
        '
        'MenuCerrarSesión
        '
        Me.MenuCerrarSesión.Name = "MenuCerrarSesión"
        Me.MenuCerrarSesión.Text = "Cerrar sesión"
        '
        'menuAyuda
        '
        Me.menuAyuda.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuBienvenida})
        Me.menuAyuda.Name = "menuAyuda"
        Me.menuAyuda.Text = "Ayuda"
        '
        'menuBienvenida
        '
        Me.menuBienvenida.Name = "menuBienvenida"
        Me.menuBienvenida.Text = "Bienvenida"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SBUsuario, Me.SBComuProg})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 706)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1024, 22)
        Me.StatusStrip1.TabIndex = 1
        '
        'SBUsuario
        '
        Me.SBUsuario.Name = "SBUsuario"
        Me.SBUsuario.Size = New System.Drawing.Size(200, 17)
        Me.SBUsuario.Text = "Usuario: "
        '
        'SBComuProg
        '
        Me.SBComuProg.Name = "SBComuProg"
        Me.SBComuProg.Size = New System.Drawing.Size(300, 17)
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'CyvaNex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 728)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "CyvaNex"
        Me.Text = "CyvaNex - Control de accesos y presentismo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents menuArchivo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuEquipos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuComunicador As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFichCodes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuTimbres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuPropiedades As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPersonasTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuPersonas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHorarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAsigGrupales As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuUnificarDivi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuVisitas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHabilitaciones As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHabilitadosXAcceso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHabilitacionIndividual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuHabilitarTarjetas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuAdministrarHuellas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAdminHuellas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInformes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInformePersentismo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInformeTodos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuInformesTarjetas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuRecuFich As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFormatoReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuControlDeComedor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuSesion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCambioDeClave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCambioDeUsuario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCerrarSesión As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAyuda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuBienvenida As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents SBUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SBComuProg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
End Class
