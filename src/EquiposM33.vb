''' <summary>
''' Definición de un equipo: datos de conexión y tabla de códigos de registros válidos. Equipos la
''' abre para agregar (inSerie editable) o para editar (inSerie de solo lectura y DescriEquipo con
''' "Descripción (serie)"). EquiposRegis, EquiposLT8 y EquiposZK son este mismo formulario para
''' los otros modelos.
''' </summary>
Public Class EquiposM33
    ''' <summary>
    ''' Set by the EquiposRegis, EquiposLT8 and EquiposZK constructors. Load and every later step
    ''' read it, so it decides the reader count, the code table, the visible fields and whether
    ''' Seteos is written.
    ''' </summary>
    Protected Modelo As String = "M33"
    ''' <summary>
    ''' Slot in Equipo being edited. Salvar looks for a free slot only while this is 0.
    ''' Mostrar_Equipo sets it to the slot whose Numero matches.
    ''' </summary>
    Dim IdEsteEquipo As Integer = 0     ' 0 = equipo nuevo
    ''' <summary>
    ''' Label of each GridVC row, kept at the same index: Armar_Grilla_De_Codigos clears both and
    ''' Agregar_Codigo appends to both, so Salvar can read Etiquetas(r) for row r.
    ''' </summary>
    Dim Etiquetas As New List(Of String)

    Private Sub EquiposM33_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Equipo " & Modelo
        ' Solo el M33 muestra un texto en el visor (bits 0 a 3 de Seteos); solo los ZK piden usuario y clave.
        lbVisor.Visible = (Modelo = "M33")
        CBVisor.Visible = (Modelo = "M33")
        ' The item order is the index that Mostrar_Equipo and Salvar map to and from the visor
        ' bits of Seteos, so reordering or inserting items changes what is stored.
        CBVisor.Items.Clear()
        CBVisor.Items.Add("Sin texto")
        CBVisor.Items.Add("Apellido y nombre (16 caracteres)")
        CBVisor.Items.Add("Legajo (16 caracteres)")
        CBVisor.Items.Add("Datos de las propiedades (64 caracteres)")
        lbUsuario.Visible = (Modelo = "ZK")
        inUsuario.Visible = (Modelo = "ZK")
        lbPassword.Visible = (Modelo = "ZK")
        inPassword.Visible = (Modelo = "ZK")
        ' The form opens blank. Its DescriEquipo text has no parenthesis, so it does not load a
        ' device by itself.
        Nuevo_Equipo()
    End Sub

    Private Sub inSerie_ReadOnlyChanged(sender As Object, e As EventArgs) Handles inSerie.ReadOnlyChanged
        ' Making inSerie editable again puts the form back into add mode. Setting it read-only
        ' does nothing here; the device loads when DescriEquipo then gets a text with a
        ' parenthesis.
        If Not inSerie.ReadOnly Then Nuevo_Equipo()
    End Sub

    Private Sub DescriEquipo_TextChanged(sender As Object, e As EventArgs) Handles DescriEquipo.TextChanged
        ' This works only in read-only mode, so the caller must set inSerie.ReadOnly before
        ' writing the description with the serie. That serie is what Mostrar_Equipo searches for.
        If inSerie.ReadOnly And InStr(DescriEquipo.Text, "(") > 0 Then Mostrar_Equipo(EntreParentesis(DescriEquipo.Text))
    End Sub

    Private Sub Nuevo_Equipo()
        IdEsteEquipo = 0
        DescriEquipo.Text = "Nuevo equipo " & Modelo
        For Each Caja As TextBox In {inSerie, inCodigo, inDescripcion, inUbicacion, inIP, inPuerto, inUsuario, inPassword}
            Caja.Text = ""
        Next
        chkDHCP.Checked = False
        chkComedor.Checked = False
        UDHuso.Value = 0
        CBVisor.SelectedIndex = 0
        ' No saved serie yet, so there is nothing for Cambiar_Numero_De_Serie to change.
        btCambiarSerie.Enabled = False
        Armar_Grilla_De_Codigos(True)
    End Sub

    Private Sub Mostrar_Equipo(ByVal Serie As String)
        ' Linear search over slots 1 to MaxEquipos. The match becomes the edited slot, so Salvar
        ' overwrites it instead of taking a free one.
        For i As Integer = 1 To MaxEquipos
            If Equipo(i).Numero = Serie Then IdEsteEquipo = i : Exit For
        Next
        With Equipo(IdEsteEquipo)
            inSerie.Text = .Numero
            inCodigo.Text = .Codigo
            inDescripcion.Text = .Descripcion
            inUbicacion.Text = .Ubicacion
            inIP.Text = .IPAddr
            inPuerto.Text = .IPPort
            chkDHCP.Checked = (.IsDHCP = "1")
            UDHuso.Value = .HusoHorario
            chkComedor.Checked = (.UsoEqu = "COMEDOR")
            ' The low two bits pick the text, and bits 2 and 3 separate the two 16-character
            ' choices. Seteos 5 gives 1 (name), 9 gives 2 (legajo) and 2 gives 3 (properties); a
            ' value of 0 or 3 in the low bits gives 0. These are the values Salvar writes.
            CBVisor.SelectedIndex = IIf((.Seteos And 3) = 2, 3, IIf((.Seteos And 3) = 1, IIf((.Seteos And 12) = 8, 2, 1), 0))
            inUsuario.Text = .Usuario
            inPassword.Text = .Password
        End With
        btCambiarSerie.Enabled = True
        Armar_Grilla_De_Codigos(False)
        Cargar_Codigos_De_Fichadas_De_Este_Equipo(Serie, GridVC)
    End Sub

    ''' <summary>
    ''' Una fila por cada código que envía el modelo (como los genera Propiedades, GenerarTCV), con
    ''' su lector. Las de un equipo nuevo nacen válidas; las de uno existente las marca el archivo.
    ''' </summary>
    Private Sub Armar_Grilla_De_Codigos(ByVal Validos As Boolean)
        GridVC.Rows.Clear()
        Etiquetas.Clear()
        ' M33 has 8 readers and the other models 4. Reader L sends 20+L when enabled and 30+L
        ' (M33) or 24+L (others) when inhibited, so reader 3 of an LT8 gives 23 and 27. M33 adds
        ' P0-P7 and Q0-Q7 (32 rows); the others add PE and MV (10 rows).
        Dim Lectores As Integer = IIf(Modelo = "M33", 8, 4)
        For L As Integer = 0 To Lectores - 1
            Agregar_Codigo(CStr(20 + L), L, "Lector " & L, Validos)
        Next
        For L As Integer = 0 To Lectores - 1
            Agregar_Codigo(CStr(IIf(Modelo = "M33", 30, 24) + L), L, "Lector " & L & " inhabilitado", Validos)
        Next
        If Modelo = "M33" Then
            For L As Integer = 0 To 7
                Agregar_Codigo("P" & L, L, "Apertura manual " & L, Validos)
            Next
            For L As Integer = 0 To 7
                Agregar_Codigo("Q" & L, L, "Puerta abierta " & L, Validos)
            Next
        Else
            Agregar_Codigo("PE", 0, "Apertura manual", Validos)
            Agregar_Codigo("MV", 0, "Sensor de movimiento", Validos)
        End If
    End Sub

    Private Sub Agregar_Codigo(ByVal Codigo As String, ByVal Lector As Integer, ByVal Etiqueta As String, ByVal Valido As Boolean)
        ' The code fills the first and third columns. The fourth is the access name, left empty
        ' here and filled by Salvar.
        GridVC.Rows.Add(Codigo, CStr(Lector), Codigo, "", Valido, False, False, False)
        Etiquetas.Add(Etiqueta)
    End Sub

    Private Sub Salvar_Click(sender As Object, e As EventArgs) Handles Salvar.Click
        ' Padded and cut to 5 characters: "123" becomes "00123" and "1234567" becomes "34567".
        Dim Serie As String = Strings.Right("00000" & Trim(inSerie.Text), 5)
        If Not IsNumeric(Trim(inSerie.Text)) Then
            MsgBox("Número de serie inválido")
            Exit Sub
        End If
        If Trim(inCodigo.Text) = "" Or Trim(inDescripcion.Text) = "" Then
            MsgBox("Debe indicar el código y la descripción del equipo")
            Exit Sub
        End If
        Dim Nuevo As Boolean = (IdEsteEquipo = 0)
        If Nuevo Then
            ' A slot with an empty Numero is free, and the first such slot is taken.
            For i As Integer = 1 To MaxEquipos
                If Equipo(i).Numero = "" Then IdEsteEquipo = i : Exit For
            Next
            If IdEsteEquipo = 0 Then
                MsgBox("No se pueden agregar más equipos")
                Exit Sub
            End If
        End If
        ' Kept so that a save rejected for a repeated value can put the slot back.
        Dim Anterior As strEquipo = Equipo(IdEsteEquipo)
        With Equipo(IdEsteEquipo)
            .Id = IdEsteEquipo
            .Numero = Serie
            .Codigo = Trim(inCodigo.Text)
            .Descripcion = Trim(inDescripcion.Text)
            .Ubicacion = Trim(inUbicacion.Text)
            .Modelo = Modelo
            .TipoEqu = Modelo
            .IsDHCP = IIf(chkDHCP.Checked, "1", "0")
            .IPAddr = Trim(inIP.Text)
            .IPPort = Val(inPuerto.Text)
            .HusoHorario = UDHuso.Value
            .UsoEqu = IIf(chkComedor.Checked, "COMEDOR", "")
            ' Clears bits 0 to 3 and sets the visor choice, keeping the other bits: Seteos 48 with
            ' Legajo (index 2) becomes 48 Or 9 = 57. Other models leave Seteos as the slot had it.
            If Modelo = "M33" Then .Seteos = (.Seteos And Not 15) Or Choose(CBVisor.SelectedIndex + 1, 0, 5, 9, 2)
            .Usuario = Trim(inUsuario.Text)
            .Password = Trim(inPassword.Text)
        End With
        ' The slot is written first, so the check compares the new values against the other
        ' devices. A result above 0 picks, through Choose, code, description or serie.
        Dim Repetido As Integer = Chequear_Descri_Repetida(IdEsteEquipo)
        If Repetido > 0 Then
            MsgBox(Choose(Repetido, "Código", "Descripción", "Número de serie") & " repetido en otro equipo")
            Equipo(IdEsteEquipo) = Anterior
            ' A new device gives its slot back. The restored slot has an empty Numero again, so
            ' the next save finds it free.
            If Nuevo Then IdEsteEquipo = 0
            Exit Sub
        End If
        ' Los accesos sin nombre se llaman como en GenerarTCV: serie y lector.
        For r As Integer = 0 To GridVC.Rows.Count - 1
            ' Example: serie 00123 and the row labelled "Lector 2 inhabilitado" give "00123 Lector
            ' 2 inhabilitado".
            If Trim(GridVC.Item("Acceso", r).Value) = "" Then GridVC.Item("Acceso", r).Value = Serie & " " & Etiquetas(r)
        Next
        Salvar_Equipos()
        Cargar_Equipos()
        ' Only a device that did not exist before gets a new list of enabled cards.
        If Nuevo Then Crear_Lista_De_Habilitados(Serie)
        Salvar_Codigos_Del_Equipo(Serie, GridVC)
        ' Read-only mode plus a description with the serie in parentheses makes
        ' DescriEquipo_TextChanged call Mostrar_Equipo, so the form reloads what was just saved.
        inSerie.ReadOnly = True
        DescriEquipo.Text = Equipo(IdEsteEquipo).Descripcion & " (" & Serie & ")"
    End Sub

    Private Sub btCambiarSerie_Click(sender As Object, e As EventArgs) Handles btCambiarSerie.Click
        ' Enabled only after Mostrar_Equipo, so IdEsteEquipo is the slot of a saved device.
        Cambiar_Numero_De_Serie(Equipo(IdEsteEquipo).Numero)
    End Sub

    Private Sub GridVC_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles GridVC.CurrentCellDirtyStateChanged
        ' Commits a checkbox click at once, so the grid values are current when Salvar reads them
        ' even if the cell still has focus.
        If GridVC.IsCurrentCellDirty Then GridVC.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub Cerrar_Click(sender As Object, e As EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub
End Class

Public Class EquiposRegis
    Inherits EquiposM33
    Public Sub New()
        ' Runs after the base constructor and before Load, which is where Modelo is first read.
        Modelo = "Regis"
    End Sub
End Class

Public Class EquiposLT8
    Inherits EquiposM33
    Public Sub New()
        Modelo = "LT8"
    End Sub
End Class

Public Class EquiposZK
    Inherits EquiposM33
    Public Sub New()
        ' ZK shows the user and password fields and, like Regis and LT8, uses 4 readers.
        Modelo = "ZK"
    End Sub
End Class
