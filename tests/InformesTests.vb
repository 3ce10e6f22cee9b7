''' <summary>
''' Builds a small punch history and checks the attendance report grid, its CSV export, edits
''' written back to day files and the punch output files. Preparar writes divisions, one equipment
''' with entry code 20 and exit code 21, two persons, and three day files through Fichar, then calls
''' App_Inicio. AbrirInforme opens the report over 7 to 9 December 2026. Fila and Celdas then read
''' Formas.Listados.Grid1, where each person's block starts with a row holding the name and columns
''' 13 to 17 hold times and the day total.
''' </summary>
Public Class InformesTests

    ' Dos personas de una categoría con presentismo, un equipo con entrada (20) y salida (21), y
    ' fichadas de lunes 7 a miércoles 9 de diciembre de 2026: Gomez de día, Lopez de noche.
    Private Sub Preparar()
        File.WriteAllLines(FileDivisiones, {"Id;Tipo;Nombre;Propi;", "1;1;Operario;1;"})
        File.WriteAllLines(FileEquipos, {"1;00123;P1;Puerta;;Regis;;;0;127.0.0.1;0;;;;0;0;Regis;;;;;0;"})
        File.WriteAllLines(FileCodeFich, {"00123;0;20;20;Entrada;1;E;", "00123;0;21;21;Salida;1;S;"})
        File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;1;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200301;19000101;",
                                          "2;1;L2;2222;0;200;1;0;0;0;0;0;0;19800101;1;Lopez;Eva;0;20210401;19000101;"})
        ' Gomez works 08:00-12:00 and 13:00-17:30 on the 7th and 09:00-18:00 on the 8th. Lopez
        ' enters at 22:00 and leaves at 06:00 the next morning, twice.
        Fichar("2612", "07", {"08:00;1;20", "12:00;1;21", "13:00;1;20", "17:30;1;21", "22:00;2;20"})
        Fichar("2612", "08", {"09:00;1;20", "18:00;1;21", "06:00;2;21", "22:00;2;20"})
        Fichar("2612", "09", {"06:00;2;21"})
        App_Inicio()
    End Sub

    Private Sub Fichar(ByVal AnioMes As String, ByVal Dia As String, ByVal Lineas As String())
        File.WriteAllLines(DirAcu & ACU & AnioMes & Dia & ".txt", Lineas.Select(Function(L)
                                                                                      Dim P() As String = L.Split(";"c)
                                                                                      ' Traced for "08:00;1;20" on 2612 and 07, the line
                                                                                      ' is
                                                                                      ' 202612070800;00123;20;20;001111;1;Entrada;;;E;;.
                                                                                      ' The card is 00 plus the person digit four times,
                                                                                      ' which fits only single-digit persons and matches
                                                                                      ' the 1111 and 2222 of the person lines.
                                                                                      Return "20" & AnioMes & Dia & P(0).Replace(":", "") & ";00123;" & P(2) & ";" & P(2) & ";00" & P(1) & P(1) & P(1) & P(1) & ";" & P(1) & ";" & If(P(2) = "20", "Entrada", "Salida") & ";;;" & If(P(2) = "20", "E", "S") & ";;"
                                                                                  End Function))
    End Sub

    Private Function AbrirInforme() As CyvaNex.InformesPres
        Formas.CyvaNex.menuInformePersentismo.PerformClick()
        Dim I = Formas.InformesPres
        I.DTHasta.Value = #12/9/2026 11:59:00 PM#
        I.DTDesde.Value = #12/7/2026#
        Return I
    End Function

    Private Function Fila(ByVal Apellido As String, ByVal Fecha As String) As Integer
        Dim G = Formas.Listados.Grid1
        Dim Dentro As Boolean = False
        For r As Integer = 0 To G.Rows.Count - 1
            ' Only a block's first row carries ApeNom, so Dentro keeps the last name seen until
            ' another non-empty name appears. A row in that block with the wanted Fecha is
            ' returned, even an empty Fecha, and -1 means none.
            If CStr(G.Item("ApeNom", r).Value) <> "" Then Dentro = CStr(G.Item("ApeNom", r).Value).StartsWith(Apellido)
            If Dentro And CStr(G.Item("Fecha", r).Value) = Fecha Then Return r
        Next
        Return -1
    End Function

    Private Function Celdas(ByVal r As Integer) As String
        Dim G = Formas.Listados.Grid1
        ' Columns 13 to 16 hold the day's entry and exit times and 17 its total, joined with | so
        ' an empty cell leaves an empty slot.
        Return String.Join("|", {13, 14, 15, 16, 17}.Select(Function(c) CStr(G.Item(c, r).Value)))
    End Function

    <Fact>
    Public Sub El_Informe_Da_Entradas_Salidas_Y_Totales_Con_Feriado_Y_Se_Exporta()
        EnHilo(Sub()
                   Arrancar()
                   Preparar()
                   Dim I = AbrirInforme()
                   ' Feriado el miércoles 9, cargado desde su cuadro y guardado en el INI
                   I.btFeriados.PerformClick()
                   I.DTFeri.Value = #12/9/2026#
                   I.AgregarF.PerformClick()
                   I.GuardarFeri.PerformClick()
                   Assert.Contains("2026-12-09", File.ReadAllText(FileZenbetecWini))
                   I.CloseFeriados.PerformClick()
                   I.CheckBox1.Checked = True
                   I.btHacerInforme.PerformClick()
                   Dim G = Formas.Listados.Grid1
                   ' 8:30 is 08:00 to 12:00 plus 13:00 to 17:30, that is 4:00 plus 4:30.
                   Assert.Equal("08:00|12:00|13:00|17:30|8:30", Celdas(Fila("Gomez", "2026-12-07")))
                   Assert.Equal("09:00|18:00|||9:00", Celdas(Fila("Gomez", "2026-12-08")))
                   ' The row after the 9th carries 17:30, the sum of the 8:30 and 9:00 days, since
                   ' Gomez has no punches on the holiday.
                   Assert.Equal("17:30", G.Item(17, Fila("Gomez", "2026-12-09") + 1).Value)
                   ' Without the minimum-rest option, Lopez's 22:00 entry stands alone on the 7th
                   ' because the 06:00 exit is in the 8th's file, so the day has no total.
                   Assert.Equal("22:00||||", Celdas(Fila("Lopez", "2026-12-07")))
                   ' Column 12 of Lopez's row for the 9th is painted gold, the day saved as a
                   ' holiday above.
                   Assert.Equal(System.Drawing.Color.Gold, G.Item(12, Fila("Lopez", "2026-12-09")).Style.BackColor)
                   ' An empty Fecha finds the row in Lopez's block that carries FecIngre, taken
                   ' from 20210401 in the person line.
                   Assert.Equal("2021-04-01", G.Item("FecIngre", Fila("Lopez", "")).Value)

                   ' Exportación CSV: solo las columnas visibles
                   Dim Salida As String = DirApp & "informe.csv"
                   Responder(Salida & "|2")
                   Formas.Listados.btExportar.PerformClick()
                   Dim Lineas As String() = File.ReadAllLines(Salida)
                   ' The expected header is the HeaderText of each visible column in grid order,
                   ' joined by ; with a trailing ;, so hidden columns must not reach the file.
                   Dim Visibles As String = String.Join(";", G.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText)) & ";"
                   Assert.Equal(Visibles, Lineas(0))
                   ' Gomez's first day row starts with two empty fields before the date, then the
                   ' same times and total as the grid.
                   Assert.Contains(Lineas, Function(L) L.StartsWith(";;2026-12-07;08:00;12:00;13:00;17:30;8:30;"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Con_Primera_Y_Ultima_El_Total_Va_De_La_Entrada_A_La_Ultima_Salida()
        EnHilo(Sub()
                   Arrancar()
                   Preparar()
                   Dim I = AbrirInforme()
                   I.CheckBox1.Checked = True
                   ' With CheckBox2 also set, the total runs from the first entry to the last exit
                   ' and ignores the 12:00-13:00 gap: 08:00 to 17:30 is 9:30.
                   I.CheckBox2.Checked = True
                   I.btHacerInforme.PerformClick()
                   Dim G = Formas.Listados.Grid1
                   Dim r As Integer = Fila("Gomez", "2026-12-07")
                   Assert.Equal("08:00", G.Item(13, r).Value)
                   Assert.Equal("17:30", G.Item(16, r).Value)
                   Assert.True(G.Columns(16).Visible)
                   Assert.Equal("9:30", G.Item(17, r).Value)
                   ' Editada la entrada, el día se recalcula con la misma regla
                   Seleccionar(G, r, 13)
                   ' The double click on the selected entry cell, then DTChange and btGuardarCh,
                   ' change the entry to 08:10. The total becomes 17:30 minus 08:10, which is
                   ' 9:20.
                   DobleClic(G)
                   Formas.Listados.DTChange.Text = "08:10"
                   Formas.Listados.btGuardarCh.PerformClick()
                   Assert.Equal("9:20", G.Item(17, r).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub Con_Descanso_Minimo_El_Turno_Noche_Queda_En_Su_Dia()
        EnHilo(Sub()
                   Arrancar()
                   Preparar()
                   ' Una fichada de Gomez en un acceso que se desmarca no cuenta
                   File.AppendAllLines(FileCodeFich, {"00123;0;22;22;Comedor;1;;"})
                   File.AppendAllLines(DirAcu & ACU & "261207.txt", {"202612071030;00123;22;22;001111;1;Comedor;;;;;"})
                   Cargar_Codigos_De_Fichadas()
                   Dim I = AbrirInforme()
                   For a As Integer = 0 To I.GridAcc.Rows.Count - 1
                       ' Column 1 of GridAcc holds the access name and column 0 its tick; only the
                       ' Comedor row is unticked.
                       If I.GridAcc.Item(1, a).Value = "Comedor" Then I.GridAcc.Item(0, a).Value = False
                   Next
                   I.CheckBox1.Checked = True
                   I.TabControl1.SelectedTab = I.TabPage2
                   I.chkTMinDesc.Checked = True
                   I.DTMinDescanso.Value = I.DTMinDescanso.Value.Date.AddHours(12)
                   I.btHacerInforme.PerformClick()
                   Dim G = Formas.Listados.Grid1
                   Dim r As Integer = Fila("Lopez", "2026-12-07")
                   Assert.Equal("Lopez, Eva", G.Item("ApeNom", r).Value)
                   Assert.Equal("2021-04-01", G.Item("FecIngre", r).Value)
                   ' With a twelve-hour minimum rest each night shift stays on the day it began.
                   ' 22:00 on the 7th to 06:00 on the 8th is 08:00, and the next row repeats it
                   ' for the 8th into the 9th.
                   Assert.Equal("22:00|06:00|||08:00", Celdas(r))
                   Assert.Equal("22:00|06:00|||08:00", Celdas(r + 1))
                   ' Gomez still totals eight and a half hours, so the unticked 10:30 Comedor
                   ' punch is ignored. Totals come out with two-digit hours in this mode.
                   Assert.Equal("08:00|12:00|13:00|17:30|08:30", Celdas(Fila("Gomez", "2026-12-07")))
               End Sub)
    End Sub

    <Fact>
    Public Sub Una_Hora_Editada_Se_Guarda_En_El_Archivo_Del_Dia()
        EnHilo(Sub()
                   Arrancar()
                   Preparar()
                   Dim I = AbrirInforme()
                   I.CheckBox1.Checked = True
                   ' A 0:30 break is taken from each day's total, so Gomez's 8:30 on the 7th shows
                   ' as 8:00 further down.
                   I.chkHayCorte.Checked = True
                   I.CBBreack.SelectedItem = "0:30"
                   I.btHacerInforme.PerformClick()
                   Dim L = Formas.Listados
                   Dim r As Integer = Fila("Gomez", "2026-12-08")
                   Seleccionar(L.Grid1, r, 13)
                   DobleClic(L.Grid1)
                   L.DTChange.Text = "08:15"
                   L.btGuardarCh.PerformClick()
                   ' btGuardarCh updates the grid at once; btGuardarCambios then rewrites the day
                   ' file, where the 09:00 line is replaced by an 08:15 line.
                   Assert.Equal("08:15", L.Grid1.Item(13, r).Value)
                   L.btGuardarCambios.PerformClick()
                   Dim Dia As String() = File.ReadAllLines(DirAcu & ACU & "261208.txt")
                   Assert.Contains(Dia, Function(x) x.StartsWith("202612080815;00123;20;20;001111;1;Entrada;;;1;"))
                   Assert.DoesNotContain(Dia, Function(x) x.StartsWith("202612080900"))

                   ' Una fichada borrada cambia el total del día, descontado el corte como en el informe,
                   ' también con la ventana del informe cerrada
                   I.Cerrar.PerformClick()
                   r = Fila("Gomez", "2026-12-07")
                   Assert.Equal("8:00", L.Grid1.Item(17, r).Value)
                   Seleccionar(L.Grid1, r, 16)
                   Tecla(L.Grid1, Keys.Delete)
                   ' With 17:30 gone only 08:00 to 12:00 pairs up: 4:00 minus the 0:30 break is
                   ' 3:30.
                   Assert.Equal("3:30", L.Grid1.Item(17, r).Value)
                   Seleccionar(L.Grid1, r, 14)
                   Tecla(L.Grid1, Keys.Delete)
                   ' Without the 12:00 exit too, 08:00 and 13:00 are both entries with no exit, so
                   ' the total is empty.
                   Assert.Equal("", L.Grid1.Item(17, r).Value)

                   ' Una hora de quien ya no está activo no se guarda a nombre de la persona de arriba
                   Persona(2).Status = 0
                   r = Fila("Lopez", "2026-12-08")
                   Seleccionar(L.Grid1, r, 13)
                   DobleClic(L.Grid1)
                   L.DTChange.Text = "21:45"
                   L.btGuardarCh.PerformClick()
                   L.btGuardarCambios.PerformClick()
                   Assert.DoesNotContain(File.ReadAllLines(DirAcu & ACU & "261208.txt"), Function(x) x.StartsWith("202612082145"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Archivo_De_Salida_Con_Filtro_De_Acceso_Y_Recuperacion()
        EnHilo(Sub()
                   Arrancar()
                   Preparar()
                   MultiplesFS = True
                   ' Sin archivos de salida (quitado el que trae el INI) la ventana abre vacía
                   RegFileMF(0) = ""
                   Formas.CyvaNex.menuFormatoReg.PerformClick()
                   Assert.Equal(0, Formas.FormatoReg_MF.CBRegFile.Items.Count)
                   Formas.FormatoReg_MF.Close()
                   RegFileMF(0) = DirFic & "salida.txt"
                   ' In this format TTTTTT is the six-digit card, yyyy-MM-dd and hh:mm the punch
                   ' time, CC the code and LLL the legajo padded to three, as in
                   ' 001111;2026-12-07;08:00;20;L1 .
                   FormatoRegFile(0) = "TTTTTT;yyyy-MM-dd;hh:mm;CC;LLL"
                   Formas.CyvaNex.menuFormatoReg.PerformClick()
                   Dim F = Formas.FormatoReg_MF
                   F.AccList.SetItemChecked(F.AccList.FindString("Puerta (Entrada)"), True)
                   ' Ticking Puerta (Entrada) saves ^Entrada^ as the access filter, so only
                   ' code-20 punches go out and every 21 exit is left out.
                   F.menuSalvar.PerformClick()
                   ' El formato con ";" vuelve entero del INI
                   Cargar_ZENBETECWinINI()
                   MultiplesFS = True
                   Assert.Equal("TTTTTT;yyyy-MM-dd;hh:mm;CC;LLL", FormatoRegFile(0))
                   Assert.Equal("^Entrada^", AccesosRegFile(0))
                   F.DTDesde.Value = #12/7/2026#
                   F.DTHasta.Value = #12/8/2026 11:59:00 PM#
                   F.chkDeCero.Checked = True
                   F.GeneSalida.PerformClick()
                   Assert.Equal({"001111;2026-12-07;08:00;20;L1 ", "001111;2026-12-07;13:00;20;L1 ", "002222;2026-12-07;22:00;20;L2 ", "001111;2026-12-08;09:00;20;L1 ", "002222;2026-12-08;22:00;20;L2 "},
                                File.ReadAllLines(DirFic & "salida.txt"))
                   ' El ejemplo de la ventana, sin tarjeta: todas las fichadas del acceso
                   F.inFormato.Text = "yyyy-MM-dd;hh:mm;CC;NNNNNNNNNNNNNNNN;DDDDDDDDDDDD"
                   F.GeneSalida.PerformClick()
                   Dim Lineas As String() = File.ReadAllLines(DirFic & "salida.txt")
                   Assert.Equal(5, Lineas.Length)
                   Assert.Equal("2026-12-07;08:00;20;Gomez, Ana      ;100         ", Lineas(0))
                   ' Serie y código del equipo en minúsculas
                   F.inFormato.Text = "yyyy-MM-dd;hh:mm;eeeee;rr"
                   F.GeneSalida.PerformClick()
                   Assert.Equal("2026-12-07;08:00;00123;P1", File.ReadAllLines(DirFic & "salida.txt")(0))
                   ' Un archivo que no se puede abrir se avisa
                   F.CBRegFile.Items(0) = DirFic & "falta" & Path.DirectorySeparatorChar & "salida.txt"
                   F.GeneSalida.PerformClick()
                   Assert.Contains("No pudo grabar el archivo de registros", Vistos)
                   F.CBRegFile.Items(0) = DirFic & "salida.txt"

                   ' Recuperar para el mismo archivo las fichadas de un martes del año anterior
                   File.Delete(DirFic & "salida.txt")
                   ' With the access filter cleared and the file deleted, recovery writes exactly
                   ' the 9 December 2025 punches.
                   AccesosRegFile(0) = ""
                   ' El código 22, sin acceso, no sale
                   Fichar("2512", "09", {"09:00;1;20", "12:00;1;22", "18:00;2;21"})
                   Formas.CyvaNex.menuRecuFich.PerformClick()
                   Dim R = Formas.RecuFich
                   R.DTDesde.Value = #12/9/2025#
                   R.DTHasta.Value = #12/9/2025#
                   R.btRecuperar.PerformClick()
                   Assert.Equal({"001111;2025-12-09;09:00;20;L1 ", "002222;2025-12-09;18:00;21;L2 "}, File.ReadAllLines(DirFic & "salida.txt"))

                   ' Eliminado el primer archivo, uno nuevo no pisa al que seguía
                   RegFileMF(1) = DirFic & "otra.txt" : FormatoRegFile(1) = "LLL"
                   Responder("Yes")
                   F.menuEliminar.PerformClick()
                   Responder(DirFic & "nueva.txt")
                   F.menuAgregar.PerformClick()
                   F.inFormato.Text = "TTTTTT"
                   F.menuSalvar.PerformClick()
                   Assert.Equal({DirFic & "otra.txt", DirFic & "nueva.txt"}, RegFileMF.Take(2).ToArray())
                   Assert.Equal({"LLL", "TTTTTT"}, FormatoRegFile.Take(2).ToArray())
                   ' Otra ruta para el segundo archivo deja al primero como estaba
                   F.CBRegFile.SelectedIndex = 1
                   Responder(DirFic & "cambiada.txt")
                   F.BuscaFile.PerformClick()
                   F.menuSalvar.PerformClick()
                   Assert.Equal({DirFic & "otra.txt", DirFic & "cambiada.txt"}, RegFileMF.Take(2).ToArray())
                   Assert.Equal({DirFic & "otra.txt", DirFic & "cambiada.txt"}, F.CBRegFile.Items.Cast(Of String).ToArray())
                   MultiplesFS = False

                   ' Con un solo archivo de salida, lo mismo, y con un equipo de serie corta
                   Equipo(1).Numero = "123"
                   File.WriteAllLines(DirAcu & ACU & "261210.txt", {"202612100800;123;20;20;001111;1;Entrada;;;E;;"})
                   RegFileMF(0) = DirFic & "unico.txt" : FormatoRegFile(0) = "yyyy-MM-dd;hh:mm;eeeee;rr"
                   Formas.CyvaNex.menuFormatoReg.PerformClick()
                   Dim U = Formas.FormatoReg
                   U.DTDesde.Value = #12/10/2026#
                   U.DTHasta.Value = #12/11/2026#
                   U.GeneSalida.PerformClick()
                   Assert.Equal({"2026-12-10;08:00;123  ;P1"}, File.ReadAllLines(DirFic & "unico.txt"))
               End Sub)
    End Sub
End Class
