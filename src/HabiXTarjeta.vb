''' <summary>
''' Keeps named lists of card numbers as bracketed sections in the FileTarjeList text file and sends
''' a chosen list to the checked readers. On load it fills CBTarjeList with the section names and
''' LecList with reader entries built from TCodeFich and Equipo. Choosing a name reads that
''' section's cards into TarList. Adding, deleting or clearing cards and renaming a list change only
''' what is on screen and start TimerSave flashing menuSalvar. menuSalvar_Click and
''' menuEliminar_Click rewrite the file through TempFile, and NombreAnterior carries a rename's old
''' name until the save drops that old section.
''' </summary>
Public Class HabiXTarjeta
    ''' <summary>
    ''' Stays True until the three loads in the Load handler have finished.
    ''' </summary>
    Dim Cargando As Boolean = True
    Dim GridAccRI As Integer = 0
    ''' <summary>
    ''' Set to True whenever an Enviar_Habilitados_ function gives up because a command failed.
    ''' </summary>
    Dim NoPudoComunicar As Boolean = False
    Dim NombreAnterior As String = ""   ' nombre que tenía la lista renombrada, hasta que se salve

    Private Sub HabiXAcceso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cargar_Listas_De_Tarjetas selects the first list name, which fires
        ' CBTarjeList_SelectedIndexChanged, so TarList is already filled when loading ends.
        Cargar_Codigos_De_Fichadas()
        Cargar_Listas_De_Tarjetas()
        Cargar_Lectores()
        Cargando = False
        Label1.Text = "Para cargar tarjetas a la lista debe oprimir el botón 'Agregar tarjetas'. En ese momento le va a solicitar que ingrese el número de tarjeta. Si desea agregar un grupo con numeración consecutiva, ingrese el primero y el último número separados por un guión (ejemplo: 123400-123499). Dicho lote no puede ser mayor a 1000 tarjetas." + _
        vbCrLf + "Para eliminar una tarjeta de la lista, posiciónese sobre la misma y oprima 'Suprimir' o 'Delete'"
    End Sub
    ''' <summary>
    ''' Each "[name]" header line in the file becomes one combo entry, and the card lines under it
    ''' are skipped here.
    ''' </summary>
    Private Sub Cargar_Listas_De_Tarjetas()
        Dim Leido As String
        Dim FicheroLect As Integer
        CBTarjeList.Items.Clear()
        ' With no file yet, the combo stays empty and nothing is selected.
        If Dir(FileTarjeList) <> "" Then
            FicheroLect = FreeFile()
            FileOpen(FicheroLect, FileTarjeList, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Leido = ""
            Do Until EOF(FicheroLect)
                Leido = LineInput(FicheroLect)
                If Strings.Left(Leido, 1) = "[" Then
                    ' Mid from position 2 with length minus 2 strips both brackets, so "[Planta]"
                    ' becomes "Planta".
                    CBTarjeList.Items.Add(Mid(Leido, 2, Leido.Length - 2))
                End If
            Loop
            FileClose(FicheroLect)
        End If
        If CBTarjeList.Items.Count > 0 Then CBTarjeList.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Adds one LecList entry for each valid TCodeFich slot from 1 to 16384 whose Serie names an
    ''' equipment of type REGIS, M33 or LT8, except for codes that belong to that type's excluded
    ''' set.
    ''' </summary>
    Private Sub Cargar_Lectores()
        Dim TipoEquip As String = ""
        For I As Integer = 1 To 16384
            'ESTO EN REALIDAD ES EL IDEQUIPO
            'Me fijo que el Codigo de fichada tenga un equipo asignado
            If TCodeFich(I).Serie <> "" Then
                'Busco a que tipo de equipo corresponde
                For f As Integer = 1 To MaxEquipos
                    ' The match also sets TipoEquip, compared upper-cased below, so "Regis" and
                    ' "REGIS" are treated alike.
                    If Equipo(f).Numero = TCodeFich(I).Serie Then
                        TipoEquip = UCase(Equipo(f).TipoEqu)
                        Exit For
                    End If
                Next
                If TCodeFich(I).CFValido Then
                    'Me fijo si el tipo de equipo es un Regis
                    If TipoEquip = "REGIS" Then
                        ' The lookup is wrapped in commas on both sides, so code 2 does not match
                        ' inside ",24,", while code 25 finds ",25," and is left out.
                        If InStr(",24,25,26,27,", "," & TCodeFich(I).Codigo & ",") = 0 Then LecList.Items.Add(TCodeFich(I).Acceso + Space(100) + TCodeFich(I).Serie + ";" + TCodeFich(I).Lector)
                    End If
                    If TipoEquip = "M33" Then
                        ' The entry text is Acceso, then 100 spaces, then Serie;Lector.
                        ' Enviar_Click reads the last 7 characters back, so Serie must be 5
                        ' characters and Lector 1.
                        If InStr(",30,31,32,33,34,35,36,37,", "," & TCodeFich(I).Codigo & ",") = 0 Then LecList.Items.Add(TCodeFich(I).Acceso + Space(100) + TCodeFich(I).Serie + ";" + TCodeFich(I).Lector)
                    End If
                    If TipoEquip = "LT8" Then
                        If InStr(",24,25,26,27,", "," & TCodeFich(I).Codigo & ",") = 0 Then LecList.Items.Add(TCodeFich(I).Acceso + Space(100) + TCodeFich(I).Serie + ";" + TCodeFich(I).Lector)
                    End If
                End If
            End If
        Next
    End Sub

    '============================================================


    Private Sub AgregarTarjetas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AgregarTarjetas.Click
        ' A "first-last" entry adds a consecutive range, and anything else is treated as a single
        ' number. Afterwards, equal neighbouring entries are removed.
        Dim NumeroTar As Long = 0
        Dim ValorIngresado As String
        Dim Desdito, HastiTo As Long
        Dim AuxiTo As Long = 0
        ValorIngresado = InputBox("Ingrese número o lote de tarjetas que desea agregar", "Agregar tarjetas a la lista")
        ' The dash must come after at least one character. Otherwise the input falls to the
        ' single-number branch, where IsNumeric decides.
        If InStr(ValorIngresado, "-") > 1 And ValorIngresado.Length >= 3 Then
            ' A dash past position 11 means the first number has more than 10 characters.
            If InStr(ValorIngresado, "-") > 11 Then
                MsgBox("ingreso erróneo")
                Exit Sub
            End If
            ' Rejects a second number longer than 10 characters.
            If ValorIngresado.Length - InStr(ValorIngresado, "-") > 10 Then
                MsgBox("ingreso erróneo")
                Exit Sub
            End If
            NumeroTar = Val(Strings.Left(ValorIngresado, InStr(ValorIngresado, "-") - 1))
            AuxiTo = Val(Mid(ValorIngresado, InStr(ValorIngresado, "-") + 1))
            ' A reversed range is swapped, so "500-100" adds 100 through 500.
            If NumeroTar > AuxiTo Then
                Desdito = AuxiTo
                AuxiTo = NumeroTar
                NumeroTar = Desdito
            End If
            ' The limit applies to the difference, so 123400-124400 (difference 1000) passes and
            ' adds 1001 numbers.
            If AuxiTo - NumeroTar > 1000 Then
                MsgBox("ingreso erróneo")
                Exit Sub
            End If
            For HastiTo = NumeroTar To AuxiTo
                ' Each number is zero-padded to LenTar digits and then right-aligned in 10
                ' characters. With LenTar 6, the number 1234 becomes "    001234".
                TarList.Items.Add(Strings.Right(StrDup(10, " ") + Strings.Right(StrDup(LenTar, "0") & HastiTo, LenTar), 10))
            Next
            TimerSave.Enabled = True
        Else
            If IsNumeric(ValorIngresado) Then
                TarList.Items.Add(Strings.Right(StrDup(10, " ") + Strings.Right(StrDup(LenTar, "0") + Trim(ValorIngresado), LenTar), 10))
            End If
            ' TimerSave starts even when a non-numeric entry added nothing.
            TimerSave.Enabled = True
        End If
        Dim X As Integer
