' Manages the people screen of the Personas form. It fills PerList from the Persona array, showing
' either active records that pass the FiltrosPer filter and the search box, or inactive records,
' and it gathers today's birthdays into one message. Each list item ends in the record's slot
' number, which Mostrar_Datos_De_Esta_Persona reads back from the last five characters to copy
' that record into the edit controls and load its photo. Limpiar_Pantalla resets the controls for
' a new entry, and Alta_De_Persona and Modificacion_De_Persona reject repeated keys, store the
' record, save, then add or rewrite the list item; IdPer links these steps as the slot being
' edited.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Media


Partial Public Class Personas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slot in Persona of the record on screen; 0 means none is selected, as after Limpiar_Pantalla
    ''' or before Alta_De_Persona finds a free slot.
    ''' </summary>
    Private IdPer As Integer
    ''' <summary>
    ''' Index into FiltrosPer of the active filter; 0 disables filtering, so every active record
    ''' passes to the search step.
    ''' </summary>
    Private IdFiltro As Integer

    ''' <summary>
    ''' ToF True lists active records (Status bit 1 set); False lists records that have that bit
    ''' cleared. Slots with Id 0 are unused and never listed.
    ''' </summary>
    Public Sub Cargar_Personas_Local(ToF)
        Dim Msgg As String, Ok As Boolean
        Dim z As Integer

        ' Birthday names are appended to this header, and the message is shown at the end only if
        ' something was appended.
        Msgg = "Hoy cumplen años:" & vbNewLine

        Limpiar_Pantalla()
        PerList.Items.Clear()
        PerList.Visible = False

        Ok = False

        If ToF Then

            For z = 1 To MaxPersonas

                Ok = False
                If IdFiltro > 0 Then
                    ' Filtro1..Filtro7 are comma-delimited id lists. A lone "," means any
                    ' division; otherwise the person's division must appear wrapped in commas,
                    ' e.g. Divi3 = 12 passes ",4,12," but not ",112,".
                    If ((Persona(z).Status And 1) = 1) And Persona(z).Id <> 0 Then
                        Ok = True
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro1 = "," Or (FiltrosPer(IdFiltro).Filtro1 <> "," And InStr(FiltrosPer(IdFiltro).Filtro1, "," & Persona(z).Divi1 & ",") > 0))
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro2 = "," Or (FiltrosPer(IdFiltro).Filtro2 <> "," And InStr(FiltrosPer(IdFiltro).Filtro2, "," & Persona(z).Divi2 & ",") > 0))
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro3 = "," Or (FiltrosPer(IdFiltro).Filtro3 <> "," And InStr(FiltrosPer(IdFiltro).Filtro3, "," & Persona(z).Divi3 & ",") > 0))
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro4 = "," Or (FiltrosPer(IdFiltro).Filtro4 <> "," And InStr(FiltrosPer(IdFiltro).Filtro4, "," & Persona(z).Divi4 & ",") > 0))
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro5 = "," Or (FiltrosPer(IdFiltro).Filtro5 <> "," And InStr(FiltrosPer(IdFiltro).Filtro5, "," & Persona(z).Divi5 & ",") > 0))
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro6 = "," Or (FiltrosPer(IdFiltro).Filtro6 <> "," And InStr(FiltrosPer(IdFiltro).Filtro6, "," & Persona(z).Divi6 & ",") > 0))
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro7 = "," Or (FiltrosPer(IdFiltro).Filtro7 <> "," And InStr(FiltrosPer(IdFiltro).Filtro7, "," & Persona(z).Divi7 & ",") > 0))

                        ' Filtro8 "3" accepts any sex; any other value must equal the person's
                        ' Sexo code after Val.
                        Ok = Ok And (FiltrosPer(IdFiltro).Filtro8 = "3" Or Persona(z).Sexo = Val(FiltrosPer(IdFiltro).Filtro8))
                    End If
                Else
                    Ok = True
                End If

                If Ok Then
                    If (BusText.Text = "") Then
                        If (Persona(z).Status And 1) = 1 And Persona(z).Id <> 0 Then
                            PerList.Items.Add(Persona(z).Apellido & IIf(Persona(z).Nombre = "", "", ", " & Persona(z).Nombre) & Space(100) & z)
                        End If
                    Else
                        ' Name, surname and Legajo matches ignore case; document and Tarjeta1 are
                        ' matched as typed. A match anywhere in the text counts.
                        If InStr(UCase(Persona(z).Apellido), UCase(BusText.Text)) > 0 Or
             InStr(UCase(Persona(z).Nombre), UCase(BusText.Text)) > 0 Or
             InStr(Persona(z).TNDocumento, BusText.Text) > 0 Or
             InStr(Persona(z).Tarjeta1, BusText.Text) > 0 Or
             InStr(UCase(Persona(z).Legajo), UCase(BusText.Text)) > 0 Then
                            If ((Persona(z).Status And 1) = 1) And Persona(z).Id <> 0 Then
                                ' Space(100) pushes the slot number out of sight;
                                ' Mostrar_Datos_De_Esta_Persona later recovers it with Right(…, 5)
                                ' and Val, so e.g. slot 7 reads back from "    7".
                                PerList.Items.Add(Persona(z).Apellido & IIf(Persona(z).Nombre = "", "", ", " & Persona(z).Nombre) & Space(100) & z)
                            End If
                        End If
                    End If

                    chkT2ConHuella.Checked = Persona(z).Status And 2

                    ' Only active persons of this list; an unused slot has no date and would match
                    ' 1 January.
                    If (Persona(z).Status And 1) = 1 And Persona(z).Id <> 0 And Format(Persona(z).FechaNac, "dd/MM") = Format(Now, "dd/MM") Then
                        MsgG = MsgG & "  " & Persona(z).Apellido & IIf(Persona(z).Nombre = "", "", ", " & Persona(z).Nombre) & vbNewLine
                    End If

                End If

            Next

            lbQtyPer.Text = PerList.Items.Count & " personas filtradas"
            PerList.BackColor = inApellido.BackColor
        Else
            For z = 1 To MaxPersonas

                If (Persona(z).Status And 1) = 0 And Persona(z).Id <> 0 Then
                    PerList.Items.Add(Persona(z).Apellido & IIf(Persona(z).Nombre = "", "", ", " & Persona(z).Nombre) & Space(100) & z)
                End If

                ' In the inactive list, birthdays are collected for every used slot, including
                ' active ones, because Status is not checked here.
                If Persona(z).Id <> 0 And Format(Persona(z).FechaNac, "dd/MM") = Format(Now, "dd/MM") Then
                    MsgG = MsgG & "  " & Persona(z).Apellido & IIf(Persona(z).Nombre = "", "", ", " & Persona(z).Nombre) & vbNewLine
                End If

            Next
            lbQtyPer.Text = PerList.Items.Count & " personas dadas de baja"
            PerList.BackColor = Color.LemonChiffon
        End If

        PerList.Visible = True
        ' Leaving nothing selected means the edit controls still hold the cleared state from
        ' Limpiar_Pantalla and btReactivar stays disabled until a row is picked.
        PerList.SelectedIndex = -1
        btReactivar.Enabled = False
        TimerSave.Enabled = False
        menuSalvar.BackColor = System.Drawing.SystemColors.ButtonFace

        ' VerCumples gates the popup, and the header comparison suppresses an empty message.
        If MsgG <> "Hoy cumplen años:" & vbNewLine And VerCumples Then MsgBox(MsgG)

    End Sub

    Private Sub PerList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PerList.SelectedIndexChanged
        ' Choosing another row stops the pending save timer and resets the save menu colour before
        ' the new record overwrites the fields.
        TimerSave.Enabled = False
        menuSalvar.BackColor = System.Drawing.SystemColors.ButtonFace
        Mostrar_Esta_Persona()
    End Sub

    Private Sub Mostrar_Esta_Persona()
        ' The camera is closed on every selection change, including the change to -1 from
        ' Limpiar_Pantalla, which shows nothing else.
        CerrarCamara()

        If PerList.SelectedIndex >= 0 Then
            ' Cargando stays True only while the controls are being filled from the stored record.
            Cargando = True
            Mostrar_Datos_De_Esta_Persona()
            Text = "Personas: " & inApellido.Text & ", " & inNombre.Text
            Cargando = False
            btTomaFoto.Enabled = True
            btCongelar.Visible = False
            btCapturar.Visible = False
            CancelaFoto.Visible = False
        End If

    End Sub

    Private Sub Mostrar_Datos_De_Esta_Persona()

        ' Only the last five characters hold the slot, so slot numbers above 99999 could not be
        ' recovered.
        IdPer = Val(Strings.Right(PerList.Items(PerList.SelectedIndex), 5))
        lbIdPersona.Text = IdPer
        inApellido.Text = Persona(IdPer).Apellido
        inNombre.Text = Persona(IdPer).Nombre
        CBSexo.SelectedIndex = Persona(IdPer).Sexo
        DTFecNac.Value = Persona(IdPer).FechaNac
        inTNDoc.Text = Persona(IdPer).TNDocumento
        inLegajo.Text = Persona(IdPer).Legajo

        ' QueIdentificaHuella selects what appears as Tarjeta1: 0 the stored card, 1 the digits of
        ' Legajo, 2 the digits of the document, 3 the slot number itself. Any other value leaves
        ' the previous text.
        If QueIdentificaHuella = 0 Then
            inTarjeta1.Text = Val(Persona(IdPer).Tarjeta1)
        ElseIf QueIdentificaHuella = 1 Then
            inTarjeta1.Text = Val(SoloNumeros(Persona(IdPer).Legajo))
        ElseIf QueIdentificaHuella = 2 Then
            inTarjeta1.Text = Val(SoloNumeros(Persona(IdPer).TNDocumento))
        ElseIf QueIdentificaHuella = 3 Then
            inTarjeta1.Text = IdPer
        End If
        inTarjeta2.Text = Persona(IdPer).Tarjeta2
        inPaswZK.Text = Persona(IdPer).PaswZK
        DTIngreso.Value = Persona(IdPer).FIngreso

        ' The leaving date is shown only for records that have been set inactive.
        If (Persona(IdPer).Status And 1) = 0 Then
            Label24.Visible = True
            DTEgreso.Visible = True
            DTEgreso.Value = Persona(IdPer).FEgreso
        Else
            Label24.Visible = False
            DTEgreso.Visible = False
        End If

        ' Horario 0 means no schedule is assigned; otherwise it indexes strHorario.
        If Persona(IdPer).Horario = 0 Then
            lbHorario.Text = ""
        Else
            lbHorario.Text = strHorario(Persona(IdPer).Horario).Nombre
        End If

        ' When Activando is set, the photo is left as it is for this one display, because
        ' Activando is cleared again below.
        If Not Activando Then
            picFoto.Image = Nothing

            If Dir(DirFoto & inLegajo.Text & ".jpg") <> "" Then
                Try
                    ' Using closes the file also when the image cannot be read.
                    Using fs As New FileStream((DirFoto & inLegajo.Text & ".jpg"), FileMode.Open)
                        ' The same stream is read twice: first into picTama to take its size,
                        ' then, after rewinding to position 0, into picFoto. The height keeps
                        ' picTama's proportions, e.g. picFoto width 150 with picTama 300 by 400
                        ' gives height 200.
                        picTama.Image = Image.FromStream(fs)
                        picFoto.Height = (picFoto.Width / picTama.Width) * picTama.Height
                        fs.Position = 0
                        picFoto.Image = Image.FromStream(fs)
                    End Using
                    btBorrarFoto.Visible = True
                Catch ex As Exception
                    ' A file that exists but cannot be read as an image is treated like a missing
                    ' photo.
                    picFoto.Image = Nothing
                    btBorrarFoto.Visible = False
                End Try
            Else
                picFoto.Image = Nothing
                btBorrarFoto.Visible = False
            End If

        End If
        Activando = False

        For W As Integer = 1 To 7
            Seleccionar_Division(W)
        Next

        ' The fingerprint option for the second card is offered only when Tarjeta2 is not "0".
        If inTarjeta2.Text <> "0" Then
            chkT2ConHuella.Enabled = True
            chkT2ConHuella.Checked = Persona(IdPer).Status And 2
        Else
            chkT2ConHuella.Enabled = False
        End If
        btReactivar.Enabled = True

        Cargar_Horarios_De_Esta_Persona()

    End Sub

    ''' <summary>
    ''' d runs 1 to 7 and selects both the combo and the matching Divi field through Choose. Combo
    ''' items end in a five-character id; the first item whose id equals the person's division is
    ''' selected, and if none matches, nothing is selected.
    ''' </summary>
    Private Sub Seleccionar_Division(ByVal d)
        Dim CBDiv As ComboBox
        Dim x As Integer
        Dim PersDiv As Integer

        CBDiv = Choose(d, CBDivision1, CBDivision2, CBDivision3, CBDivision4, CBDivision5, CBDivision6, CBDivision7)
        PersDiv = Choose(d, Persona(IdPer).Divi1, Persona(IdPer).Divi2, Persona(IdPer).Divi3, Persona(IdPer).Divi4, Persona(IdPer).Divi5, Persona(IdPer).Divi6, Persona(IdPer).Divi7)
        CBDiv.SelectedIndex = -1

        For x = 0 To CBDiv.Items.Count - 1
            If Val(Strings.Right(CBDiv.Items(x), 5)) = PersDiv Then
                CBDiv.SelectedIndex = x
                Exit Sub
            End If
        Next
    End Sub

    Private Sub AddPerso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Limpiar_Pantalla()
    End Sub

    Private Sub Limpiar_Pantalla()
        TabControl1.SelectTab(0)
        ' Clearing the selection raises SelectedIndexChanged, which only closes the camera because
        ' the index is -1.
        PerList.SelectedIndex = -1

        IdPer = 0

        inApellido.Text = ""
        inNombre.Text = ""
        inTNDoc.Text = ""
        ' Index 3 matches the Filtro8 "3" value that the filter treats as any sex.
        CBSexo.SelectedIndex = 3
        ' The birth date defaults to 1 January, thirty years before the current year.
        DTFecNac.Value = DateSerial(Year(Now) - 30, 1, 1)
        DTIngreso.Value = Today
        inLegajo.Text = ""
        inTarjeta1.Text = ""
        inTarjeta2.Text = ""

        CBDivision1.SelectedIndex = -1
        CBDivision2.SelectedIndex = -1
        CBDivision3.SelectedIndex = -1
        CBDivision4.SelectedIndex = -1
        CBDivision5.SelectedIndex = -1
        CBDivision6.SelectedIndex = -1
        CBDivision7.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Takes the first slot whose Id is 0, marks it used, stores the screen data and saves, then
    ''' appends a list item whose slot is padded to five characters, e.g. 42 becomes "   42".
    ''' </summary>
    Private Sub Alta_De_Persona()
        Dim z As Integer
        Dim Repet As Integer

        IdPer = 0

        Repet = Chequear_Repeticiones()
        If Repet > 0 Then
            ' Chequear_Repeticiones returns 0 when nothing repeats, otherwise 1 to 4 naming the
            ' repeated field in this order.
            MsgBox("El dato " & Choose(Repet, "Tarjeta 1", "Legajo", "Documento", "Tarjeta2") & " está repetido")
            Exit Sub
        End If

        For z = 1 To MaxPersonas
            If Persona(z).Id = 0 Then
                IdPer = z
                Exit For
            End If
        Next
        ' MaxIdPer tracks the highest slot ever used.
        If IdPer > MaxIdPer Then MaxIdPer = IdPer
        If QueIdentificaHuella = 3 Then
            inTarjeta1.Text = IdPer
        End If

        ' The Id is set before Modificar_Datos and Salvar_Personas, so the slot counts as used
        ' from this point on.
        Persona(IdPer).Id = IdPer

        Modificar_Datos()

        Salvar_Personas()

        ' ComoSeIngresanNoAp 2 shows the name in upper case, 1 passes it through
        ' ConvertirMayuMinu, and 0 shows it as stored.
        If ComoSeIngresanNoAp = 2 Then
            PerList.Items.Add(UCase(Persona(IdPer).Apellido) & ", " & UCase(Persona(IdPer).Nombre) & Space(100) & Strings.Right("     " & IdPer, 5))
        ElseIf ComoSeIngresanNoAp = 1 Then
            PerList.Items.Add(ConvertirMayuMinu(Persona(IdPer).Apellido & ", " & Persona(IdPer).Nombre) & Space(100) & Strings.Right("     " & IdPer, 5))
        ElseIf ComoSeIngresanNoAp = 0 Then
            PerList.Items.Add(Persona(IdPer).Apellido & ", " & Persona(IdPer).Nombre & Space(100) & Strings.Right("     " & IdPer, 5))
        End If

    End Sub

    ''' <summary>
    ''' Works on the IdPer and list row chosen earlier by selection; the item text is rewritten in
    ''' place so its slot suffix still reads back the same.
    ''' </summary>
    Private Sub Modificacion_De_Persona()
        Dim Repet As Integer

        Try
            Repet = Chequear_Repeticiones()
            If Repet > 0 Then
                MsgBox("El dato " & Choose(Repet, "Tarjeta 1", "Legajo", "Documento", "Tarjeta2") & " está repetido")
                Exit Sub
            End If

            Modificar_Datos()
            Salvar_Personas()

            PerList.Items(PerList.SelectedIndex) = Persona(IdPer).Apellido & ", " & Persona(IdPer).Nombre & Space(100) & Strings.Right("     " & IdPer, 5)

        Catch ex As Exception
            ' Any exception while checking, storing, saving or updating the row is shown as a
            ' message instead of propagating.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
