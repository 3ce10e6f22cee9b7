' Maintains people in memory and on disk for a form that edits them, with camera capture and
' schedule history alongside. Modificar_Datos copies the form's fields into Persona(IdPer); the
' list buttons reload the list through Cargar_Personas_Local. Eliminar_Fichadas_De_Esta_Persona
' and Salvar_Horarios_De_Esta_Persona rewrite text files through a temporary file, which then
' replaces the original. Video goes from Buscar_Camara, which stores the first device's moniker in
' MiDispositivo, to MostrarVideo, which starts VideoSource. CerrarCamara must stop VideoSource
' before it is replaced or the form is left.
Imports AForge.Video
Imports AForge.Video.DirectShow
Imports System.Drawing.Imaging

Partial Public Class Personas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing until MostrarVideo runs, and is cleared again by CerrarCamara.
    ''' </summary>
    Dim VideoSource As VideoCaptureDevice
    Dim videoDevices As FilterInfoCollection
    Dim MiDispositivo, NombreCamara As String

    Private Sub Modificar_Datos()

        Dim tarVieja As Integer

        ' When QueIdentificaHuella is 0, the fingerprint file is named after card 1, so a changed
        ' card number renames it. For example, card 1234 maps to P0000001234.HUL, padded to ten
        ' digits.
        If QueIdentificaHuella = 0 Then
            tarVieja = Persona(IdPer).Tarjeta1
            If Dir(DirHTmp & "P" & Microsoft.VisualBasic.Right("0000000000" & tarVieja, 10) & ".HUL") <> "" And tarVieja <> Val(inTarjeta1.Text) Then
                Rename(DirHTmp & "P" & Microsoft.VisualBasic.Right("0000000000" & tarVieja, 10) & ".HUL", DirHTmp & "P" & Microsoft.VisualBasic.Right("0000000000" & Val(inTarjeta1.Text), 10) & ".HUL")
            End If
        End If

        Persona(IdPer).Tarjeta1 = Val(inTarjeta1.Text)
        ' Bit 1 marks the person active and bit 2 is added when the checkbox is ticked, so Status
        ' is 3 with the box ticked and 1 without it.
        Persona(IdPer).Status = 1 Or IIf(chkT2ConHuella.Checked, 2, 0)

        ' Mode 2 stores upper case, mode 1 passes the text through ConvertirMayuMinu and mode 0
        ' keeps it as typed. Any other value leaves the stored name unchanged.
        If ComoSeIngresanNoAp = 2 Then
            Persona(IdPer).Apellido = UCase(Trim(inApellido.Text))
        ElseIf ComoSeIngresanNoAp = 1 Then
            Persona(IdPer).Apellido = ConvertirMayuMinu(Trim(inApellido.Text))
        ElseIf ComoSeIngresanNoAp = 0 Then
            Persona(IdPer).Apellido = Trim(inApellido.Text)
        End If

        If ComoSeIngresanNoAp = 2 Then
            Persona(IdPer).Nombre = UCase(Trim(Trim(inNombre.Text)))
        ElseIf ComoSeIngresanNoAp = 1 Then
            Persona(IdPer).Nombre = ConvertirMayuMinu(Trim(inNombre.Text))
        ElseIf ComoSeIngresanNoAp = 0 Then
            Persona(IdPer).Nombre = Trim(inNombre.Text)
        End If

        Persona(IdPer).TNDocumento = Trim(inTNDoc.Text)
        Persona(IdPer).Sexo = CBSexo.SelectedIndex
        Persona(IdPer).Legajo = Trim(inLegajo.Text)
        Persona(IdPer).Tarjeta2 = Val(inTarjeta2.Text)
        Persona(IdPer).FechaNac = DTFecNac.Value
        ' The division id is the last five characters of the selected item, read by Val, so an
        ' item ending in 00012 gives 12. With no selection the result is 0.
        Persona(IdPer).Divi1 = Val(Microsoft.VisualBasic.Right(CBDivision1.SelectedItem, 5))
        Persona(IdPer).Divi2 = Val(Microsoft.VisualBasic.Right(CBDivision2.SelectedItem, 5))
        Persona(IdPer).Divi3 = Val(Microsoft.VisualBasic.Right(CBDivision3.SelectedItem, 5))
        Persona(IdPer).Divi4 = Val(Microsoft.VisualBasic.Right(CBDivision4.SelectedItem, 5))
        Persona(IdPer).Divi5 = Val(Microsoft.VisualBasic.Right(CBDivision5.SelectedItem, 5))
        Persona(IdPer).Divi6 = Val(Microsoft.VisualBasic.Right(CBDivision6.SelectedItem, 5))
        Persona(IdPer).Divi7 = Val(Microsoft.VisualBasic.Right(CBDivision7.SelectedItem, 5))
        Persona(IdPer).FIngreso = DTIngreso.Value
        ' Saving makes the person active (Status above), and an active person has no exit date.
        Persona(IdPer).FEgreso = #1/1/1900#
        Persona(IdPer).PaswZK = inPaswZK.Text

    End Sub

    Private Sub FiltrarPersonas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FiltrarPersonas.Click
        ' The filter form opens preset to the filter currently chosen here, if one is chosen.
        FiltroPer.MdiParent = MdiParent
        FiltroPer.Show()
        If CBFiltros.Text <> "" Then
            FiltroPer.CBFiltros.Text = CBFiltros.Text
        End If
    End Sub

    Private Sub CBFiltros_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBFiltros.SelectedIndexChanged
        ' A name not found among entries 0 to 100 leaves IdFiltro at 0.
        IdFiltro = 0
        If CBFiltros.Text <> "" Then
            For n = 0 To 100
                If FiltrosPer(n).Nombre = CBFiltros.Text Then
                    IdFiltro = n
                    Exit For
                End If
            Next n
        End If

        Cargar_Personas_Local(True)
    End Sub

    Private Sub Personas_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        ' The INI file is saved and the camera is stopped whenever focus leaves this form.
        Salvar_ZENBETECWinINI()
        CerrarCamara()
    End Sub

    ''' <summary>
    ''' Removes this person's punches from every S*.txt file in DirAcu, copying each file line by
    ''' line to FichTemp.txt without those lines.
    ''' </summary>
    Private Sub Eliminar_Fichadas_De_Esta_Persona(ByVal IdPer)

        Aguarde_Un_Momento()
        System.Windows.Forms.Application.DoEvents()
        ' FichTemp.txt does not match the S*.txt pattern, so the rename below does not bring it
        ' back into this enumeration.
        Dim MiArchi As String = Dir(DirAcu & "S*.txt", FileAttribute.Normal)
        Do Until MiArchi = ""
            Dim fh = FreeFile()
            FileOpen(fh, DirAcu & MiArchi, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, -1)
            Dim fh1 = FreeFile()
            FileOpen(fh1, DirAcu & "FichTemp.txt", OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            Dim mistr As String = ""
            Do Until EOF(fh)
                mistr = LineInput(fh)
                str_Fich((mistr))

                ' The line is kept unless the record that str_Fich read from it carries this
                ' person's id.
                If strRegi.f_IdPerso <> IdPer Then
                    PrintLine(fh1, (mistr))
                End If
                System.Windows.Forms.Application.DoEvents()
            Loop
            FileClose(fh1)
            FileClose(fh)
            ' The original is deleted before the rename because Rename fails when the target
            ' exists. Dir() then continues the same S*.txt search.
            Kill(DirAcu & MiArchi)
            Rename(DirAcu & "FichTemp.txt", DirAcu & MiArchi)
            MiArchi = Dir()
        Loop
        Aguarde.Close()
    End Sub

    Private Sub btBajados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBajados.Click
        ' The button's text holds the mode: the list switches between people who have left and
        ' active people, and the exit date is shown only in the first mode.
        If btBajados.Text = "Ver personas dadas de baja" Then
            Cargar_Personas_Local(False)
            Limpiar_Pantalla()
            btReactivar.Visible = True
            btBajados.Text = "Ver personas activas"
            btBajados.Width = 159
            DTEgreso.Visible = 1
        Else
            Cargar_Personas_Local(True)
            Limpiar_Pantalla()
            btReactivar.Visible = False
            btBajados.Text = "Ver personas dadas de baja"
            btBajados.Width = 248
            DTEgreso.Visible = 0
        End If
        Label24.Visible = DTEgreso.Visible
    End Sub

    Private Sub btReactivar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReactivar.Click
        If PerList.SelectedIndex < 0 Then Exit Sub
        ' The person's index is the last five characters of the list item.
        Persona(Val(Microsoft.VisualBasic.Right(PerList.Items(PerList.SelectedIndex), 5))).Status = 1
        Salvar_Personas()
        Cargar_Personas_Local(False)
        ' Once no one who has left remains, the form switches back to the active list.
        If PerList.Items.Count = 0 Then
            Cargar_Personas_Local(True)
            btReactivar.Visible = False
            btBajados.Text = "Ver personas dadas de baja"
            btBajados.Width = 248
            DTEgreso.Visible = 0
        End If

        ' Salvar_Personas has just written the data, so the pending-save timer and the save
        ' highlight are cleared.
        TimerSave.Enabled = 0
        menuSalvar.BackColor = SystemColors.ButtonFace
    End Sub

    Private Sub BusText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BusText.TextChanged
        BuscarPer.Enabled = BusText.Text <> ""
    End Sub

    Private Sub BusText_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BusText.KeyDown
        If e.KeyCode = Keys.Enter Then
            Cargar_Personas_Local(True)
        End If
    End Sub

    Private Sub BuscarPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarPer.Click
        Cargar_Personas_Local(True)
    End Sub

    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        Horarios.MdiParent = MdiParent
        Horarios.Show()
        Horarios.BringToFront()
        ' Opens the schedules form with this person's current schedule selected, if its name is in
        ' that list.
        If lbHorario.Text <> "" Then
            For n = 0 To Horarios.HorList.Items.Count - 1
                If Horarios.HorList.Items.Item(n) = lbHorario.Text Then
                    Horarios.HorList.SelectedIndex = n
                    Exit For
                End If
            Next n
        End If
    End Sub

    Private Sub btTomaFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTomaFoto.Click
        If Buscar_Camara() Then
            MostrarVideo()
            btCongelar.Visible = 1
            btCapturar.Visible = 1
            CancelaFoto.Visible = 1
        End If
    End Sub
    ''' <summary>
    ''' Returns True when at least one video input exists; an empty list is thrown into the Catch to
    ''' show the message. The loop leaves NombreCamara at the last listed device's name, while
    ''' MiDispositivo takes the first device's moniker.
    ''' </summary>
    Private Function Buscar_Camara()
        Dim i As Integer = 0
        Try
            videoDevices = New FilterInfoCollection(FilterCategory.VideoInputDevice)
            If videoDevices.Count = 0 Then
                Throw New ApplicationException()
            End If
            For Each device As FilterInfo In videoDevices
                NombreCamara = device.Name
            Next

            If i < 0 Then
                Throw New ApplicationException()
            End If
            MiDispositivo = videoDevices(0).MonikerString

            Return True
        Catch

            MsgBox("No hay cámaras en esta PC")
            Return False
        End Try

    End Function
    Private Sub video_NewFrame(ByVal sender As Object, ByVal eventArgs As AForge.Video.NewFrameEventArgs)
        ' Clone gives the picture box its own bitmap, separate from the frame the capture source
        ' passed to the handler.
        Dim bm As Bitmap = DirectCast(eventArgs.Frame.Clone(), Bitmap)
        ' Frames come on the capture thread, so the picture is set on the form's thread.
        picFoto.BeginInvoke(New MethodInvoker(Sub() picFoto.Image = bm))
    End Sub
    Private Sub MostrarVideo()

        Try
            Dim moniker As String = String.Empty
            moniker = MiDispositivo
            ' Any running source is stopped first so that only one device feeds picFoto.
            CerrarCamara()
            VideoSource = New VideoCaptureDevice(moniker)
            AddHandler VideoSource.NewFrame, New NewFrameEventHandler(AddressOf video_NewFrame)
            ' Asks the device for 640×480 frames.
            VideoSource.DesiredFrameSize = New Size(640, 480)
            VideoSource.Start()
        Catch
            MessageBox.Show("Error de configuración de la cámara", "Configurar Cámaras", MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub btCongelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCongelar.Click
        If btCongelar.Text = "Congelar" Then
            ' Stopping the source leaves the last frame in picFoto, which is the image Capturar
            ' saves.
            VideoSource.Stop()
            btCongelar.Text = "Editar"
        Else
            VideoSource.Start()
            btCongelar.Text = "Congelar"
        End If
    End Sub

    Private Sub btCapturar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCapturar.Click
        Try
            ' The photo is named after the file number, the name that is shown and deleted, when
            ' the file number or the document number is required. If neither is, nothing is saved.
            If ObliLegajo Then
                picFoto.Image.Save(DirFoto & inLegajo.Text & ".jpg", ImageFormat.Jpeg)
            ElseIf ObliTNDoc Then
                picFoto.Image.Save(DirFoto & inLegajo.Text & ".jpg", ImageFormat.Jpeg)
            End If
        Catch ex As Exception
            MessageBox.Show("Error de captura" & vbCrLf & ex.Message, "Configurar Cámaras", MessageBoxButtons.OK)
        End Try

        CerrarCamara()
        btCongelar.Visible = 0
        btCapturar.Visible = 0
        CancelaFoto.Visible = 0
        btCongelar.Text = "Congelar"
        btBorrarFoto.Visible = 1
    End Sub
    Private Sub CancelaFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelaFoto.Click
        CerrarCamara()
        btCongelar.Visible = 0
        btCapturar.Visible = 0
        CancelaFoto.Visible = 0
        btCongelar.Text = "Congelar"
        btBorrarFoto.Visible = 1
        Mostrar_Esta_Persona()
    End Sub
    ''' <summary>
    ''' The source is signalled to stop and dropped only while it runs; a stopped source, such as a
    ''' frozen one, stays referenced.
    ''' </summary>
    Private Sub CerrarCamara()
        If VideoSource Is Nothing Then Return
        If VideoSource.IsRunning Then
            VideoSource.SignalToStop()
            VideoSource = Nothing
        End If
    End Sub
    Private Sub btBorrarFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBorrarFoto.Click
        ' The photo file is named after the file number in inLegajo.
        Kill(DirFoto & inLegajo.Text & ".jpg")
        picFoto.Image = Nothing
        btBorrarFoto.Visible = 0
        Mostrar_Esta_Persona()
    End Sub
    Private Sub btBuscarFoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBuscarFoto.Click

        ' The photo is stored under the file number, so that number must be entered first.
        If inLegajo.Text = "" Then
            MsgBox("Antes debe ingresar el legajo")
            Exit Sub
        End If

        OFDialog1.InitialDirectory = DirFoto
        OFDialog1.FileName = ""
        OFDialog1.Filter = "Archivos de fotos|*.jpg"
        OFDialog1.ShowDialog()
        If OFDialog1.FileName <> "" Then
            ' The chosen file is moved into DirFoto through NewFoto.jpg and then copied under the
            ' file number; the source file is deleted.
            FileCopy(OFDialog1.FileName, DirFoto & "NewFoto.jpg")
            Kill(OFDialog1.FileName)
            FileCopy(DirFoto & "NewFoto.jpg", DirFoto & inLegajo.Text & ".jpg")
            Try
                ' Using closes the file also when the image cannot be read.
                Using rdr As New System.IO.FileStream(DirFoto & inLegajo.Text & ".jpg", IO.FileMode.Open)
                    picTama.Image = Image.FromStream(rdr)
                    ' picFoto keeps its width and its height follows picTama's proportions. For
                    ' example, a 200-pixel-wide picFoto with picTama at 640×480 gets 200/640×480 =
                    ' 150.
                    picFoto.Height = (picFoto.Width / picTama.Width) * picTama.Height
                    ' The first FromStream read the stream to its end, so it is rewound before the
                    ' second read.
                    rdr.Position = 0
                    picFoto.Image = Image.FromStream(rdr)
                End Using
            Catch ex As Exception
                picFoto.Image = Nothing
            End Try
        End If
    End Sub

    Private Sub Calcular_Horario_Actual_De_Esta_Persona()
        Dim IdHorario As Integer
        IdHorario = Persona(IdPer).Horario
        Dim DescHorario As String = ""

        ' Dates are compared as "yyyy-MM-dd HH:mm" text, which sorts in time order. Walking up
        ' from the last row, the description is overwritten while dates are past and the loop
        ' stops at the first one not yet reached. With rows listed newest first, the result is the
        ' latest change already in effect.
        For x = GridChH.Rows.Count - 1 To 0 Step -1
            If GridChH(1, x).Value < Format(Now, "yyyy-MM-dd HH:mm") Then
                DescHorario = GridChH(0, x).Value
            Else
                Exit For
            End If
        Next

        ' The schedule is looked up by name in strHorario 1 to 9999. If no name matches,
        ' Persona(IdPer).Horario stays as it was.
        If DescHorario <> "" Then
            For n = 1 To 9999
                If strHorario(n).Nombre = DescHorario Then
                    Persona(IdPer).Horario = n
                    lbHorario.Text = strHorario(n).Nombre
                    Exit For
                End If
            Next n
        End If

    End Sub

    Private Sub CBChHorarios_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBChHorarios.SelectedIndexChanged
        ' A new change defaults to start tomorrow.
        DTChHDesde.Value = DateSerial(Year(Now), Month(Now), Today.Day).AddDays(1)
        AgregarCH.Enabled = 1
        ModificarCH.Enabled = 1
    End Sub

    Private Sub AgregarCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgregarCH.Click
        If CBChHorarios.SelectedIndex >= 0 Then
            ' The columns hold the schedule name (the first 100 characters, trimmed), the start
            ' time text and the schedule id (the last five characters of the combo text).
            GridChH.Rows.Add(Trim(Microsoft.VisualBasic.Left(CBChHorarios.Text, 100)), Format(DTChHDesde.Value, "yyyy-MM-dd HH:mm"), Microsoft.VisualBasic.Right(CBChHorarios.Text, 5))
            CBChHorarios.Focus()
            ' The grid is written to the history file and then reloaded from it.
            Salvar_Horarios_De_Esta_Persona()
            Cargar_Horarios_De_Esta_Persona()
        Else
            MsgBox("Debe seleccionar un horario")
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the schedule history file: other people's lines are copied to TempFile, this
    ''' person's rows from the grid are appended, and TempFile replaces the history file.
    ''' </summary>
    Private Sub Salvar_Horarios_De_Esta_Persona()

        Dim fh1 As Integer
        fh1 = FreeFile()
        FileOpen(fh1, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        Dim Linea As String

        If Dir(FileHisHorarios, FileAttribute.Normal) <> "" Then
            Dim fh As Integer
            fh = FreeFile()
            FileOpen(fh, FileHisHorarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, -1)
            Linea = ""
            Do Until EOF(fh)
                Linea = LineInput(fh)
                ' Each line starts with the person's id right-aligned in five characters, so IdPer
                ' 42 matches lines that begin with "   42".
                If Microsoft.VisualBasic.Left(Linea, 5) <> Microsoft.VisualBasic.Right("     " & IdPer, 5) Then
                    PrintLine(fh1, (Linea))
                End If
            Loop
            FileClose(fh)
        End If

        For n = 0 To GridChH.Rows.Count - 1
            ' A line is the 5-character id, the 16-character start time and the schedule id cut to
            ' four characters, so "00007" is stored as "0007".
            PrintLine(fh1, Microsoft.VisualBasic.Right("     " & IdPer, 5) & GridChH(1, n).Value & Microsoft.VisualBasic.Right("    " & GridChH(2, n).Value, 4))
        Next

        FileClose(fh1)

        ' On first use there is no history file yet, so there is nothing to delete and the rename
        ' just creates it.
        If Dir(FileHisHorarios, FileAttribute.Normal) <> "" Then
            Kill(FileHisHorarios)
        End If

        Rename(TempFile, FileHisHorarios)

    End Sub

End Class
