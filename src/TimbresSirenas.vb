''' <summary>
''' Lets the user pick a device and then edit, save and send its bell schedule. Schedules live in
''' the shared 128-slot Timbres array, keyed by device serial. The selected device's entries are
''' copied into GridT, with the hour in column 0, eight day flags in columns 1 to 8, and a duration.
''' They are edited there, written back into free slots on save, and turned into device commands by
''' menuProgramar_Click. The Cargando flag makes the grid and timer handlers ignore changes the code
''' makes itself. Botones switches between browse and editing states, and TimerSave blinks the save
''' button while edits are unsaved.
''' </summary>
Public Class TimbresSirenas
    ''' <summary>
    ''' While True, the validating, dirty-state, value-changed and timer handlers return at once. It
    ''' starts True so nothing reacts while the form loads.
    ''' </summary>
    Dim Cargando As Boolean = True
    ''' <summary>
    ''' Serial of the selected device, taken from the end of its list item. It is the key matched
    ''' against Timbres(I).Serie and Equipo(I).Numero.
    ''' </summary>
    Dim TSerie As String = ""
    Dim ActuRow As Integer = 0

    ''' <summary>
    ''' Fills the device list, then starts in the browse state with the save blink off.
    ''' </summary>
    Private Sub TimbresSirenas_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Cargar_Equipos_Local()
        Botones(True)
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
    End Sub

    Private Sub MenuSalir_Click(sender As System.Object, e As System.EventArgs) Handles menuSalir.Click
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
        Me.Close()
    End Sub

    Private Sub Cargar_Equipos_Local()
        EquList.Items.Clear()

        Dim I As Integer
        For I = 1 To MaxEquipos
            If Equipo(I).Numero <> "" Then
                ' The 100 spaces push the serial to the end of the item. With description "Aula 1"
                ' and serial "123", Right(item, 20).Trim later gives "123" and Left(item,
                ' 100).Trim gives "Aula 1", as long as the description fits in 100 characters and
                ' the serial in 20.
                EquList.Items.Add(Equipo(I).Descripcion & Space(100) & Equipo(I).Numero)
            End If
        Next I
        EquList.SelectedIndex = -1
    End Sub

    Private Sub EquList_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles EquList.SelectedIndexChanged
        Ver_Timbres_De_Este_Equipo()
    End Sub

    Private Sub Ver_Timbres_De_Este_Equipo()
        ' SelectedItem is the padded text built by Cargar_Equipos_Local, so its last 20
        ' characters, trimmed, leave only the serial.
        TSerie = Strings.Right(EquList.SelectedItem, 20).Trim

        ' Botones, which runs during the reload, sets Cargando back to False before this method
        ' does.
        Cargando = True
        Cargar_Timbres_Local()
        menuProgramar.Enabled = GridT.Rows.Count > 0
        Cargando = False
    End Sub

    Private Sub Cargar_Timbres_Local()
        GridT.Rows.Clear()

        Dim I As Integer
        For I = 1 To 128
            ' Only slots whose Serie equals the selected serial belong to this device. Free slots
            ' have an empty Serie.
            If Timbres(I).Serie = TSerie Then
                ' Character k of Dias feeds day column k. For example, "01111100" checks only
                ' columns 2 to 6. A missing character or anything other than "1" gives an
                ' unchecked box.
                GridT.Rows.Add(Timbres(I).Hora,
                        IIf(Mid(Timbres(I).Dias, 1, 1) = "1", True, False),
                       IIf(Mid(Timbres(I).Dias, 2, 1) = "1", True, False),
                        IIf(Mid(Timbres(I).Dias, 3, 1) = "1", True, False),
                       IIf(Mid(Timbres(I).Dias, 4, 1) = "1", True, False),
                        IIf(Mid(Timbres(I).Dias, 5, 1) = "1", True, False),
                        IIf(Mid(Timbres(I).Dias, 6, 1) = "1", True, False),
                        IIf(Mid(Timbres(I).Dias, 7, 1) = "1", True, False),
                        IIf(Mid(Timbres(I).Dias, 8, 1) = "1", True, False),
                        CStr(Timbres(I).Duracion))
            End If
        Next I
        ' Loading a device puts the form straight into the editing state.
        Botones(False)
        If GridT.Rows.Count > 0 Then
            ' La celda en edición toma los valores recién cargados antes de ordenar.
            GridT.CancelEdit()
            ' Hours are HH:mm text, so the ascending string sort is chronological when both hour
            ' digits are present.
            GridT.Sort(GridT.Columns("Hora"), System.ComponentModel.ListSortDirection.Ascending)
        End If
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
    End Sub

    Private Sub MenuAgregar_Click(sender As System.Object, e As System.EventArgs) Handles menuAgregar.Click
        ' The limit is the slots of the shared 128 that other devices leave free.
        Dim Libres As Integer = 128
        For I As Integer = 1 To 128
            If Timbres(I).Serie <> "" And Timbres(I).Serie <> TSerie Then Libres -= 1
        Next I
        ' With 100 slots held by other devices, Libres is 28 and a 29th row is refused. This
        ' device's own stored slots count as free because saving releases them first.
        If GridT.Rows.Count >= Libres Then
            MsgBox("La cantidad de timbres está completa")
            Exit Sub
        End If
        ' Lo que se está escribiendo en otra fila queda en ella.
        GridT.EndEdit()
        ' Rows.Add raises the time check before the hour is in the new row.
        Cargando = True
        GridT.Rows.Add()
        ' New rows default to the current time, a duration of 5 and the five weekday columns named
        ' below.
        GridT.Item("Hora", GridT.Rows.Count - 1).Value = Format(Now, "HH:mm")
        GridT.Item("Duracion", GridT.Rows.Count - 1).Value = "5"
        GridT.Item("LUN", GridT.Rows.Count - 1).Value = True
        GridT.Item("MAR", GridT.Rows.Count - 1).Value = True
        GridT.Item("MIE", GridT.Rows.Count - 1).Value = True
        GridT.Item("JUE", GridT.Rows.Count - 1).Value = True
        GridT.Item("VIE", GridT.Rows.Count - 1).Value = True
        ' La celda en edición toma los valores recién puestos.
        GridT.CancelEdit()
        Cargando = False
        ActuRow = GridT.Rows.Count - 1
        GridT.Enabled = True
        ' Starts the unsaved-changes blink, since the new row exists only in the grid until it is
        ' saved.
        TimerSave.Enabled = True
        menuSalvar.BackColor = SystemColors.ButtonFace
        Botones(False)
    End Sub

    Private Sub MenuEliminar_Click(sender As System.Object, e As System.EventArgs) Handles menuEliminar.Click
        If GridT.Rows.Count = 0 Then Exit Sub
        If GridT.CurrentCell.RowIndex >= 0 Then
            ' La fila que se borra es la que se está escribiendo: su hora no se controla.
            GridT.CancelEdit()
            GridT.Rows.RemoveAt(GridT.CurrentCell.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Validates every row, releases this device's slots, writes each row into the first free slot,
    ''' then persists and reloads.
    ''' </summary>
    Private Sub MenuSalvar_Click(sender As System.Object, e As System.EventArgs) Handles menuSalvar.Click
        Dim I As Integer, ListRow As Integer
        For I = 0 To GridT.Rows.Count - 1
            ' Val reads leading digits, so an empty, non-numeric or zero duration stops the save
            ' and selects that cell. Timbres has not been changed at this point.
            If Val(GridT.Item("Duracion", I).Value) = 0 Then
                MsgBox("Duración inválida")
                GridT.CurrentCell = GridT.Item("Duracion", I)
                Exit Sub
            End If
            ' Check_Valid_HHMM returns an empty string for an invalid hour; otherwise it returns
            ' the text that replaces the cell value.
            Dim CheckHora As String = Check_Valid_HHMM(GridT.Item(0, I).Value)
            If CheckHora = "" Then
                MsgBox("Hora inválida")
                GridT.CurrentCell = GridT.Item(0, I)
                Exit Sub
            Else
                GridT.Item(0, I).Value = CheckHora
            End If
        Next I

        ' Runs only after every row passed validation, and frees all of this device's slots so the
        ' grid replaces them entirely.
        For I = 1 To 128
            If Timbres(I).Serie = TSerie Then
                Timbres(I).Serie = ""
            End If
        Next I

        Dim DiasAChk As String = ""
        For I = 0 To GridT.Rows.Count - 1
            ' A negative duration passes the zero check above but is skipped here, so that row is
            ' not stored.
            If Val(GridT.Item("Duracion", I).Value) > 0 Then
                ' Takes the first slot with an empty Serie. The row limit in MenuAgregar_Click
                ' keeps added rows within the slots freed above.
                For ListRow = 1 To 128
                    If Timbres(ListRow).Serie = "" Then
                        Timbres(ListRow).Serie = TSerie
                        Timbres(ListRow).Hora = GridT.Item("Hora", I).Value
                        DiasAChk = ""
                        For J = 1 To 8
                            ' Builds the eight-character Dias string in column order, the reverse
                            ' of the decoding in Cargar_Timbres_Local.
                            DiasAChk = DiasAChk & IIf(GridT.Item(J, I).Value, "1", "0")
                        Next J
                        Timbres(ListRow).Dias = DiasAChk
                        Timbres(ListRow).Duracion = Val(GridT.Item("Duracion", I).Value)
                        Exit For
                    End If
                Next ListRow
            End If
        Next I
        ' Salvar_Timbres and Cargar_Timbres write and reread the shared table before the grid is
        ' rebuilt from it.
        Salvar_Timbres()
        Cargar_Timbres()
        Espera(0.5)

        Cargando = True
        Ver_Timbres_De_Este_Equipo()
        Cargando = False

        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
        Botones(True)
    End Sub

    Private Sub MenuEditar_Click(sender As System.Object, e As System.EventArgs) Handles menuEditar.Click
        If GridT.Rows.Count = 0 Then Exit Sub
        Dim HH As Integer = Val(Strings.Left(GridT.Item("Hora", GridT.CurrentCell.RowIndex).Value, 2))
        Dim MM As Integer = Val(Strings.Right(GridT.Item("Hora", GridT.CurrentCell.RowIndex).Value, 2))

        ActuRow = GridT.CurrentCell.RowIndex
        Botones(False)
        ' The grid is 410 high while editing; Botones(True) restores it to 436 and clears this
        ' label.
        GridT.Height = 410
        ' Left(item, 100).Trim takes the description part of the padded list item.
        QueEdito.Text = "Editando timbres de " & Strings.Left(EquList.SelectedItem, 100).Trim
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
    End Sub

    Private Sub menuCancelar_Click(sender As System.Object, e As System.EventArgs) Handles menuCancelar.Click
        ' Lo que se está escribiendo se descarta con el resto, sin pasar por el control de la hora.
        GridT.CancelEdit()
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
        ' Reloading from Timbres discards the grid edits. Ver_Timbres_De_Este_Equipo then reloads
        ' under the Cargando guard and refreshes menuProgramar.
        Cargar_Timbres_Local()
        Ver_Timbres_De_Este_Equipo()
        Botones(True)
    End Sub

    ''' <summary>
    ''' The typed time is checked before the grid takes it; an invalid one keeps the user in the
    ''' cell.
    ''' </summary>
    Private Sub GridT_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles GridT.CellValidating
        If Cargando Then Exit Sub
        ' Only column 0, the hour, is checked. e.FormattedValue is the typed text before the cell
        ' takes it.
        If e.ColumnIndex = 0 Then
            Dim CheckHora As String = Check_Valid_HHMM(e.FormattedValue)
            If CheckHora = "" Then
                MsgBox("Hora inválida")
                e.Cancel = True
            Else
                GridT.Item(e.ColumnIndex, e.RowIndex).Value = CheckHora
            End If
        End If
    End Sub

    Private Sub GridT_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles GridT.CurrentCellDirtyStateChanged
        If Cargando Then Exit Sub
        If GridT.IsCurrentCellDirty Then
            ' Committing at once makes a checkbox click raise CellValueChanged immediately rather
            ' than when the cell is left, which starts the save blink.
            GridT.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub GridT_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridT.CellValueChanged
        If Cargando Then Exit Sub
        ' Any user change starts the blink. Loading, saving, cancelling or entering edit mode
        ' stops it.
        TimerSave.Enabled = True
    End Sub

    ''' <summary>
    ''' True gives the browse state: Editar and the device list are active and the grid is disabled.
    ''' False gives the editing state. It always ends by setting Cargando to False, whatever its
    ''' value on entry.
    ''' </summary>
    Private Sub Botones(ToF As Object)
        Cargando = True
        menuEditar.Enabled = ToF
        menuAgregar.Enabled = Not ToF
        menuEliminar.Enabled = Not ToF
        menuCancelar.Enabled = Not ToF
        menuSalvar.Enabled = Not ToF
        menuProgramar.Enabled = GridT.Rows.Count > 0

        GridT.Enabled = Not ToF
        EquList.Enabled = ToF
        If ToF Then
            GridT.Height = 436
            QueEdito.Text = ""
        End If
        Cargando = False
    End Sub

    Private Sub TimerSave_Tick(sender As System.Object, e As System.EventArgs) Handles TimerSave.Tick
        If Cargando Then Exit Sub
        ' Each tick flips the save button between red and normal, so it blinks at the timer's
        ' interval.
        menuSalvar.BackColor = IIf(menuSalvar.BackColor = Color.Red, SystemColors.ButtonFace, Color.Red)
    End Sub

    ''' <summary>
    ''' Turns the grid rows into device commands in CList, then sends them one at a time over the
    ''' connection set up by Conectar_Con_Equipo.
    ''' </summary>
    Private Sub menuProgramar_Click(sender As System.Object, e As System.EventArgs) Handles menuProgramar.Click
        Dim CLista As String = ""
        Dim TodosLosDias As Boolean
        Dim DiasHabiles As Boolean
        If TSerie <> "" Then
            Aguarde_Un_Momento()
            Conectar_Con_Equipo()
            CList.Items.Clear()
            CList.Items.Add("E0Q") 'Borrar todas las programaciones de este equipo
            'Borrar flag que prohibe a ZENBETEC mandar información a los MNT (sólo para Addon y LT8)
            If Equipo(IdEqu).Modelo = "M33" Or Equipo(IdEqu).Modelo = "LT8" Then CList.Items.Add("WFFF02800") 'Borrar flag 02800
            If UserLevel >= 9998 Then CList.Visible = True : CList.BringToFront()
            For I = 0 To GridT.Rows.Count - 1
                Application.DoEvents()
                TodosLosDias = True
                ' Columns 1 to 7 are the week days; column 8, the holiday flag, is handled
                ' separately below.
                For J = 1 To 7
                    TodosLosDias = TodosLosDias And GridT.Item(J, I).Value
                Next J
                If TodosLosDias Then
                    ' For example, Hora "07:30" with Duracion "5" gives "E8A073005". Right("00" &
                    ' duration, 2) pads to two digits and keeps only the last two digits of a
                    ' longer value.
                    CList.Items.Add("E8A" & Replace(GridT.Item("Hora", I).Value, ":", "") & Strings.Right("00" & Trim(GridT.Item("Duracion", I).Value), 2)) 'Programar todos los días
                Else
                    DiasHabiles = True
                    ' Columns 2 to 6 are the working days. When all are set, one E7A command
                    ' covers them, and Sunday (column 1) and Saturday (column 7) are added only if
                    ' checked.
                    For J = 2 To 6
                        DiasHabiles = DiasHabiles And GridT.Item(J, I).Value
                    Next J
                    If DiasHabiles Then
                        CList.Items.Add("E7A" & Strings.Right("00" & Replace(GridT.Item("Hora", I).Value, ":", ""), 4) & Strings.Right("00" & Trim(GridT.Item("Duracion", I).Value), 2)) 'Programar sólo días hábiles
                        If GridT.Item(1, I).Value Then CList.Items.Add("E0A" & Strings.Right("00" & Replace(GridT.Item("Hora", I).Value, ":", ""), 4) & Strings.Right("00" & Trim(GridT.Item("Duracion", I).Value), 2)) 'Programar domingo
                        If GridT.Item(7, I).Value Then CList.Items.Add("E6A" & Strings.Right("00" & Replace(GridT.Item("Hora", I).Value, ":", ""), 4) & Strings.Right("00" & Trim(GridT.Item("Duracion", I).Value), 2)) 'Programar sábado
                    Else
                        For J = 1 To 7
                            ' Otherwise there is one command per checked day, with day code J - 1:
                            ' column 1 gives E0A and column 7 gives E6A.
                            If GridT.Item(J, I).Value Then CList.Items.Add("E" & J - 1 & "A" & Strings.Right("00" & Replace(GridT.Item("Hora", I).Value, ":", ""), 4) & Strings.Right("00" & Trim(GridT.Item("Duracion", I).Value), 2)) 'Programar de a un día
                        Next J
                    End If
                End If
                ' Any row with the holiday column checked also gets an E9A command, in addition to
                ' its day commands.
                If GridT.Item(8, I).Value Then CList.Items.Add("E9A" & Strings.Right("00" & Replace(GridT.Item("Hora", I).Value, ":", ""), 4) & Strings.Right("00" & Trim(GridT.Item("Duracion", I).Value), 2)) 'Programar feriado

            Next I
            Dim NR As Integer = 0

            For I = 0 To CList.Items.Count - 1
                NR = 0
                Respuesta_Recibida = ""
                lbOcupado.BackColor = Color.Yellow
                Comunica2.Send_Comando_ZENBETEC(CStr(CList.Items.Item(I)), 3)
                ' Waits while pumping UI messages until Respuesta_Recibida becomes non-empty
                ' ("Timeout" included) or NAK_Recibido is set; both are changed outside this
                ' method.
                While Respuesta_Recibida = "" And Respuesta_Recibida <> "Timeout" And NAK_Recibido = False
                    Application.DoEvents()
                End While
                ' A failure shows a message and clears Conectado, but the loop still goes on to
                ' send the next command.
                If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido Then
                    lbOcupado.BackColor = Color.Red
                    MsgBox("Comunicación no lograda")
                    Conectado = False
                End If
                ' Aguarde.Close runs after every command, not only after the last one.
                Aguarde.Close()
            Next I
        End If
    End Sub

    Private Sub Conectar_Con_Equipo()
        ' The loop does not stop at a match, so the last device with this serial wins. With no
        ' match, IdEqu keeps its earlier value.
        For I = 1 To MaxEquipos
            If Equipo(I).Numero = TSerie Then
                IdEqu = I ' Obtiene el índice del equipo
            End If
        Next I
        If IdEqu > 500 Then Exit Sub
        ' The serial is padded to five characters, so "123" becomes "00123"; longer serials keep
        ' only their last five characters.
        NroSerie = Strings.Right("00000" & Equipo(IdEqu).Numero, 5)
        OPEC = ""
        AddressIP = Equipo(IdEqu).IPAddr
        PuertoIP = Equipo(IdEqu).IPPort
        Try
            ' The socket is closed before its protocol and remote endpoint are set. Any exception
            ' in these steps leaves Conectado False.
            Comunica2.WSock.Close()
            Comunica2.WSock.Protocol = MSWinsockLib.ProtocolConstants.sckUDPProtocol
            Comunica2.WSock.RemoteHost = AddressIP
            Comunica2.WSock.RemotePort = PuertoIP
            Conectado = True
        Catch ex As Exception
            Conectado = False
        End Try

    End Sub
End Class
