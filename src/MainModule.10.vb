' Holds the shared record structures and module-wide mail state, plus helpers for menu visibility,
' the enabled-access list file, mailing a file, checking a demo code, grid cell colouring and date
' parsing. The enabled-access helpers keep the file at FileHabiList and the in-memory HabiList in
' step: each device serial owns eight lines keyed by its first five characters. Removing a serial
' rewrites the file through TempFile and then reloads HabiList through Cargar_Habilitados.
' Enviar_Archivo reuses the module-level _SMMessage and _SMSMTP, which must already hold
' instances, and takes the mail body from SM_Mensaje.
Option Explicit On 

Imports System.Drawing

Partial Module MainModule

  Public Structure strAcceHabi
    Dim Serie As String
    Dim Lector As String
    Dim Tabla As String
    Dim Codigo As String
    Dim Actualizado As String
    Dim Descripcion As String
    Dim TablaHabi As String
  End Structure

  Public Structure strCodeFich
    Dim Serie As String
    Dim Lector As String
    Dim Codigo As String
    Dim Reemplazo As String
    Dim Acceso As String
    Dim CFValido As Boolean
    Dim Propiedades As String
    Dim TablaHabi As String
    Dim Actualizado As String
  End Structure

  Public Structure strChCodes
    Dim OldCode As String
    Dim Serie As String
    Dim Desde As String
    Dim Hasta As String
    Dim NewCode As String
  End Structure

  Public Structure strDivision
    Dim Tipo As Integer
    Dim IdD As Integer
    Dim Nombre As String
    Dim Propi As Integer
  End Structure

  Public Structure strEquConfig
    Dim Modelo As String
    Dim Fecha As String
    Dim Nombre As String
    Dim Parametros As String
  End Structure

  Public Structure strEquipo
    Dim Id As Integer
    Dim Numero As String
    Dim Codigo As String
    Dim Descripcion As String
    Dim Ubicacion As String
    Dim Modelo As String
    Dim Hardware As String
    Dim TipoCom As String
    Dim IsDHCP As String
    Dim IPAddr As String
    Dim IPPort As Integer
    Dim IPGateway As String
    Dim IPMask As String
    Dim IPMACAddr As String
    Dim TipoPlaca As Integer
    Dim Seteos As Integer
    Dim TipoEqu As String
    Dim LastComu As String
    Dim UsoEqu As String
    Dim Parametros As String
    Dim Usuario As String
    Dim Password As String
    Dim HusoHorario As Integer
  End Structure

  Public Structure strFichada
    Dim F_Fecha As String
    Dim F_Hora As String
    Dim F_Equipo As String
    Dim F_CodeO As String
    Dim F_CodeR As String
    Dim F_Tarjeta As Long
    Dim F_IdPerso As Integer
    Dim F_Acceso As String
    Dim F_Precio As String
    Dim F_Obser As String
    Dim F_Calif As String
    Dim F_Otros As String
    Dim F_Modificada As Boolean
  End Structure

  Public Structure strFiltros
    Dim Id As Integer
    Dim Nombre As String
    Dim Filtro1 As String
    Dim Filtro2 As String
    Dim Filtro3 As String
    Dim Filtro4 As String
    Dim Filtro5 As String
    Dim Filtro6 As String
    Dim Filtro7 As String
    Dim Filtro8 As String
  End Structure

  Public Structure strHabiPerso
    Dim HPPer As String
    Dim HPEqu As String
    Dim HPLec As String
  End Structure

  Public Structure strHorarios
    Dim Id As Integer
    Dim Activo As Boolean
    Dim Nombre As String
    Dim Vence As String
    Dim Flexi As Integer
    Dim ToleE As Integer
    Dim ToleS As Integer
    Dim HEMod As Integer
    Dim HEMin As Integer
    Dim HEMax As Integer
    Dim CorAu As Integer
  End Structure

  Public Structure strFichObs
    Dim O_FecHora As String
    Dim O_IdPerso As Integer
    Dim O_Observa As String
  End Structure

  ''' <summary>
  ''' VBFixedString only affects legacy file I/O such as FilePut and FileGet, where Valor is written
  ''' and read as exactly 10 characters.
  ''' </summary>
  Public Structure Estados
    <VBFixedString(10)> Public Valor As String
  End Structure

  Public Structure strListaHabi
    Dim Id As Integer
    Dim Codigo As String
    Dim Descripcion As String
    Dim Lista As String
  End Structure

  Public Structure strMenus
    Dim Codigo As String
    Dim Descripcion As String
    Dim Inicio As String
    Dim Fin As String
    Dim Precio1 As String
    Dim Precio2 As String
    Dim Precio3 As String
    Dim Precio4 As String
  End Structure

  Public Structure strPersona
    Dim Id As Integer
    Dim Status As Integer
    Dim Apellido As String
    Dim Nombre As String
    Dim TNDocumento As String
    Dim Sexo As Integer
    Dim FechaNac As DateTime
    Dim Legajo As String
    Dim Tarjeta1 As Integer
    Dim Tarjeta2 As Integer
    Dim Divi1 As Integer
    Dim Divi2 As Integer
    Dim Divi3 As Integer
    Dim Divi4 As Integer
    Dim Divi5 As Integer
    Dim Divi6 As Integer
    Dim Divi7 As Integer
    Dim Horario As Integer
    Dim QtyTmp As Integer
    Dim FIngreso As Date
    Dim FEgreso As Date
    Dim PaswZK As String        'Para almacenar la clave en la ZK
  End Structure

  Public Structure strVisita
    Dim Id As Integer
    Dim Apellido As String
    Dim Nombre As String
    Dim TNDocumento As String
    Dim Legajo As String
    Dim Empresa As String
    Dim Tarjeta As Integer
    Dim Donde As Integer
  End Structure

  Public Structure strVisitaIn
    Dim Id As Integer
    Dim IdP As Integer
    Dim FecHor As String
    Dim Tarjeta As String
    Dim Motivo As String
    Dim Donde As String
  End Structure

  Public Structure strPrecioCate
    Dim IdCate As Integer  '1=Menu; 2=Extras
    Dim Precio As Integer
  End Structure

  Public Structure strPerfiles   ' Id = 1 Administrador; Id = 2 Cliente; Id = 3 Especial
    Dim Nombre As String
    Dim Operaciones As String  'Cadena conformada por los Bits 0ff/1on de cada configuraciòn de acceso a Formularios
  End Structure

  Public Structure strTimbres
    Dim Serie As String
    Dim Hora As String
    Dim Dias As String
    Dim Duracion As Integer
    Dim Descripcion As String
  End Structure

  Public Structure strUsers
    Dim Nombre As String
    Dim Clave As String
    Dim Perfil As String
  End Structure

  Public Structure strQueDatos
    Dim Descripcion As String
    Dim Activo As Integer
  End Structure

  ''' <summary>
  ''' Shared by every call to Enviar_Archivo, so recipients and attachments are cleared and rebuilt
  ''' on each send rather than accumulating.
  ''' </summary>
  Public _SMMessage As Net.Mail.MailMessage
  Public _SMSMTP As Net.Mail.SmtpClient

  Public SM_CorreoDe As String
  Public SM_miSMTP As String
  Public SM_CorreoPara As String
  Public SM_CorreoCC As String
  Public SM_CorreoCCO As String
  Public SM_Asunto As String
  Public SM_Mensaje As String

  ''' <summary>
  ''' Recomputes menu visibility from SinPersonas and the Modulo* flags; call it again whenever
  ''' either changes.
  ''' </summary>
  Public Sub Habilitar_Menus_Segun_Personas()
    'Si tiene Personas cargadas, Si o No
    CyvaNex.menuPersonas.Visible = Not SinPersonas

    'Se chequea el estado de las personas y se habilitan los menues segun existan personas o no
    CyvaNex.menuHorarios.Visible = ModuloControlHorario And ModuloPresentismo And Not SinPersonas
    CyvaNex.menuInformePersentismo.Visible = Not SinPersonas
    CyvaNex.menuVisitas.Visible = ModuloVisitas And Not SinPersonas
    CyvaNex.menuHabilitadosXAcceso.Visible = Not SinPersonas
    CyvaNex.menuHabilitacionIndividual.Visible = Not SinPersonas
    ' Shown only when no persons are loaded, so exactly one of this and menuHabilitacionIndividual
    ' is visible; menuInformesTarjetas and menuAdminHuellas pair the same way with their
    ' person-based counterparts.
    CyvaNex.menuHabilitarTarjetas.Visible = SinPersonas
    CyvaNex.menuInformeTodos.Visible = Not SinPersonas
    CyvaNex.menuInformesTarjetas.Visible = SinPersonas
    CyvaNex.ToolStripSeparator2.Visible = ModuloComedor
    CyvaNex.menuControlDeComedor.Visible = ModuloComedor And Not SinPersonas
    CyvaNex.ToolStripSeparator1.Visible = Not SinPersonas
    CyvaNex.menuAdministrarHuellas.Visible = Not SinPersonas
    CyvaNex.menuAdminHuellas.Visible = SinPersonas
    CyvaNex.Refresh()
  End Sub

  ''' <summary>
  ''' Appends eight lines for the serial, without checking whether they already exist, and mirrors
  ''' each one into HabiList so the file and list agree without a reload.
  ''' </summary>
  Public Sub Crear_Lista_De_Habilitados(ByVal Serie As String)
    Dim fileNum As Integer
    Dim n As Integer
    fileNum = FreeFile()
    FileOpen(fileNum, FileHabiList, OpenMode.Append)
    For n = 0 To 7
      ' Each line is the serial, the index right-aligned in two characters, then 1024 zeros; for
      ' Serie "00123" and n = 0 this gives "00123 0" followed by the zeros.
      PrintLine(fileNum, Serie & Right("  " & n, 2) & StrDup(1024, "0"))
      HabiList.Items.Add(Serie & Right("  " & n, 2) & StrDup(1024, "0"))
    Next
    FileClose(fileNum)
  End Sub

  ''' <summary>
  ''' Rewrites the file without the serial's lines; matching compares the first five characters, so
  ''' the serial is expected to be five characters long.
  ''' </summary>
  Public Sub Remover_Tabla_De_Habilitados(ByVal Serie As String)
    Dim Clave As String
    Dim inps As Integer
    Dim outs As Integer
    inps = FreeFile()
    FileOpen(inps, FileHabiList, OpenMode.Input, , OpenShare.Shared)    'Abro Archivo con los Habilitados
    outs = FreeFile()
    FileOpen(outs, TempFile, OpenMode.Output)  'Abro Archivo con los Duplicados en otra unidad
    Clave = ""
    Do Until EOF(inps)
      Clave = LineInput(inps)
      If Left(Clave, 5) <> Serie Then
        PrintLine(outs, Clave)
      End If
    Loop
    FileClose(inps)
    ' Both handles must be closed before Kill and Rename, or the file operations would fail on the
    ' open files.
    FileClose(outs)

    Kill(FileHabiList)
    Rename(TempFile, FileHabiList)
    ' HabiList still holds the removed lines until this reload rebuilds it from the rewritten
    ' file.
    Cargar_Habilitados()
  End Sub

  ''' <summary>
  ''' Works like Crear_Lista_De_Habilitados but only appends when no line yet starts with the
  ''' serial, so repeated calls add the eight lines once.
  ''' </summary>
  Public Sub Cargar_Habilitados_De_Este_Equipo(ByVal Serie As String)
    'Esta rutina carga los equipos de a dos, cada vez que se pone TCP a un equipo
    Dim inps As Integer
    inps = FreeFile()
    FileOpen(inps, FileHabiList, OpenMode.Input, , OpenShare.Shared)    'Abro Archivo con los Habilitados
    Dim n As Integer
    Dim Clave As String
    Clave = ""
    Do Until EOF(inps)
      Clave = LineInput(inps)
      If Left(Clave, 5) = Serie Then
        ' Closing before leaving matters because the handle comes from FreeFile and would
        ' otherwise stay open.
        FileClose(inps)
        Exit Sub
      End If
    Loop
    ' The input handle is closed before the same file is reopened for append.
    FileClose(inps)
    'Entonces no esta, hay que cargarlo
    Dim fileNum As Integer
    fileNum = FreeFile()
    FileOpen(fileNum, FileHabiList, OpenMode.Append)
    For n = 0 To 7
      PrintLine(fileNum, Serie & Right("  " & n, 2) & StrDup(1024, "0"))
      HabiList.Items.Add(Serie & Right("  " & n, 2) & StrDup(1024, "0"))
    Next
    FileClose(fileNum)
  End Sub

  Public Sub Pasar_Huelas_De_Id_A_Tarjeta1()
    Dim n As Integer

    For n = 1 To MaxIdPer
    Next n
  End Sub

  Public Sub Pasar_Huelas_De_Id_A_Tarjeta2()
    Dim n As Integer

    For n = 1 To MaxIdPer
    Next n
  End Sub

  Public Sub Pasar_Huelas_De_Id_A_Legajo()
    Dim n As Integer

    For n = 1 To MaxIdPer
    Next n
  End Sub

  Public Sub Pasar_Huelas_De_Tarjeta1_A_Id()
    Dim n As Integer

    For n = 1 To MaxIdPer
    Next n
  End Sub

  Public Sub Pasar_Huelas_De_Tarjeta2_A_Id()
    Dim n As Integer

    For n = 1 To MaxIdPer
    Next n
  End Sub

  Public Sub Pasar_Huelas_De_Legajo_A_Id()
  End Sub

  ''' <summary>
  ''' Returns True when the send succeeds and False on an SmtpException, which is appended with a
  ''' timestamp to ErrorMail.txt beside the executable; other exceptions, such as a bad address or
  ''' missing attachment file, propagate to the caller. The parameters shadow the module fields of
  ''' the same names, but SM_CorreoDe and SM_miSMTP are overwritten module-wide.
  ''' </summary>
  Public Function Enviar_Archivo(ByVal SM_Asunto As String, ByVal SM_CorreoPara As String, ByVal SM_CorreoCC As String, ByVal SM_CorreoCCO As String, ByVal SM_Remite As String, ByVal SM_EnvFile As String)
    'Esta función no envia la repuesta de Soporte Activada
    Dim SourceAdd As System.Net.Mail.Attachment
    Dim fileNum As Integer
    SM_CorreoDe = "servicios@correo.example"
    SM_miSMTP = "smtp.gmail.com"
    _SMSMTP.Credentials = New Net.NetworkCredential(SM_CorreoDe, CStr(IIf(SM_miSMTP = "smtp.gmail.com", "SMTP_PASSWORD", "SMTP_PASSWORD")))
    _SMSMTP.Host = SM_miSMTP
    ' Port 587 is chosen when the host is smtp.gmail.com and 25 otherwise; with the host fixed
    ' above, 587 is what gets used.
    _SMSMTP.Port = CInt(IIf(SM_miSMTP = "smtp.gmail.com", 587, 25))
    _SMSMTP.EnableSsl = True
    _SMMessage.To.Clear()
    _SMMessage.CC.Clear()
    _SMMessage.Bcc.Clear()
    _SMMessage.To.Add(New Net.Mail.MailAddress(SM_CorreoPara))
    ' CC and BCC are added only when the text contains "@", so an empty string skips them.
    If InStr(SM_CorreoCC, "@") > 0 Then _SMMessage.CC.Add(New Net.Mail.MailAddress(SM_CorreoCC))
    If InStr(SM_CorreoCCO, "@") > 0 Then _SMMessage.Bcc.Add(New Net.Mail.MailAddress(SM_CorreoCCO))
    ' A blank sender display name falls back to "CyvaNex".
    If SM_Remite = "" Then SM_Remite = "CyvaNex"
    _SMMessage.From = New Net.Mail.MailAddress(SM_CorreoDe, SM_Remite, System.Text.Encoding.UTF8)
    _SMMessage.Subject = SM_Asunto
    _SMMessage.SubjectEncoding = System.Text.Encoding.UTF8
    ' The body comes from the module field SM_Mensaje, which the caller must set before calling.
    _SMMessage.Body = SM_Mensaje
    _SMMessage.BodyEncoding = System.Text.Encoding.UTF8
    SourceAdd = Nothing
    SourceAdd = New Net.Mail.Attachment(SM_EnvFile)
    _SMMessage.Attachments.Clear()
    _SMMessage.Attachments.Add(SourceAdd)
    _SMMessage.Priority = Net.Mail.MailPriority.Normal
    _SMMessage.IsBodyHtml = False
    Try
      _SMSMTP.Send(_SMMessage)
      Enviar_Archivo = True
    Catch ex As Net.Mail.SmtpException
      fileNum = FreeFile()
      FileOpen(fileNum, Application.StartupPath & "\ErrorMail.txt", OpenMode.Append)
      PrintLine(fileNum, Format(Now, "yyyy-MM-dd HH:mm:ss") & ": " & ex.ToString)
      FileClose(fileNum)
      Return False
    Finally
      ' Removing and disposing the attachment on every path stops the reused message from carrying
      ' it into the next send and releases the stream opened on the file.
      _SMMessage.Attachments.Remove(SourceAdd)
      SourceAdd.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Returns True only when the two-digit check passes, the derived six-digit value is later than
  ''' today, and building a date from it does not throw.
  ''' </summary>
  Public Function Chequear_Demo_Activa(ByVal QDemo As String)
    Dim q As Integer
    Dim n As Integer
    Dim Bien As Boolean
    Dim ZNow As Integer
    Dim fecha As DateTime
    Dim f As String
    q = 0
    n = 1
    Do Until n > 6
      ' Val of each single character adds its digit to the running sum.
      q = q + Val(Mid(QDemo, n, 1))
      n = n + 1
    Loop
    ' The last two characters must equal the sum of the first six digits; for "123456" followed by
    ' "21", 1+2+3+4+5+6 = 21 and the check passes.
    Bien = (q = Val(Right(QDemo, 2)))
    If Bien Then
      ZNow = Val(Left(QDemo, 6)) - 296308
      ' Today is formatted as yyMMdd and read as an integer, so the comparison is numeric on that
      ' six-digit form.
      If ZNow > Val(Format(Now, "yyMMdd")) Then
        Try
          f = ZNow
          ' The value is split as two-digit year after 2000, month and day; any exception while
          ' building the date makes the code invalid.
          fecha = DateSerial(2000 + Val(Mid(f, 1, 2)), Val(Mid(f, 3, 2)), Val(Mid(f, 5, 2)))
        Catch ex As Exception
          Return False
        End Try
        Return True
      Else
        Return False
      End If
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Fila and Columna are zero-based row and column indexes; Grid1.Item takes the column first.
  ''' </summary>
  Public Sub Color_Celda(ByVal Grid1 As DataGridView, ByVal Fila As Integer, ByVal Columna As Integer, ByVal QColor As Color, ByVal FoB As String)
    Dim cRow As DataGridViewRow
    Dim Celda As DataGridViewCell
    cRow = Grid1.Rows.Item(Fila)
    Celda = Grid1.Rows(Fila).Cells.Item(Columna)
    ' Only "F" sets the foreground; any other FoB value, including empty, sets the background.
    If FoB = "F" Then
      Grid1.Item(Columna, Fila).Style.ForeColor = QColor
    Else
      Grid1.Item(Columna, Fila).Style.BackColor = QColor
    End If
  End Sub

  ''' <summary>
  ''' Reads the first eight characters as yyyyMMdd: four for the year, then two each for month and
  ''' day, each converted with Val.
  ''' </summary>
  Public Function Str_2_Datetime(ByVal FSTR) As DateTime
    Str_2_Datetime = DateSerial(Val(Left(FSTR, 4)), Val(Mid(FSTR, 5, 2)), Val(Mid(FSTR, 7, 2)))
  End Function

End Module
