' Imports and exports the in-memory person table as CSV or fixed-width text, working on shared
' arrays and counters: Persona with MaxIdPer, and DatoDivis with MaxIdDivi. The field list sets
' the CSV column order, and the width grid sets the TXT column order and widths. The up and down
' buttons reorder whichever of the two is visible, and both import and export read that order. An
' import parses each line into one record and turns division names into indices with
' Check_Existe_Division. It then updates the person with the same document or appends a new one,
' and finally saves and reloads divisions and persons. An export walks persons 1 to MaxIdPer and
' writes one line for each in the current column order.
Imports System.Math
Imports Microsoft.VisualBasic.FileIO

Imports Microsoft.Win32

''' <summary>
''' Serves both import and export. Which of btImportar and btExportar is visible picks the help
''' text, the dialog type and the action.
''' </summary>
Public Class ImportPerso
    ''' <summary>
    ''' Fields of the TXT line being imported. Cargar_Archivo_Plano fills them before calling
    ''' Update_Persona or Insert_Persona, which read them instead of taking arguments, so they must
    ''' be set first.
    ''' </summary>
    Private Apel, Nomb, Lega, Docu, Tar1, Tar2, Div1, Div2, Div3, Div4, Div5, Div6, Div7, FNac, FIng, Sexo As String
    ''' <summary>
    ''' Division indices for the current TXT line, as returned by Check_Existe_Division. 0 means the
    ''' column was empty.
    ''' </summary>
    Private nDiv1, nDiv2, nDiv3, nDiv4, nDiv5, nDiv6, nDiv7 As Integer
    ''' <summary>
    ''' The fields in the order Cargar_Campos lists them, which is the order of the CSV import
    ''' branches.
    ''' </summary>
    Private CamposOrden As List(Of String)


    ''' <summary>
    ''' Sets default widths if none are stored, builds the list and the grid, then selects CSV.
    ''' Selecting CSV raises RBFileCSV_CheckedChanged when the button was not already checked, which
    ''' sets visibility and help text.
    ''' </summary>
    Private Sub ImportPerso_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' LenCamposExp holds 16 three-digit widths, 48 characters in all. The default gives 15 to
        ' Apellidos, 30 to Nombres, 20 to Documento, 12 to Legajo, 10 to each card, 30 to each
        ' division, 8 to each date and 1 to Sexo.
        If LenCamposExp = "" Then
            LenCamposExp = "015030020012010010030030030030030030030008008001"
        End If
        Cargar_Campos()
        RBFileCSV.Checked = True
    End Sub
    ''' <summary>
    ''' Rebuilds both layouts from scratch, so any reordering the user made to the list or the grid
    ''' is discarded.
    ''' </summary>
    Private Sub Cargar_Campos()
        CampoList.Items.Clear()
        CampoList.Items.Add("Apellidos")
        CampoList.Items.Add("Nombres")
        CampoList.Items.Add("Documento")
        CampoList.Items.Add("Legajo")
        CampoList.Items.Add("Tarjeta 1")
        CampoList.Items.Add("Tarjeta 2")

        CampoList.Items.Add(TituDivision1)
        CampoList.Items.Add(TituDivision2)
        CampoList.Items.Add(TituDivision3)
        CampoList.Items.Add(TituDivision4)
        CampoList.Items.Add(TituDivision5)
        CampoList.Items.Add(TituDivision6)
        CampoList.Items.Add(TituDivision7)
        CampoList.Items.Add("Fecha de nacimiento")
        CampoList.Items.Add("Fecha de ingreso")
        CampoList.Items.Add("Sexo")
        ' Snapshot taken before any reordering. An item's index here is the fixed field number
        ' that Cargar_Archivo_CSV branches on: 0 to 5 for text and cards, 6 to 12 for divisions,
        ' 13 and 14 for dates, 15 for sex.
        CamposOrden = CampoList.Items.Cast(Of String).ToList()

        GridD.Rows.Clear()
        ' Each row's width is the 3-digit group at offsets 1, 4, 7 … 46 of LenCamposExp. With the
        ' default string, Mid(..., 7, 3) is "020", so Documento gets width 20. Grid labels must
        ' match the ones Campo_De_Linea and Exportar_Archivo_TXT compare against, including
        ' "Tarjeta1" with no space.
        GridD.Rows.Add("Apellidos", CStr(Val(Mid(LenCamposExp, 1, 3))))
        GridD.Rows.Add("Nombres", CStr(Val(Mid(LenCamposExp, 4, 3))))
        GridD.Rows.Add("Documento", CStr(Val(Mid(LenCamposExp, 7, 3))))
        GridD.Rows.Add("Legajo", CStr(Val(Mid(LenCamposExp, 10, 3))))
        GridD.Rows.Add("Tarjeta1", CStr(Val(Mid(LenCamposExp, 13, 3))))
        GridD.Rows.Add("Tarjeta2", CStr(Val(Mid(LenCamposExp, 16, 3))))
        GridD.Rows.Add(TituDivision1, CStr(Val(Mid(LenCamposExp, 19, 3))))
        GridD.Rows.Add(TituDivision2, CStr(Val(Mid(LenCamposExp, 22, 3))))
        GridD.Rows.Add(TituDivision3, CStr(Val(Mid(LenCamposExp, 25, 3))))
        GridD.Rows.Add(TituDivision4, CStr(Val(Mid(LenCamposExp, 28, 3))))
        GridD.Rows.Add(TituDivision5, CStr(Val(Mid(LenCamposExp, 31, 3))))
        GridD.Rows.Add(TituDivision6, CStr(Val(Mid(LenCamposExp, 34, 3))))
        GridD.Rows.Add(TituDivision7, CStr(Val(Mid(LenCamposExp, 37, 3))))
        GridD.Rows.Add("Fecha de nacimiento", CStr(Val(Mid(LenCamposExp, 40, 3))))
        GridD.Rows.Add("Fecha de ingreso", CStr(Val(Mid(LenCamposExp, 43, 3))))
        GridD.Rows.Add("Sexo", CStr(Val(Mid(LenCamposExp, 46, 3))))

        CampoList.Enabled = True
        Grid1.Enabled = False
    End Sub
    ''' <summary>
    ''' CSV mode shows the reorderable field list and hides the width grid, so the up and down
    ''' buttons act on the list.
    ''' </summary>
    Private Sub RBFileCSV_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RBFileCSV.CheckedChanged
        GridD.Visible = False
        CampoList.Visible = True
        If btImportar.Visible Then
            lbExplain.Text = "Seleccione un archivo generado con Excel y guardado con formato CSV (texto separado por punto y coma ';'), con las columnas en el mismo orden que figuran en la lista de la izquierda sin excepción. De no existir el dato deje la columna en blanco. La fecha de nacimiento y la de ingreso deben ser en el formato YYYYMMDD (año, mes día). El caracter que define el sexo debe ser 'F' o '0' para femenino, 'M' o '1' para masculino y 'X' o '2' para otros. Una vez seleccionado el archivo oprima 'Importar' y el sistema ingresará a la base de datos la lista completa de personas. De existir alguna persona repetida (documento) solo se actualizarán los datos que sean diferentes." &
            vbCrLf & "Si es la primera vez que va a importar, recomendamos cargue una única persona en la pantalla 'Personas' y haga una exportación. Luego abra el archivo generado con Excel o similar y cargue el resto de las personas en el mismo, o copie desde otra planilla columna por columna y con el formato y orden correspondiente a cada campo."
        ElseIf btExportar.Visible Then
            lbExplain.Text = "Seleccione el nombre del archivo a exportar. Se hará como planilla de cálculo tipo excel con formato CSV, separando los campos con punto y comna (;). El orden de las columnas está determinado por como figuran en la lista de la izquierda. Las fecha de nacimiento y de ingreso se guardarán con el formato YYYYMMDD (año, mes día) y el sexo se guardará como '0' para femenino, 1 para masculino y '2' para otros. Una vez seleccionado el archivo oprima 'Exportar' y el sistema generará el archivo completo."
        End If
    End Sub
    ''' <summary>
    ''' TXT mode shows the width grid and hides the field list, so the up and down buttons act on
    ''' the grid and widths can be edited.
    ''' </summary>
    Private Sub RBFileTXT_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RBFileTXT.CheckedChanged
        GridD.Visible = True
        CampoList.Visible = False
        If btImportar.Visible Then
            lbExplain.Text = "Seleccione un archivo generado con un editor de texto guardado en formato TXT (texto encolumnado). Luego defina en la grilla de la izquierda el ancho de cada columna. La fecha de nacimiento y la de ingreso deben ser en formato YYYYMMDD (año, mes día). En el caso del sexo coloque '0' o 'F' para femenino, '1' o 'M' para masculino o '2' o 'X' para otros. Para las divisiones de la empresa utilice el largo que necesite para completar bien las descripciones. Seleccionado el archivo oprima 'Importar' y se ingresará a la base de datos la lista completa de personas. Si existe alguna persona repetida (documento) solo se actualizarán los datos que diferentes." &
            vbCrLf & "Si es la primera vez que va a importar, recomendamos cargar una única persona en la pantalla 'Personas' y exporte. Luego abra el archivo generado con un editor de texto y cargue el resto de las personas, empezando cada dato en la misma columna."
        ElseIf btExportar.Visible Then
            lbExplain.Text = "Seleccione el nombre del archivo a exportar. Se hará como un archivo de texto con extensión '.txt', encolumnado de acuerdo a la grilla de la izquierda. Las fecha de nacimiento y de ingreso se guardarán con el formato YYYYMMDD (año, mes día) y el sexo se guardará como '0' para femenino, 1 para masculino y '2' para otros. Una vez seleccionado el archivo oprima 'Exportar' y el sistema generará el archivo completo."
        End If
    End Sub
    ''' <summary>
    ''' Fills ImpExpFile from an open dialog when importing or from a save dialog when exporting,
    ''' with the filter chosen by the selected format.
    ''' </summary>
    Private Sub btBuscarFile_Click(sender As System.Object, e As System.EventArgs) Handles btBuscarFile.Click
        If btImportar.Visible Then
            OFDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
            ' Replaces the startup path set just above. DirApp is joined directly with file names
            ' elsewhere, so dropping its last character gives the folder without its trailing
            ' separator.
            OFDialog1.InitialDirectory = Strings.Left(DirApp, DirApp.Length - 1)
            OFDialog1.Filter = IIf(RBFileCSV.Checked, "Planilla de cáculo CSV|*.csv", "Archivo de texto TXT|*.txt")
            OFDialog1.Title = "Seleccione archivo de entrada de datos"
            OFDialog1.FileName = ""
            OFDialog1.ShowDialog()
            ' Cancelling leaves FileName empty, which keeps the previously chosen path.
            ImpExpFile.Text = IIf(OFDialog1.FileName <> "", OFDialog1.FileName, ImpExpFile.Text)
        ElseIf btExportar.Visible Then
            SFDialog1.InitialDirectory = System.Windows.Forms.Application.StartupPath
            SFDialog1.InitialDirectory = Strings.Left(DirApp, DirApp.Length - 1)
            SFDialog1.Filter = IIf(RBFileCSV.Checked, "Planilla de cáculo CSV|*.csv", "Archivo de texto TXT|*.txt")
            SFDialog1.ShowDialog()
            ' The save dialog's FileName is copied as is, without the empty check used for import.
            ImpExpFile.Text = SFDialog1.FileName
        End If
    End Sub
    ''' <summary>
    ''' Reads a semicolon-separated file line by line and builds one person in frPersona per line.
    ''' It then overwrites the person with the same document or appends a new one, and finally saves
    ''' and reloads the tables.
    ''' </summary>
    Private Sub Cargar_Archivo_CSV()
        Dim Salir As Boolean
        Dim Linea, opcion As String
        Dim frPersona As strPersona
        Dim P, I, Z, ChS, J As Integer
        Const Separador As String = ";"
        Dim DivisRet As Integer
        Dim Divi As String
        Dim Col, Pos As Integer
        Dim DatoApel, DatoDivi As String

        I = FreeFile()
        FileOpen(I, ImpExpFile.Text, OpenMode.Input)

        Linea = ""
        opcion = "0"
        Z = 0
        Divi = ""
        DivisRet = 0
        Salir = False
        ChS = FreeFile()
        FileOpen(ChS, DirApp & "Salida.txt", OpenMode.Output)
        Dim DivisAux(3200) As strDivision
        Do Until EOF(I) = True
            Pos = 0
            Linea = LineInput(I)
            ' A line containing both words, in any letter case, is taken as the header row that
            ' Exportar_Archivo_CSV writes, and is skipped.
            If InStr(UCase(Linea), "DOCUMENTO") > 0 And InStr(UCase(Linea), "APELLIDOS") > 0 Then
                Continue Do
            End If
            DatoApel = ""
            P = 0
            DatoDivi = ""
            ' Each line starts from these defaults. A missing or blank column therefore leaves
            ' empty text, 0 for cards and divisions, sex 1 and 1/1/1900 dates.
            frPersona.Apellido = ""
            frPersona.Nombre = ""
            frPersona.Legajo = ""
            frPersona.TNDocumento = ""
            frPersona.Tarjeta1 = 0
            frPersona.Tarjeta2 = 0
            frPersona.Divi1 = 0
            frPersona.Divi2 = 0
            frPersona.Divi3 = 0
            frPersona.Divi4 = 0
            frPersona.Divi5 = 0
            frPersona.Divi6 = 0
            frPersona.Divi7 = 0
            frPersona.Sexo = 1
            frPersona.FechaNac = #1/1/1900#
            frPersona.FIngreso = #1/1/1900#
            ' Appending 20 separators ensures the last real field is followed by one, so the loop
            ' reaches it even without a trailing ';'. The extra empty fields get positions 16 and
            ' up, where Col equals Pos and no branch matches.
            Linea = Linea & StrDup(20, Separador)
            ' Z is the position of the next separator, and the text before it is the current
            ' field. Pos counts fields from 0.
            Z = InStr(Linea, Separador)
            Do While (Z > 0)
                ' Columns come in the order of the field list, which the user may have changed.
                Col = If(Pos < CampoList.Items.Count, CamposOrden.IndexOf(CampoList.Items.Item(Pos)), Pos)
                ' Col is the original field number of the list item at this position. If the user
                ' moved Legajo above Documento, position 2 holds "Legajo", whose index in
                ' CamposOrden is 3, so the third column is stored as Legajo.
                If Col = 0 Then
                    frPersona.Apellido = Strings.Left(Linea, Z - 1).Trim()
                ElseIf Col = 1 Then
                    frPersona.Nombre = Strings.Left(Linea, Z - 1).Trim()
                ElseIf Col = 2 Then
                    frPersona.TNDocumento = Strings.Left(Linea, Z - 1).Trim()
                ElseIf Col = 3 Then
                    frPersona.Legajo = Strings.Left(Linea, Z - 1).Trim()
                ElseIf Col = 4 Then
                    frPersona.Tarjeta1 = Val(Strings.Left(Linea, Z - 1).Trim())
                ElseIf Col = 5 Then
                    frPersona.Tarjeta2 = Val(Strings.Left(Linea, Z - 1).Trim())
                ElseIf Col <= 12 Then
                    DivisRet = Check_Existe_Division(Strings.Left(Linea, Z - 1).Trim(), Col - 5)
                    If Col = 6 Then frPersona.Divi1 = DivisRet
                    If Col = 7 Then frPersona.Divi2 = DivisRet
                    If Col = 8 Then frPersona.Divi3 = DivisRet
                    If Col = 9 Then frPersona.Divi4 = DivisRet
                    If Col = 10 Then frPersona.Divi5 = DivisRet
                    If Col = 11 Then frPersona.Divi6 = DivisRet
                    If Col = 12 Then frPersona.Divi7 = DivisRet
                ElseIf Col = 13 Then
                    ' Dates are YYYYMMDD, so "19850317" gives DateSerial(1985, 3, 17). A blank
                    ' column keeps 1/1/1900.
                    If Strings.Left(Linea, Z - 1).Trim() <> "" Then frPersona.FechaNac = DateSerial(Val(Mid(Strings.Left(Linea, Z - 1).Trim(), 1, 4)), Val(Mid(Strings.Left(Linea, Z - 1).Trim(), 5, 2)), Val(Mid(Strings.Left(Linea, Z - 1).Trim(), 7, 2)))
                ElseIf Col = 14 Then
                    If Strings.Left(Linea, Z - 1).Trim() <> "" Then frPersona.FIngreso = DateSerial(Val(Mid(Strings.Left(Linea, Z - 1).Trim(), 1, 4)), Val(Mid(Strings.Left(Linea, Z - 1).Trim(), 5, 2)), Val(Mid(Strings.Left(Linea, Z - 1).Trim(), 7, 2)))
                ElseIf Col = 15 Then
                    ' Linea still starts at the current field here, so its first character is the
                    ' sex code. An unrecognised character keeps the default 1, and an empty field
                    ' also sets 1.
                    If Not Strings.Left(Linea, Z - 1).Trim() = "" Then
                        If UCase(Strings.Left(Linea, 1).Trim()) = "M" Or UCase(Strings.Left(Linea, 1).Trim()) = "1" Then
                            frPersona.Sexo = 1
                        ElseIf UCase(Strings.Left(Linea, 1).Trim()) = "F" Or UCase(Strings.Left(Linea, 1).Trim()) = "0" Then
                            frPersona.Sexo = 0
                        ElseIf UCase(Strings.Left(Linea, 1).Trim()) = "X" Or UCase(Strings.Left(Linea, 1).Trim()) = "2" Then
                            frPersona.Sexo = 2
                        End If
                    Else
                        frPersona.Sexo = 1
                    End If
                End If
                ' Drops the consumed field and its separator so the next field starts at position
                ' 1.
                Linea = Mid(Linea, Z + 1)
                Z = InStr(Linea, Separador)
                Pos += 1
            Loop
            Salir = False
            J = 0
            ' Searches by the document as read from the file, without upper-casing. On a match J
            ' is that person's index. An empty document column matches a stored person whose
            ' document is also empty.
            For J = 1 To MaxPersonas
                If Persona(J).TNDocumento = frPersona.TNDocumento Then
                    Salir = True
                    Exit For
                End If
            Next
            ' An existing person has every field overwritten, blank columns included. Legajo and
            ' document are stored upper-cased.
            If Salir Then
                Persona(J).Apellido = frPersona.Apellido
                Persona(J).Nombre = frPersona.Nombre
                Persona(J).Legajo = UCase(frPersona.Legajo)
                Persona(J).TNDocumento = UCase(frPersona.TNDocumento)
                Persona(J).Tarjeta1 = frPersona.Tarjeta1
                Persona(J).Tarjeta2 = frPersona.Tarjeta2
                Persona(J).Divi1 = frPersona.Divi1
                Persona(J).Divi2 = frPersona.Divi2
                Persona(J).Divi3 = frPersona.Divi3
                Persona(J).Divi4 = frPersona.Divi4
                Persona(J).Divi5 = frPersona.Divi5
                Persona(J).Divi6 = frPersona.Divi6
                Persona(J).Divi7 = frPersona.Divi7
                Persona(J).FechaNac = frPersona.FechaNac
                Persona(J).FIngreso = frPersona.FIngreso
                Persona(J).Sexo = frPersona.Sexo

            Else
                ' A new person takes the next slot, with an Id equal to its index. It starts with
                ' status 1, a 1/1/1900 exit date, Horario 0, QtyTmp 0 and an empty PaswZK.
                MaxIdPer += 1
                Persona(MaxIdPer).Id = MaxIdPer
                Persona(MaxIdPer).Status = 1
                Persona(MaxIdPer).Apellido = frPersona.Apellido
                Persona(MaxIdPer).Nombre = frPersona.Nombre
                Persona(MaxIdPer).Legajo = UCase(frPersona.Legajo)
                Persona(MaxIdPer).TNDocumento = UCase(frPersona.TNDocumento)
                Persona(MaxIdPer).Tarjeta1 = frPersona.Tarjeta1
                Persona(MaxIdPer).Tarjeta2 = frPersona.Tarjeta2
                Persona(MaxIdPer).Divi1 = frPersona.Divi1
                Persona(MaxIdPer).Divi2 = frPersona.Divi2
                Persona(MaxIdPer).Divi3 = frPersona.Divi3
                Persona(MaxIdPer).Divi4 = frPersona.Divi4
                Persona(MaxIdPer).Divi5 = frPersona.Divi5
                Persona(MaxIdPer).Divi6 = frPersona.Divi6
                Persona(MaxIdPer).Divi7 = frPersona.Divi7
                Persona(MaxIdPer).FechaNac = frPersona.FechaNac
                Persona(MaxIdPer).FIngreso = frPersona.FIngreso
                Persona(MaxIdPer).FEgreso = #1/1/1900#
                Persona(MaxIdPer).Sexo = frPersona.Sexo
                Persona(MaxIdPer).PaswZK = ""
                Persona(MaxIdPer).Horario = 0
                Persona(MaxIdPer).QtyTmp = 0
            End If
        Loop
        FileClose(I)
        FileClose(ChS)

        ' Divisions are saved before persons because this import may have created divisions the
        ' persons now reference. Both are then reloaded from storage.
        Salvar_Divisiones()
        Salvar_Personas()
        Cargar_Divisiones()
        Cargar_Personas()
        MsgBox("Archivo importado", vbOKOnly)
    End Sub
    ''' <summary>
    ''' Imports a fixed-width text file. Each field is cut from the line by the grid's widths and
    ''' order, then the person is updated or inserted through the shared fields.
    ''' </summary>
    Private Sub Cargar_Archivo_Plano()
        Dim I As Integer
        Dim Linea As String
        Dim Z As Integer

        I = FreeFile()
        FileOpen(I, ImpExpFile.Text, OpenMode.Input)
        Linea = ""
        Do Until EOF(I) = True
            Linea = LineInput(I)
            ' Case-sensitive header check. Any line containing "Apellidos" or "Documento" is
            ' skipped, which covers the header row Exportar_Archivo_TXT writes.
            If InStr(Linea, "Apellidos") = 0 And InStr(Linea, "Documento") = 0 Then
                ' Each field is found by its label in GridD and starts after the widths of the rows
                ' above it, so the columns follow the grid's order, as the TXT export writes them.
                ' With widths 15 and 30, characters 1-15 are the surname and 16-45 the first
                ' names. A width of 0 yields an empty field.
                Apel = Campo_De_Linea(Linea, "Apellidos")
                Nomb = Campo_De_Linea(Linea, "Nombres")
                Docu = Campo_De_Linea(Linea, "Documento")
                Lega = Campo_De_Linea(Linea, "Legajo")
                Tar1 = Campo_De_Linea(Linea, "Tarjeta1")
                Tar2 = Campo_De_Linea(Linea, "Tarjeta2")
                Div1 = Campo_De_Linea(Linea, TituDivision1)
                ' Each division name is resolved right after it is read. Passing type 1 to 7 keeps
                ' equal names in different divisions apart.
                nDiv1 = Check_Existe_Division(Div1, 1)
                Div2 = Campo_De_Linea(Linea, TituDivision2)
                nDiv2 = Check_Existe_Division(Div2, 2)
                Div3 = Campo_De_Linea(Linea, TituDivision3)
                nDiv3 = Check_Existe_Division(Div3, 3)
                Div4 = Campo_De_Linea(Linea, TituDivision4)
                nDiv4 = Check_Existe_Division(Div4, 4)
                Div5 = Campo_De_Linea(Linea, TituDivision5)
                nDiv5 = Check_Existe_Division(Div5, 5)
                Div6 = Campo_De_Linea(Linea, TituDivision6)
                nDiv6 = Check_Existe_Division(Div6, 6)
                Div7 = Campo_De_Linea(Linea, TituDivision7)
                nDiv7 = Check_Existe_Division(Div7, 7)
                FNac = Campo_De_Linea(Linea, "Fecha de nacimiento")
                FIng = Campo_De_Linea(Linea, "Fecha de ingreso")
                Sexo = Campo_De_Linea(Linea, "Sexo")
                ' A letter counts as its digit: F is 0, M is 1 and X is 2.
                Sexo = Replace(Replace(Replace(UCase(Sexo), "F", "0"), "M", "1"), "X", "2")
                ' Returns the stored Id of the person with the same document, or 0 for none.
                ' Update_Persona uses that value as the array index.
                Z = Check_Por_TND_Duplicado(Docu)
                If Z > 0 Then
                    Update_Persona(Z)
                Else
                    Insert_Persona()
                End If
            End If
        Loop
        FileClose(I)
        ' Same save-then-reload sequence as the CSV import, so divisions created by this file are
        ' stored before the persons that point to them.
        Salvar_Divisiones()
        Salvar_Personas()
        Cargar_Divisiones()
        Cargar_Personas()
        MsgBox("Archivo importado", vbOKOnly)

    End Sub
    ''' <summary>
    ''' The field of the GridD row labelled Nombre in a fixed-width line, trimmed.
    ''' </summary>
    Private Function Campo_De_Linea(ByVal Linea As String, ByVal Nombre As String) As String
        ' Ini is the 1-based start of the current row's field and accumulates the widths of the
        ' rows above. With default widths, Documento starts at 1 + 15 + 30 = 46 and takes
        ' characters 46 to 65. A label not found in the grid returns "", and so does a line
        ' shorter than the start.
        Dim F As Integer
        Dim Ini As Integer = 1
        For F = 0 To GridD.Rows.Count - 1
            If GridD.Item(0, F).Value = Nombre Then Return Mid(Linea, Ini, Val(GridD.Item(1, F).Value)).Trim()
            Ini += Val(GridD.Item(1, F).Value)
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Returns the 1-based DatoDivis index of the division with this type and exact name, appending
    ''' a new one when none matches. A blank name returns 0, meaning no division. Export uses that
    ''' index to look the name back up.
    ''' </summary>
    Private Function Check_Existe_Division(Divi, Tipo)
        Dim I As Integer
        If Divi.trim = "" Then
            Return 0
        End If
        For I = 1 To MaxIdDivi
            If DatoDivis(I).Tipo = Tipo And DatoDivis(I).Nombre = Divi Then
                Return I
            End If
        Next
        ' New entries take the next index after MaxIdDivi, with IdD equal to it and Propi 0. They
        ' exist only in memory until Salvar_Divisiones runs at the end of the import.
        MaxIdDivi += 1
        DatoDivis(MaxIdDivi).IdD = MaxIdDivi
        DatoDivis(MaxIdDivi).Tipo = Tipo
        DatoDivis(MaxIdDivi).Nombre = Divi
        DatoDivis(MaxIdDivi).Propi = 0
        Return MaxIdDivi
    End Function
    ''' <summary>
    ''' Applies the shared fields of the current TXT line to person I, assigning each compared field
    ''' only when it differs. The document, hire date and other fields stay as they were. Cards and
    ''' sex are compared as numbers via Val, so "0012" equals 12.
    ''' </summary>
    Private Sub Update_Persona(I)
        If Persona(I).Apellido <> Apel Then
            Persona(I).Apellido = Apel
        End If
        If Persona(I).Nombre <> Nomb Then
            Persona(I).Nombre = Nomb
        End If
        If Persona(I).Legajo <> Lega Then
            Persona(I).Legajo = Lega
        End If
        If Persona(I).Tarjeta1 <> Val(Tar1) Then
            Persona(I).Tarjeta1 = Val(Tar1)
        End If
        If Persona(I).Tarjeta2 <> Val(Tar2) Then
            Persona(I).Tarjeta2 = Val(Tar2)
        End If
        If Persona(I).Divi1 <> nDiv1 Then
            Persona(I).Divi1 = nDiv1
        End If
        If Persona(I).Divi2 <> nDiv2 Then
            Persona(I).Divi2 = nDiv2
        End If
        If Persona(I).Divi3 <> nDiv3 Then
            Persona(I).Divi3 = nDiv3
        End If
        If Persona(I).Divi4 <> nDiv4 Then
            Persona(I).Divi4 = nDiv4
        End If
        If Persona(I).Divi5 <> nDiv5 Then
            Persona(I).Divi5 = nDiv5
        End If
        If Persona(I).Divi6 <> nDiv6 Then
            Persona(I).Divi6 = nDiv6
        End If
        If Persona(I).Divi7 <> nDiv7 Then
            Persona(I).Divi7 = nDiv7
        End If
        ' Sexo holds a digit string by now. Val("") is 0, so an empty sex column gives 0.
        If Persona(I).Sexo <> Val(Sexo) Then
            Persona(I).Sexo = Val(Sexo)
        End If
        If Persona(I).FechaNac <> Str_2_Datetime(FNac) Then
            Persona(I).FechaNac = Str_2_Datetime(FNac)
        End If
    End Sub
    ''' <summary>
    ''' Appends a person from the shared fields at the next index after MaxIdPer, with an Id equal
    ''' to that index, status 1 and the division indices already resolved by the caller.
    ''' </summary>
    Private Sub Insert_Persona()
        MaxIdPer += 1
        Persona(MaxIdPer).Id = MaxIdPer
        Persona(MaxIdPer).Status = 1
        Persona(MaxIdPer).Apellido = Apel.Trim()
        Persona(MaxIdPer).Nombre = Nomb.Trim()
        Persona(MaxIdPer).TNDocumento = Docu.Trim()
        Persona(MaxIdPer).Sexo = Val(Sexo)
        Persona(MaxIdPer).FechaNac = Str_2_Datetime(FNac.Trim)
        Persona(MaxIdPer).Legajo = Lega.Trim()
        Persona(MaxIdPer).Tarjeta1 = Val(Tar1)
        Persona(MaxIdPer).Tarjeta2 = Val(Tar2)
        Persona(MaxIdPer).Divi1 = nDiv1
        Persona(MaxIdPer).Divi2 = nDiv2
        Persona(MaxIdPer).Divi3 = nDiv3
        Persona(MaxIdPer).Divi4 = nDiv4
        Persona(MaxIdPer).Divi5 = nDiv5
        Persona(MaxIdPer).Divi6 = nDiv6
        Persona(MaxIdPer).Divi7 = nDiv7
        Persona(MaxIdPer).Horario = 0
        Persona(MaxIdPer).QtyTmp = 0
        ' The hire date is the file's, or the moment of import when the column is empty, and the
        ' exit date is set to the 1/1/1900 "no date" value.
        Persona(MaxIdPer).FIngreso = IIf(FIng = "", Now, Str_2_Datetime(FIng))
        Persona(MaxIdPer).FEgreso = #1/1/1900#
        Persona(MaxIdPer).PaswZK = ""
    End Sub
    ''' <summary>
    ''' Linear search over persons 1 to MaxIdPer, where the first equal document wins and 0 means no
    ''' match. Documents are compared as stored, with no upper-casing.
    ''' </summary>
    Private Function Check_Por_TND_Duplicado(Docu)
        Dim I As Integer
        For I = 1 To MaxIdPer
            If Persona(I).TNDocumento = Docu Then
                Return Persona(I).Id
            End If
        Next

        Return 0
    End Function
    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' A path is required. The selected radio button picks the parser. Afterwards the persons are
    ''' loaded again and Personas.Cargar_Personas_Local(True) is called, with the wait cursor shown
    ''' throughout.
    ''' </summary>
    Private Sub btImportar_Click(sender As System.Object, e As System.EventArgs) Handles btImportar.Click
        If ImpExpFile.Text = "" Then
            MsgBox("Debe seleccionar antes el archivo a importar")
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        If RBFileCSV.Checked Then
            Cargar_Archivo_CSV()
        Else
            Cargar_Archivo_Plano()
        End If
        Cargar_Personas()
        Personas.Cargar_Personas_Local(True)
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the chosen file in the selected format. After a TXT export, the current grid widths
    ''' are stored back into LenCamposExp.
    ''' </summary>
    Private Sub btExportar_Click(sender As System.Object, e As System.EventArgs) Handles btExportar.Click
        If ImpExpFile.Text = "" Then
            MsgBox("Debe seleccionar antes el archivo a exportar")
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        If RBFileTXT.Checked Then
            Exportar_Archivo_TXT()
            Dim L As Integer

            LenCamposExp = ""
            For L = 0 To GridD.Rows.Count - 1
                ' Each width becomes the last three characters of "000" & value, so 5 becomes
                ' "005". The groups follow the grid's current row order.
                LenCamposExp = LenCamposExp & Strings.Right("000" & GridD.Item(1, L).Value, 3)
            Next
        Else
            Exportar_Archivo_CSV()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Writes a header line and then one line per person in grid order. Each field is padded with
    ''' spaces or cut to its width. Rows of width 0 are left out, which matches Campo_De_Linea
    ''' reading them as empty and adding nothing to the offset.
    ''' </summary>
    Private Sub Exportar_Archivo_TXT()
        Dim CH As Integer
        Dim Persoi, Z As Integer
        Dim CadAux As String


        CH = FreeFile()

        FileOpen(CH, ImpExpFile.Text, OpenMode.Output)
        If ImpExpFile.Text <> "" Then
            Dim p As Integer
            For p = 0 To GridD.Rows.Count - 1
                ' Header labels are fitted to the column width. The two dates use 8-character
                ' abbreviations, the length of their yyyyMMdd values.
                If Val(GridD.Item(1, p).Value) > 0 Then
                    If GridD.Item(0, p).Value = "Fecha de nacimiento" Then
                        Print(CH, "Fec.Nac.")
                    ElseIf GridD.Item(0, p).Value = "Fecha de ingreso" Then
                        Print(CH, "Fec.Ing.")
                    Else
                        Print(CH, Strings.Left(GridD.Item(0, p).Value & Space(Val(GridD.Item(1, p).Value)), Val(GridD.Item(1, p).Value)))
                    End If
                End If
            Next
            PrintLine(CH, "")
            For Persoi = 1 To MaxIdPer
                CadAux = ""
                For Z = 0 To GridD.Rows.Count - 1
                    If Val(GridD.Item(1, Z).Value) > 0 Then
                        ' Padding with Space(width) and then taking Left(width) gives exactly the
                        ' width. "Perez" in a 15-column field becomes "Perez" plus 10 spaces, and
                        ' a longer value is cut.
                        If GridD.Item(0, Z).Value = "Apellidos" Then
                            Print(CH, Strings.Left(Persona(Persoi).Apellido & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                        ElseIf GridD.Item(0, Z).Value = "Nombres" Then
                            Print(CH, Strings.Left(Persona(Persoi).Nombre & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                        ElseIf GridD.Item(0, Z).Value = "Documento" Then
                            Print(CH, Strings.Left(Persona(Persoi).TNDocumento & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                        ElseIf GridD.Item(0, Z).Value = "Legajo" Then
                            Print(CH, Strings.Left(Persona(Persoi).Legajo & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                        ElseIf GridD.Item(0, Z).Value = "Tarjeta1" Then
                            Print(CH, Strings.Left(Persona(Persoi).Tarjeta1 & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                        ElseIf GridD.Item(0, Z).Value = "Tarjeta2" Then
                            Print(CH, Strings.Left(Persona(Persoi).Tarjeta2 & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                        ElseIf GridD.Item(0, Z).Value = TituDivision1 Then
                            ' Division index 0 means none and prints a blank column of the full
                            ' width. Otherwise the name is looked up in DatoDivis by index.
                            If Persona(Persoi).Divi1 = 0 Then
                                Print(CH, Space(Val(GridD.Item(1, Z).Value)))
                            Else
                                CadAux = DatoDivis(Persona(Persoi).Divi1).Nombre
                                Print(CH, Strings.Left(CadAux & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                            End If
                        ElseIf GridD.Item(0, Z).Value = TituDivision2 Then
                            If Persona(Persoi).Divi2 = 0 Then
                                Print(CH, Space(Val(GridD.Item(1, Z).Value)))
                            Else
                                CadAux = DatoDivis(Persona(Persoi).Divi2).Nombre
                                Print(CH, Strings.Left(CadAux & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                            End If
                        ElseIf GridD.Item(0, Z).Value = TituDivision3 Then
                            If Persona(Persoi).Divi3 = 0 Then
                                Print(CH, Space(Val(GridD.Item(1, Z).Value)))
                            Else
                                CadAux = DatoDivis(Persona(Persoi).Divi3).Nombre
                                Print(CH, Strings.Left(CadAux & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                            End If
                        ElseIf GridD.Item(0, Z).Value = TituDivision4 Then
                            If Persona(Persoi).Divi4 = 0 Then
                                Print(CH, Space(Val(GridD.Item(1, Z).Value)))
                            Else
                                CadAux = DatoDivis(Persona(Persoi).Divi4).Nombre
                                Print(CH, Strings.Left(CadAux & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                            End If
                        ElseIf GridD.Item(0, Z).Value = TituDivision5 Then
                            If Persona(Persoi).Divi5 = 0 Then
                                Print(CH, Space(Val(GridD.Item(1, Z).Value)))
                            Else
                                CadAux = DatoDivis(Persona(Persoi).Divi5).Nombre
                                Print(CH, Strings.Left(CadAux & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                            End If
                        ElseIf GridD.Item(0, Z).Value = TituDivision6 Then
                            If Persona(Persoi).Divi6 = 0 Then
                                Print(CH, Space(Val(GridD.Item(1, Z).Value)))
                            Else
                                CadAux = DatoDivis(Persona(Persoi).Divi6).Nombre
                                Print(CH, Strings.Left(CadAux & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                            End If
                        ElseIf GridD.Item(0, Z).Value = TituDivision7 Then
                            If Persona(Persoi).Divi7 = 0 Then
                                Print(CH, Space(Val(GridD.Item(1, Z).Value)))
                            Else
                                CadAux = DatoDivis(Persona(Persoi).Divi7).Nombre
                                Print(CH, Strings.Left(CadAux & Space(Val(GridD.Item(1, Z).Value)), Val(GridD.Item(1, Z).Value)))
                            End If
                        ElseIf GridD.Item(0, Z).Value = "Fecha de nacimiento" Then
                            ' Dates and sex are printed at their natural length of 8 and 1
                            ' characters, not padded to the grid width. Only widths of 8 and 1
                            ' keep the later columns where Campo_De_Linea expects them.
                            Print(CH, Format(Persona(Persoi).FechaNac, "yyyyMMdd"))
                        ElseIf GridD.Item(0, Z).Value = "Fecha de ingreso" Then
                            Print(CH, Format(Persona(Persoi).FIngreso, "yyyyMMdd"))
                        ElseIf GridD.Item(0, Z).Value = "Sexo" Then
                            ' Sex is written as a digit: 1 stays "1", 0 stays "0", and any other
                            ' value becomes "2".
                            Print(CH, IIf(Persona(Persoi).Sexo = 1, "1", IIf(Persona(Persoi).Sexo = 0, "0", "2")))
                        End If
                    End If
                Next
                PrintLine(CH, "")
            Next
        End If

        FileClose(CH)
        MsgBox("Archivo generado", vbOKOnly)
    End Sub
    ''' <summary>
    ''' Writes a header of the list's labels, then one row per person, each value followed by ';',
    ''' in the list's current order. Cargar_Archivo_CSV reads columns in the list's order at import
    ''' time, so the list must be in the same order then.
    ''' </summary>
    Private Sub Exportar_Archivo_CSV()
        Dim CH As Integer
        Dim Persoi, Z As Integer
        Dim Dato As String

        CH = FreeFile()
        FileOpen(CH, ImpExpFile.Text, OpenMode.Output)

        Dim k As Integer
        For k = 0 To CampoList.Items.Count - 1
            Print(CH, CampoList.Items.Item(k) & ";")
        Next
        PrintLine(CH, "")
        Dato = ""
        For Persoi = 1 To MaxIdPer
            For Z = 0 To CampoList.Items.Count - 1
                ' Labels are matched by text, so cards use "Tarjeta 1" and "Tarjeta 2" with a
                ' space, unlike the grid labels.
                If CampoList.Items.Item(Z) = "Apellidos" Then
                    Print(CH, Persona(Persoi).Apellido & ";")
                ElseIf CampoList.Items.Item(Z) = "Nombres" Then
                    Print(CH, Persona(Persoi).Nombre & ";")
                ElseIf CampoList.Items.Item(Z) = "Documento" Then
                    Print(CH, Persona(Persoi).TNDocumento & ";")
                ElseIf CampoList.Items.Item(Z) = "Legajo" Then
                    Print(CH, Persona(Persoi).Legajo & ";")
                ElseIf CampoList.Items.Item(Z) = "Tarjeta 1" Then
                    Print(CH, Persona(Persoi).Tarjeta1 & ";")
                ElseIf CampoList.Items.Item(Z) = "Tarjeta 2" Then
                    Print(CH, Persona(Persoi).Tarjeta2 & ";")
                ElseIf CampoList.Items.Item(Z) = TituDivision1 Then
                    If Persona(Persoi).Divi1 = 0 Then
                        Dato = ""
                    Else
                        Dato = DatoDivis(Persona(Persoi).Divi1).Nombre
                    End If
                    Print(CH, Dato & ";")
                ElseIf CampoList.Items.Item(Z) = TituDivision2 Then
                    If Persona(Persoi).Divi2 = 0 Then
                        Dato = ""
                    Else
                        Dato = DatoDivis(Persona(Persoi).Divi2).Nombre
                    End If
                    Print(CH, Dato & ";")
                ElseIf CampoList.Items.Item(Z) = TituDivision3 Then
                    If Persona(Persoi).Divi3 = 0 Then
                        Dato = ""
                    Else
                        Dato = DatoDivis(Persona(Persoi).Divi3).Nombre
                    End If
                    Print(CH, Dato & ";")
                ElseIf CampoList.Items.Item(Z) = TituDivision4 Then
                    If Persona(Persoi).Divi4 = 0 Then
                        Dato = ""
                    Else
                        Dato = DatoDivis(Persona(Persoi).Divi4).Nombre
                    End If
                    Print(CH, Dato & ";")
                ElseIf CampoList.Items.Item(Z) = TituDivision5 Then
                    If Persona(Persoi).Divi5 = 0 Then
                        Dato = ""
                    Else
                        Dato = DatoDivis(Persona(Persoi).Divi5).Nombre
                    End If
                    Print(CH, Dato & ";")
                ElseIf CampoList.Items.Item(Z) = TituDivision6 Then
                    If Persona(Persoi).Divi6 = 0 Then
                        Dato = ""
                    Else
                        Dato = DatoDivis(Persona(Persoi).Divi6).Nombre
                    End If
                    Print(CH, Dato & ";")
                ElseIf CampoList.Items.Item(Z) = TituDivision7 Then
                    If Persona(Persoi).Divi7 = 0 Then
                        Dato = ""
                    Else
                        Dato = DatoDivis(Persona(Persoi).Divi7).Nombre
                    End If
                    Print(CH, Dato & ";")
                ElseIf CampoList.Items.Item(Z) = "Fecha de nacimiento" Then
                    ' A 1/1/1900 default is written as 19000101, which the importer reads back as
                    ' the same date.
                    Print(CH, Format(Persona(Persoi).FechaNac, "yyyyMMdd") & ";")
                ElseIf CampoList.Items.Item(Z) = "Fecha de ingreso" Then
                    Print(CH, Format(Persona(Persoi).FIngreso, "yyyyMMdd") & ";")
                ElseIf CampoList.Items.Item(Z) = "Sexo" Then
                    ' Sex is written as its stored number, which the importer accepts as "0", "1"
                    ' or "2".
                    Print(CH, Persona(Persoi).Sexo & ";")
                End If
            Next
            PrintLine(CH, "")
        Next

        FileClose(CH)
        MsgBox("Archivo generado", vbOKOnly)
    End Sub

    ''' <summary>
    ''' Moves the selected field one place up in whichever layout is visible. The first row, or no
    ''' selection, leaves things unchanged.
    ''' </summary>
    Private Sub btSubeDato_Click(sender As System.Object, e As System.EventArgs) Handles btSubeDato.Click
        Dim OCampo, NCampo As String
        Dim dCampo, dLar, OdLar, OdCampo As String
        If CampoList.Visible Then
            If CampoList.SelectedIndex <= 0 Then
                Exit Sub
            End If
            NCampo = CampoList.SelectedItem
            OCampo = CampoList.Items.Item(CampoList.SelectedIndex - 1)
            CampoList.Items.Item(CampoList.SelectedIndex - 1) = NCampo
            CampoList.Items.Item(CampoList.SelectedIndex) = OCampo
            CampoList.SelectedIndex = CampoList.SelectedIndex - 1
        ElseIf GridD.Visible Then
            If GridD.CurrentCell.RowIndex <= 0 Then
                Exit Sub
            End If
            ' Label and width are swapped together so each field keeps its width. The selection
            ' and current cell then follow the moved row.
            dCampo = GridD.Item(0, GridD.CurrentCell.RowIndex).Value
            dLar = GridD.Item(1, GridD.CurrentCell.RowIndex).Value
            OdCampo = GridD.Item(0, GridD.CurrentCell.RowIndex - 1).Value
            OdLar = GridD.Item(1, GridD.CurrentCell.RowIndex - 1).Value
            GridD.Item(0, GridD.CurrentCell.RowIndex - 1).Value = dCampo
            GridD.Item(1, GridD.CurrentCell.RowIndex - 1).Value = dLar
            GridD.Item(0, GridD.CurrentCell.RowIndex).Value = OdCampo
            GridD.Item(1, GridD.CurrentCell.RowIndex).Value = OdLar
            GridD.Rows(GridD.CurrentCell.RowIndex - 1).Selected = True
            GridD.CurrentCell = GridD.Rows(GridD.CurrentCell.RowIndex - 1).Cells(0)
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected field one place down. Nothing happens with no selection or on the last
    ''' item.
    ''' </summary>
    Private Sub btBajaDato_Click(sender As System.Object, e As System.EventArgs) Handles btBajaDato.Click
        Dim OCampo, NCampo As String
        Dim dCampo, dLar, OdLar, OdCampo As String
        If CampoList.Visible Then
            If CampoList.SelectedIndex < 0 Or CampoList.SelectedIndex >= CampoList.Items.Count - 1 Then
                Exit Sub
            End If
            NCampo = CampoList.SelectedItem
            OCampo = CampoList.Items.Item(CampoList.SelectedIndex + 1)
            CampoList.Items.Item(CampoList.SelectedIndex + 1) = NCampo
            CampoList.Items.Item(CampoList.SelectedIndex) = OCampo
            CampoList.SelectedIndex = CampoList.SelectedIndex + 1
        ElseIf GridD.Visible Then
            If GridD.CurrentCell.RowIndex >= GridD.Rows.Count - 1 Then
                Exit Sub
            End If
            ' Same swap as moving up, with the row below, so widths stay with their labels and the
            ' current cell moves down with the field.
            dCampo = GridD.Item(0, GridD.CurrentCell.RowIndex).Value
            dLar = GridD.Item(1, GridD.CurrentCell.RowIndex).Value
            OdCampo = GridD.Item(0, GridD.CurrentCell.RowIndex + 1).Value
            OdLar = GridD.Item(1, GridD.CurrentCell.RowIndex + 1).Value
            GridD.Item(0, GridD.CurrentCell.RowIndex + 1).Value = dCampo
            GridD.Item(1, GridD.CurrentCell.RowIndex + 1).Value = dLar
            GridD.Item(0, GridD.CurrentCell.RowIndex).Value = OdCampo
            GridD.Item(1, GridD.CurrentCell.RowIndex).Value = OdLar
            GridD.Rows(GridD.CurrentCell.RowIndex + 1).Selected = True
            GridD.CurrentCell = GridD.Rows(GridD.CurrentCell.RowIndex + 1).Cells(0)
        End If
    End Sub
End Class
