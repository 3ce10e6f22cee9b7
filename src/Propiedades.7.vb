' Event handlers for a settings form: one handler writes a semicolon-separated file of event codes
' for each device, and the others copy checkbox states into shared settings or open links. The
' code-file handler walks the Equipo array, writes lines for each device whose type it recognises,
' closes the file and then calls Cargar_Codigos_De_Fichadas. The checkbox handlers store their
' values in shared variables and set HuboCambios so that the form knows something changed. The
' chkActualizarHora handler ignores changes while Cargando is set.
Partial Class Propiedades
    Inherits System.Windows.Forms.Form

#Region "VARIABLES PROPIAS DEL FORMULARIO"

#End Region

    ''' <summary>
    ''' OpenMode.Output truncates any existing FileCodeFich.txt, so every click rebuilds the whole
    ''' file. Each line has the form Numero;0;code;code;Numero description;1;; and the code appears
    ''' twice. For example, a REGIS device numbered 5 first writes "5;0;20;20;5 Lector 0;1;;".
    ''' Devices of other types add no lines. If MaxEquipos is below 1, the loop never runs and the
    ''' file is left empty.
    ''' </summary>
    Private Sub GenerarTCV_Click(sender As System.Object, e As System.EventArgs) Handles GenerarTCV.Click
        Dim Archivo As Integer
        Dim cont As Integer
        ' FreeFile returns an unused file number, so this handle cannot collide with another file
        ' the program already has open.
        Archivo = FreeFile()
        FileOpen(Archivo, DirFiles & "FileCodeFich.txt", OpenMode.Output)
        For cont = 1 To MaxEquipos
            ' UCase makes the type match case-insensitive, so "regis" and "Regis" both take this
            ' branch.
            If UCase(Equipo(cont).TipoEqu) = "REGIS" Then
                With Equipo(cont)
                    ' A REGIS device gets ten lines. Codes 20 to 23 are readers 0 to 3, and codes
                    ' 24 to 27 are the same readers disabled.
                    PrintLine(Archivo, .Numero & ";0;" & "20" & ";" & "20" & ";" & .Numero & " Lector 0" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "21" & ";" & "21" & ";" & .Numero & " Lector 1" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "22" & ";" & "22" & ";" & .Numero & " Lector 2" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "23" & ";" & "23" & ";" & .Numero & " Lector 3" & ";" & "1" & ";;")

                    PrintLine(Archivo, .Numero & ";0;" & "24" & ";" & "24" & ";" & .Numero & " Lector 0 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "25" & ";" & "25" & ";" & .Numero & " Lector 1 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "26" & ";" & "26" & ";" & .Numero & " Lector 2 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "27" & ";" & "27" & ";" & .Numero & " Lector 3 inhabilitado" & ";" & "1" & ";;")

                    ' PE and MV are one manual-opening code and one motion-sensor code per REGIS
                    ' device.
                    PrintLine(Archivo, .Numero & ";0;" & "PE" & ";" & "PE" & ";" & .Numero & " Apertura manual" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "MV" & ";" & "MV" & ";" & .Numero & " Sensor de movimiento" & ";" & "1" & ";;")
                End With
            ElseIf UCase(Equipo(cont).TipoEqu) = "M33" Then
                ' An M33 device gets thirty-two lines in four groups of eight, one entry per index
                ' 0 to 7.
                With Equipo(cont)
                    PrintLine(Archivo, .Numero & ";0;" & "20" & ";" & "20" & ";" & .Numero & " Lector 0" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "21" & ";" & "21" & ";" & .Numero & " Lector 1" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "22" & ";" & "22" & ";" & .Numero & " Lector 2" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "23" & ";" & "23" & ";" & .Numero & " Lector 3" & ";" & "1" & ";;")
                    ' On M33 the codes 24 to 27 stand for readers 4 to 7. On REGIS the same codes
                    ' mean disabled readers, so a code is only meaningful together with the device
                    ' type.
                    PrintLine(Archivo, .Numero & ";0;" & "24" & ";" & "24" & ";" & .Numero & " Lector 4" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "25" & ";" & "25" & ";" & .Numero & " Lector 5" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "26" & ";" & "26" & ";" & .Numero & " Lector 6" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "27" & ";" & "27" & ";" & .Numero & " Lector 7" & ";" & "1" & ";;")

                    ' The disabled readers on M33 use the 30 to 37 range because the 20s are
                    ' already taken by the eight readers.
                    PrintLine(Archivo, .Numero & ";0;" & "30" & ";" & "30" & ";" & .Numero & " Lector 0 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "31" & ";" & "31" & ";" & .Numero & " Lector 1 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "32" & ";" & "32" & ";" & .Numero & " Lector 2 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "33" & ";" & "33" & ";" & .Numero & " Lector 3 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "34" & ";" & "34" & ";" & .Numero & " Lector 4 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "35" & ";" & "35" & ";" & .Numero & " Lector 5 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "36" & ";" & "36" & ";" & .Numero & " Lector 6 inhabilitado" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "37" & ";" & "37" & ";" & .Numero & " Lector 7 inhabilitado" & ";" & "1" & ";;")

                    ' P0 to P7 are manual openings and Q0 to Q7 are open doors, one for each of
                    ' the eight indices.
                    PrintLine(Archivo, .Numero & ";0;" & "P0" & ";" & "P0" & ";" & .Numero & " Apertura manual 0" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "P1" & ";" & "P1" & ";" & .Numero & " Apertura manual 1" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "P2" & ";" & "P2" & ";" & .Numero & " Apertura manual 2" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "P3" & ";" & "P3" & ";" & .Numero & " Apertura manual 3" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "P4" & ";" & "P4" & ";" & .Numero & " Apertura manual 4" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "P5" & ";" & "P5" & ";" & .Numero & " Apertura manual 5" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "P6" & ";" & "P6" & ";" & .Numero & " Apertura manual 6" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "P7" & ";" & "P7" & ";" & .Numero & " Apertura manual 7" & ";" & "1" & ";;")

                    PrintLine(Archivo, .Numero & ";0;" & "Q0" & ";" & "Q0" & ";" & .Numero & " Puerta abierta 0" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "Q1" & ";" & "Q1" & ";" & .Numero & " Puerta abierta 1" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "Q2" & ";" & "Q2" & ";" & .Numero & " Puerta abierta 2" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "Q3" & ";" & "Q3" & ";" & .Numero & " Puerta abierta 3" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "Q4" & ";" & "Q4" & ";" & .Numero & " Puerta abierta 4" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "Q5" & ";" & "Q5" & ";" & .Numero & " Puerta abierta 5" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "Q6" & ";" & "Q6" & ";" & .Numero & " Puerta abierta 6" & ";" & "1" & ";;")
                    PrintLine(Archivo, .Numero & ";0;" & "Q7" & ";" & "Q7" & ";" & .Numero & " Puerta abierta 7" & ";" & "1" & ";;")

                End With
            End If
        Next
        ' The file is closed before the next call, so all written lines are flushed before
        ' Cargar_Codigos_De_Fichadas runs.
        FileClose(Archivo)
        Cargar_Codigos_De_Fichadas()
    End Sub


    Private Sub chkActualizarHora_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkActualizarHora.CheckedChanged
        ' While Cargando is set, the box is being filled from stored settings, so the change is
        ' neither flagged nor copied back.
        If Cargando Then Exit Sub
        HuboCambios = True
        ActualizarSiempreHora = chkActualizarHora.Checked
    End Sub

    Private Sub LinkManualCyvaNex_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkManualCyvaNex.LinkClicked
        ' Process.Start hands the LinkData string to the operating system shell, which opens it
        ' with the default handler for that kind of target.
        System.Diagnostics.Process.Start(e.Link.LinkData.ToString())
    End Sub

    Private Sub LinkPedidoTecnico_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkPedidoTecnico.LinkClicked
        System.Diagnostics.Process.Start(e.Link.LinkData.ToString())
    End Sub

    Private Sub optConPersonas_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optConPersonas.CheckedChanged
        ' This only enables or disables the birthday box and never changes its Checked value.
        ' VerCumples therefore keeps its last value while the box is disabled.
        ChkCumpleaños.Enabled = optConPersonas.Checked
    End Sub

    Private Sub ChkCumpleaños_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles ChkCumpleaños.CheckedChanged
        ' Unlike chkActualizarHora, this handler has no Cargando check, so it also sets
        ' HuboCambios when the box is set from code.
        VerCumples = ChkCumpleaños.Checked
        HuboCambios = True
    End Sub
End Class