' Each pass compares an item with the one just before it. After a removal the scan restarts from
' the top, so only neighbouring equal entries are merged.
Ultimala:
        Dim Leyendo As String = ""
        For X = 0 To TarList.Items.Count - 1
            If TarList.Items.Item(X) = Leyendo Then
                TarList.Items.RemoveAt(X)
                GoTo Ultimala
            End If
            Leyendo = TarList.Items.Item(X)
        Next
    End Sub

    ''' <summary>
    ''' Delete removes the selected card and keeps the cursor in place: the next card moves into the
    ''' same index, or the previous one is selected when the last card was removed.
    ''' </summary>
    Private Sub TarList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TarList.KeyDown
        Dim selec As Integer
        If e.KeyCode = Keys.Delete Then
            If TarList.SelectedIndex >= 0 Then
                selec = TarList.SelectedIndex   'Variable temporaria donde guardo el indice del registro
                TarList.Items.RemoveAt(TarList.SelectedIndex)
                If TarList.Items.Count > selec Then
                    TarList.SelectedIndex = selec
                Else
                    If TarList.Items.Count > 0 Then TarList.SelectedIndex = selec - 1
                End If
                TimerSave.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scans for the "[name]" header matching the combo text and loads every following line until
    ''' the next header or the end of the file. An unmatched name leaves TarList empty.
    ''' </summary>
    Private Sub CBTarjeList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBTarjeList.SelectedIndexChanged
        Dim Leido As String
        Dim TheEnd As Boolean
        Dim FicheroLect As Integer
        TarList.Items.Clear()
        FicheroLect = FreeFile()
        If Dir(FileTarjeList) <> "" Then
            FileOpen(FicheroLect, FileTarjeList, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Leido = ""
            TheEnd = False
            ' TheEnd stops the outer loop too, so reading ends at the first header after the
            ' chosen section.
            Do Until EOF(FicheroLect) Or TheEnd
                Leido = LineInput(FicheroLect)
                If Leido = "[" + CBTarjeList.Text + "]" Then
                    Do Until EOF(FicheroLect) Or TheEnd
                        Leido = LineInput(FicheroLect)
                        If Strings.Left(Leido, 1) <> "[" Then
                            TarList.Items.Add(Leido)
                        Else
                            TheEnd = True
                        End If
                    Loop
                End If
            Loop
            FileClose(FicheroLect)
        End If
    End Sub
    ''' <summary>
    ''' Only the screen list is cleared; the file changes when menuSalvar_Click runs.
    ''' </summary>
    Private Sub btLipiarLista_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLipiarLista.Click
        TarList.Items.Clear()
        TimerSave.Enabled = True
    End Sub


    Private Sub Enviar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Enviar.Click
        ' Reset here so that a stop requested earlier by btParar does not carry into this send.
        PararComunicaciones = False
        If LecList.CheckedItems.Count = 0 Then
            MsgBox("Debe seleccionar al menos un lector")
            Exit Sub
        End If
        ' Readers are processed one at a time in list order. Selecting each one shows which reader
        ' is in progress.
        For Y3 As Integer = 0 To LecList.Items.Count - 1
            LecList.SelectedIndex = Y3
            If LecList.GetItemChecked(Y3) Then
                Barra1.Visible = True
                Barra1.Minimum = 0
                ' The bar spans the whole card count for each reader and goes back to 0 after that
                ' reader.
                Barra1.Maximum = TarList.Items.Count
                Barra1.Value = 0
                lbOcupado.BackColor = Color.LightGreen
                lbOcupado.Visible = True

                LecList.SelectedIndex = Y3
                lbOcupado.BackColor = Color.Yellow
                Espera(1)
                Me.Refresh()

                'Se podria hacer todos los lectores a la vez para enviarle todas
                Dim NroTerm As Integer = Val(Strings.Left(Strings.Right(LecList.Items.Item(Y3), 7), 5))
                Dim NumTabla As Integer = Val(Strings.Right(LecList.Items.Item(Y3), 1))
                'Primero obtengo la TCODEfICHA de la tabla
                'Luego capturo el Cod Equipo para obtener el NroSerie
                If Enviar_Tarjeta_A_Equipo(TarList, NroTerm, NumTabla, Barra1, lbOcupado, chkAddTarjetas.Checked) Then
                    lbOcupado.BackColor = Color.LightGreen
                    ' A reader that succeeded is unchecked, so pressing Enviar again retries only
                    ' the readers that failed (shown in red).
                    LecList.SetItemChecked(Y3, False)
                Else
                    lbOcupado.BackColor = Color.Red
                End If
                Espera(1)
                lbOcupado.Visible = False
                Barra1.Visible = False
                Barra1.Value = 0
            End If
        Next
        ' Clears the highlight left on the last reader processed.
        LecList.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Finds the Equipo index whose Numero equals the serial as text and sends to it according to
    ''' its type. It returns False when the serial or the type is not found.
    ''' </summary>
    Private Function Enviar_La_Lista(ByVal Serie As Integer, ByVal Tabla As Integer) As Object
        'Busco el ID del equipo con el NroSerie
        'Sospecho que ésta función no la voy a usar
        IdEqu = 0
        For fic As Integer = 1 To MaxIdEqu
            If Equipo(fic).Numero = CStr(Serie) Then
                IdEqu = fic
                Exit For
            End If
        Next
        If IdEqu > 0 Then
            ' These type comparisons are case-sensitive, unlike the upper-cased comparison in
            ' Cargar_Lectores.
            If Equipo(IdEqu).TipoEqu = "Regis" Then
                Return Enviar_Habilitados_Regis(Tabla)
            ElseIf Equipo(IdEqu).TipoEqu = "LT8" Then
                Return Enviar_Habilitados_LT8(Tabla) '    CREO QUE ESTA FUNCION ES OBSOLETA
            ElseIf Equipo(IdEqu).TipoEqu = "M33" Then
                Return Enviar_Habilitados_M33(Tabla)
            End If
        Else
            MsgBox("Equipo inexistente")
        End If
        Return False
    End Function
    ''' <summary>
    ''' Builds the 5-digit serial ("42" becomes "00042") and points the Winsock control at the
    ''' equipment's IP and port over UDP. Conectado reports whether that setup went through.
    ''' </summary>
    Private Sub Conectar_Con_Equipo()
        'Hay una funcion similar: Prepara_Conectar_Con_Equipo de donde la saque
        NroSerie = Strings.Right("00000" & Equipo(IdEqu).Numero, 5)
        AddressIP = Equipo(IdEqu).IPAddr
        PuertoIP = Equipo(IdEqu).IPPort
        Try
            ' The socket is closed first so its protocol and remote address can be changed.
            Comunica2.WSock.Close()
            Comunica2.WSock.Protocol = MSWinsockLib.ProtocolConstants.sckUDPProtocol
            Comunica2.WSock.RemoteHost = AddressIP
            Comunica2.WSock.RemotePort = PuertoIP
            Conectado = True
        Catch ex As Exception
            Conectado = False
            Exit Sub
        End Try
    End Sub
    '==============================================

    Private Function Enviar_Habilitados_Regis(ByVal Tabla As Integer) As Object
        'Estas dos rutinas son similares, deberían ser reemplazadas por una sola
        Espera(0.5)
        ' Sends "X3T" plus the table number first, then one "X+T" command per card in TarList
        ' order. The first failed command stops the rest.
        Respuesta_Recibida = ""
        If Not Mandar_Esto_Al_Equipo("X3T" & Tabla, 3) Then
            Conectado = False
            NoPudoComunicar = True
            Return False
        End If

        Dim TarjeAct = ""
        'Empezar a mandar las tarjetas
        For X = 0 To TarList.Items.Count - 1
            Barra1.Value = X
            TarjeAct = Trim(TarList.Items.Item(X))
            Respuesta_Recibida = ""
            ' Table 2 with card "1234" and LenTar 6 sends "X+T2001234". The pad holds six zeros,
            ' so a LenTar above 6 cannot pad short numbers to full width.
            If Not Mandar_Esto_Al_Equipo("X+T" & Tabla & Strings.Right("000000" & TarjeAct, LenTar), 2) Then
                Conectado = False
                NoPudoComunicar = True
                Return False
            End If
        Next
        Barra1.Value = 0
        Return True
    End Function
    ''' <summary>
    ''' Same sequence as the Regis version, but every card is padded to a fixed 10 digits and each
    ''' command is given 5 instead of 2.
    ''' </summary>
    Private Function Enviar_Habilitados_LT8(ByVal Tabla) As Object
        Espera(0.5)
        Respuesta_Recibida = ""
        If Not Mandar_Esto_Al_Equipo("X3T" & Tabla, 5) Then
            Conectado = False
            NoPudoComunicar = True
            Return False
        End If
        Dim TarjeAct = ""
        For X = 0 To TarList.Items.Count - 1
            Barra1.Value = X
            TarjeAct = Trim(TarList.Items.Item(X))
            Respuesta_Recibida = ""
            ' Table 2 with card "1234" gives "X+T20000001234".
            If Not Mandar_Esto_Al_Equipo("X+T" & Tabla & Strings.Right("0000000000" & TarjeAct, 10), 5) Then
                Conectado = False
                NoPudoComunicar = True
                Return False
            End If
        Next
        Barra1.Value = 0
        Return True
    End Function
    Friend Function Enviar_Habilitados_M33(ByVal Tabla) As Object
        Espera(0.5)
        ' When chkAddTarjetas is checked, the X3T command is not sent and only the X+T commands go
        ' out.
        If Not chkAddTarjetas.Checked AndAlso Not Mandar_Esto_Al_Equipo("X3T" & Tabla, 5) Then
            Conectado = False
            NoPudoComunicar = True
            Return False
        End If
        'Empezar a mandar las tarjetas
        Dim TarjeAct As String = ""
        For X = 0 To TarList.Items.Count - 1
            Barra1.Value = X
            TarjeAct = Trim(TarList.Items.Item(X))
            Respuesta_Recibida = ""
            ' Pads with up to ten zeros and then trims to LenTar digits.
            If Not Mandar_Esto_Al_Equipo("X+T" & Tabla & Strings.Right("0000000000" & TarjeAct, LenTar), 3) Then
                Conectado = False
                NoPudoComunicar = True
                Return False
            End If
        Next
        Barra1.Value = 0
        Return True
    End Function
    ''' <summary>
    ''' Returns Enviar_Este_Comando's result. On failure it also marks the link down and closes the
    ''' Aguarde form.
    ''' </summary>
    Private Function Mandar_Esto_Al_Equipo(ByVal Esto As String, ByVal TRespu As Integer) As Boolean
        If Not Enviar_Este_Comando(Esto, TRespu) Then
            Conectado = False
            Aguarde.Close()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' False locks the list and send controls and shows GBEditar for typing a list name. True
    ''' unlocks them and hides it.
    ''' </summary>
    Private Sub EnabledAll(ByVal ToF)
        menuAgregar.Enabled = ToF
        menuEliminar.Enabled = ToF
        menuEditar.Enabled = ToF
        menuSalvar.Enabled = ToF
        chkTodos.Enabled = ToF
        LecList.Enabled = ToF
        TarList.Enabled = ToF
        CBTarjeList.Enabled = ToF
        Enviar.Enabled = ToF
        AgregarTarjetas.Enabled = ToF
        btLipiarLista.Enabled = ToF
        GBEditar.Visible = Not (ToF)
    End Sub
    Private Sub Cancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancelar.Click
        EnabledAll(True)
    End Sub

    Private Sub Aceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Aceptar.Click
        Aceptar_Nombre_De_Lista()
    End Sub
    ''' <summary>
    ''' An empty combo text means menuAgregar started a new list; otherwise the selected list is
    ''' being renamed. In both cases a name already used by another list is refused and the group
    ''' box stays open.
    ''' </summary>
    Private Sub Aceptar_Nombre_De_Lista()
        Dim f As Integer
        Dim SelInd As Integer
        If CBTarjeList.Text = "" Then
            'Es un agregado de lista
            For f = 0 To CBTarjeList.Items.Count - 1
                If CBTarjeList.Items.Item(f) = Trim(inAcceHabi.Text) Then
                    MsgBox("Ya existe una tabla con ese nombre")
                    Exit Sub
                End If
            Next
            CBTarjeList.Items.Add(inAcceHabi.Text)
            CBTarjeList.Text = inAcceHabi.Text
            EnabledAll(True)
        Else
            SelInd = CBTarjeList.SelectedIndex
            For f = 0 To CBTarjeList.Items.Count - 1
                ' Skipping the selected index lets a rename keep the list's own name.
                If CBTarjeList.Items.Item(f) = Trim(inAcceHabi.Text) And f <> SelInd Then
                    MsgBox("Ya existe una tabla con ese nombre")
                    Exit Sub
                End If
            Next
            ' Remembered so that menuSalvar_Click can drop the section saved under the old name.
            NombreAnterior = CBTarjeList.Items.Item(SelInd)
            CBTarjeList.Items.Item(SelInd) = Trim(inAcceHabi.Text)
            EnabledAll(True)
        End If
    End Sub

    Private Sub chkTodos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTodos.CheckedChanged
        For X = 0 To LecList.Items.Count - 1
            LecList.SetItemChecked(X, chkTodos.Checked)
        Next
    End Sub

    Private Sub TimerSave_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSave.Tick
        ' Each tick swaps menuSalvar between red and the normal face, flashing it until a save or
        ' delete stops the timer.
        menuSalvar.BackColor = IIf(menuSalvar.BackColor = Color.Red, SystemColors.ButtonFace, Color.Red)
    End Sub

    Private Sub menuAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAgregar.Click
        'Normalmente estas rutinas funcionan asi
        'en vez de cambiar los botones y el modo edicion
        'uso la el groupbox para ingresar el nuevo valor
        CBTarjeList.SelectedIndex = -1
        TarList.Items.Clear()
        EnabledAll(False)
        inAcceHabi.Clear()
        inAcceHabi.Focus()
    End Sub

    Private Sub menuEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditar.Click
        inAcceHabi.Text = CBTarjeList.Text
        EnabledAll(False)
        inAcceHabi.Focus()
    End Sub

    ''' <summary>
    ''' Copies the file line by line into TempFile, skipping the section under the current name and
    ''' the one under NombreAnterior, then appends the current list at the end and replaces the
    ''' original. Saving therefore moves the list to the end of the file.
    ''' </summary>
    Private Sub menuSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalvar.Click
        Dim Leido As String
        Dim TheEnd As Boolean
        Dim FicheroSave As Integer
        Dim FicheroLect As Integer
        Dim FicheroTemp As Integer
        Dim [let] As Integer
        TimerSave.Enabled = False
        If Dir(FileTarjeList) <> "" Then
            FicheroLect = FreeFile()
            FileOpen(FicheroLect, FileTarjeList, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            FicheroTemp = FreeFile()
            FileOpen(FicheroTemp, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            Leido = ""
            TheEnd = False
            Do Until EOF(FicheroLect)
                Leido = LineInput(FicheroLect)
                ' Checking both names means a renamed list loses its old section and does not
                ' leave a duplicate under the new name.
                If Leido = "[" + CBTarjeList.Text + "]" Or Leido = "[" + NombreAnterior + "]" Then
                    Do Until EOF(FicheroLect) Or TheEnd
                        Leido = LineInput(FicheroLect)
                        If Strings.Left(Leido, 1) <> "[" Then
                            'FicheroSave queda para el final
                        Else
                            ' The header that ends a skipped section belongs to the next list, so
                            ' it is written out.
                            PrintLine(FicheroTemp, Leido)
                            TheEnd = True
                        End If
                    Loop
                Else
                    PrintLine(FicheroTemp, Leido)
                End If
            Loop
            FileClose(FicheroLect)
            PrintLine(FicheroTemp, "[" + CBTarjeList.Text + "]")
            For [let] = 0 To TarList.Items.Count - 1
                PrintLine(FicheroTemp, TarList.Items([let]))
            Next
            FileClose(FicheroTemp)
            ' The original is deleted only after the temp file is complete and closed.
            Kill(FileTarjeList)
            Rename(TempFile, FileTarjeList)
            NombreAnterior = ""
        Else
            ' With no file yet, it is created holding only this list.
            FicheroSave = FreeFile()
            FileOpen(FicheroSave, FileTarjeList, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            PrintLine(FicheroSave, "[" + CBTarjeList.Text + "]")
            For [let] = 0 To TarList.Items.Count - 1
                PrintLine(FicheroSave, TarList.Items([let]))
            Next
            FileClose(FicheroSave)
        End If
        menuSalvar.BackColor = SystemColors.ButtonFace
    End Sub

    Private Sub menuSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalir.Click
        Me.Close()
    End Sub

    Private Sub inAcceHabi_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles inAcceHabi.KeyDown
        If e.KeyCode = Keys.Enter Then
            Aceptar_Nombre_De_Lista()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the file without the selected list's section, the same way saving does, then
    ''' reloads the names. Selecting the first name again refills TarList.
    ''' </summary>
    Private Sub menuEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEliminar.Click
        MainModule.Resp = MessageBox.Show("Está seguro de eliminar esta lista de habilitados", "Eliminar lista de habilitados", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Resp = DialogResult.Yes Then
            Dim Leido As String
            Dim TheEnd As Boolean
            Dim FicheroLect As Integer
            Dim FicheroTemp As Integer
            TimerSave.Enabled = False
            If Dir(FileTarjeList) <> "" Then
                FicheroLect = FreeFile()
                FileOpen(FicheroLect, FileTarjeList, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                FicheroTemp = FreeFile()
                FileOpen(FicheroTemp, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                Leido = ""
                TheEnd = False
                Do Until EOF(FicheroLect)
                    Leido = LineInput(FicheroLect)
                    If Leido = "[" + CBTarjeList.Text + "]" Then
                        Do Until EOF(FicheroLect) Or TheEnd
                            Leido = LineInput(FicheroLect)
                            If Strings.Left(Leido, 1) <> "[" Then
                                'Las tarjetas de la lista eliminada no se copian
                            Else
                                ' The next list's header ends the skipped section and is kept.
                                PrintLine(FicheroTemp, Leido)
                                TheEnd = True
                            End If
                        Loop
                    Else
                        PrintLine(FicheroTemp, Leido)
                    End If
                Loop
                FileClose(FicheroLect)
                FileClose(FicheroTemp)
                Kill(FileTarjeList)
                Rename(TempFile, FileTarjeList)
                TarList.Items.Clear()
                Cargar_Listas_De_Tarjetas()
            End If
            menuSalvar.BackColor = SystemColors.ButtonFace
        End If
    End Sub

    ''' <summary>
    ''' Only raises the PararComunicaciones flag; Enviar_Click clears it at the start of each send.
    ''' </summary>
    Private Sub btParar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btParar.Click
        PararComunicaciones = True
    End Sub
    Private Sub LecList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LecList.SelectedIndexChanged

    End Sub

End Class
