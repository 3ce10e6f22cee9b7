''' <summary>
''' xUnit tests that work the Propiedades form the way a user would, through the main window's menu,
''' and then check the files and global settings it leaves behind. Every test wraps its body in
''' EnHilo and calls Arrancar first. It writes the input files it needs, opens the form with Abrir
''' or AbrirUsoTecnico, picks a tab and clicks buttons with PerformClick. Any click that raises a
''' confirmation is preceded by Responder("Yes").
''' </summary>
Public Class PropiedadesTests

    Private Function Abrir() As CyvaNex.Propiedades
        ' The form is opened through its menu item and read back from Formas.Propiedades, so
        ' callers get the instance the menu shows rather than a new one.
        Formas.CyvaNex.menuPropiedades.PerformClick()
        Return Formas.Propiedades
    End Function

    ' La página de uso técnico pide el nivel 9998, que ningún perfil de este programa da.
    Private Function AbrirUsoTecnico(ByVal Pagina As String) As CyvaNex.Propiedades
        ' The level must be set before Abrir. At the level Arrancar leaves, the first test shows
        ' TabPageUsoTecnico has no parent and so could not be selected.
        UserLevel = 9998
        Dim P = Abrir()
        P.TabControlPropiedades.SelectedTab = P.TabPageUsoTecnico
        ' Pagina is the Name key of an inner page, e.g. "TabPageManejarACUs". The outer tab is
        ' selected first so the inner tab control is the one on screen.
        P.TabControlUsoTecnico.SelectedTab = P.TabControlUsoTecnico.TabPages(Pagina)
        Return P
    End Function

    <Fact>
    Public Sub Los_Ajustes_Cambiados_Se_Guardan_Al_Cerrar_Y_Vuelven()
        EnHilo(Sub()
                   Arrancar()
                   Dim P = Abrir()
                   ' These two checks pin the default-level layout: the tools page is attached to
                   ' the tab control and the technical page is detached.
                   Assert.True(P.TabPageHerramientas.Parent Is P.TabControlPropiedades)
                   Assert.True(P.TabPageUsoTecnico.Parent Is Nothing)
                   P.chkEliminarRepetidas.Checked = True
                   P.ChkCumpleaños.Checked = True
                   P.UDLenTar.Value = 8
                   P.chkBajarAlInicio.Checked = True
                   P.TabControlPropiedades.SelectedTab = P.TabPagePersonas
                   P.TabControl1.SelectedTab = P.TabPage1
                   P.InDivi3.Text = "Turno"
                   ' Enter is pressed after each title to commit the text. The title is later
                   ' expected in the reloaded settings, in DatosInfPre and in the Personas form.
                   Tecla(P.InDivi3, Keys.Enter)
                   P.InDivi6.Text = "Puesto"
                   Tecla(P.InDivi6, Keys.Enter)
                   ' Closing the form is what saves. The next line then overwrites every global
                   ' with a different value, so the asserts pass only if the values come back from
                   ' the settings file.
                   P.Close()
                   EliminarRepetidas = False : VerCumples = False : LenTar = 6 : BajarAlInicio = "" : TituDivision3 = "" : TituDivision6 = ""
                   Cargar_ZENBETECWinINI()
                   Assert.True(EliminarRepetidas)
                   Assert.True(VerCumples)
                   Assert.Equal(8, LenTar)
                   ' Ticking chkBajarAlInicio is expected to store today's date as yyyyMMdd, not a
                   ' true/false flag.
                   Assert.Equal(Format(Now, "yyyyMMdd"), BajarAlInicio)
                   Assert.Equal("Turno", TituDivision3)
                   Assert.Equal("Puesto", TituDivision6)
                   ' The new title must appear among the first 13 entries of DatosInfPre.
                   Assert.Contains(DatosInfPre.Take(13), Function(d) d.Descripcion = "Turno")
                   Formas.CyvaNex.menuPersonas.PerformClick()
                   Assert.Equal("Turno", Formas.Personas.Label9.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Un_Backup_Se_Hace_Se_Lista_Y_Se_Restaura()
        EnHilo(Sub()
                   Arrancar()
                   ' One person record in the semicolon layout the program reads. The surname
                   ' Gomez is what the restore is checked for.
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;"})
                   Dim P = Abrir()
                   P.TabControlPropiedades.SelectedTab = P.TabPageBackups
                   P.ArchivoList.SelectedIndex = 0
                   P.btResguardar.PerformClick()
                   ' Deselecting and reselecting the same entry makes the list reload, so GridR
                   ' shows the backup just made as its one row.
                   P.ArchivoList.SelectedIndex = -1
                   P.ArchivoList.SelectedIndex = 0
                   Assert.Equal(1, P.GridR.Rows.Count)
                   ' Emptying the file before restoring makes the final check depend on the backup
                   ' alone.
                   File.WriteAllText(FilePersonas, "")
                   Responder("Yes")
                   P.btRecBackup.PerformClick()
                   Assert.Contains("Gomez", File.ReadAllText(FilePersonas))
               End Sub)
    End Sub

    <Fact>
    Public Sub Identificar_Da_Persona_A_Una_Fichada_Que_No_La_Tenia()
        EnHilo(Sub()
                   Arrancar()
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;"})
                   ' Two punches on the same day. Card 001111 matches the person's card 1111; card
                   ' 009999 matches nobody.
                   File.WriteAllLines(DirAcu & ACU & "261210.txt", {"202612100800;00123;20;20;001111;0;Entrada;;;E;;", "202612100900;00123;20;20;009999;0;Entrada;;;E;;"})
                   App_Inicio()
                   Dim P = Abrir()
                   P.TabControlPropiedades.SelectedTab = P.TabPageHerramientas
                   ' The range from the 9th to the 11th surrounds the single day file 261210.
                   P.DTDesde.Value = #12/9/2026#
                   P.DTHasta.Value = #12/11/2026#
                   P.btIdentificar.PerformClick()
                   Dim Dia As String() = File.ReadAllLines(DirAcu & ACU & "261210.txt")
                   ' The matched line gets its card rewritten without leading zeros and its person
                   ' field changed from 0 to 1. The unmatched line must stay exactly as written.
                   Assert.Equal("202612100800;00123;20;20;1111;1;Entrada;;;E;;", Dia(0))
                   Assert.Equal("202612100900;00123;20;20;009999;0;Entrada;;;E;;", Dia(1))
               End Sub)
    End Sub

    <Fact>
    Public Sub Adjuntar_Otra_Sucursal_Renombra_Los_Archivos_Como_Estan_En_El_Disco()
        EnHilo(Sub()
                   Arrancar()
                   ' Files for the 10th and 11th under the lowercase prefixes s002 and mn must
                   ' come back as S001 files with the same day part.
                   File.WriteAllText(DirAcu & "s002261210.txt", "x")
                   File.WriteAllText(DirAcu & "mn261211.txt", "y")
                   ' Un día que las dos sucursales tienen, con el nombre en otras mayúsculas, junta las líneas de ambas
                   File.WriteAllLines(DirAcu & "S001261212.txt", {"nuestra"})
                   File.WriteAllLines(DirAcu & "S005261212.TXT", {"de la 5"})
                   Dim P = Abrir()
                   P.TabControlPropiedades.SelectedTab = P.TabPageHerramientas
                   P.btConvertFichXSuc.PerformClick()
                   ' Exactly three names are expected, so no source file may remain beside its
                   ' renamed copy.
                   Assert.Equal({"S001261210.txt", "S001261211.txt", "S001261212.txt"}, Directory.GetFiles(DirAcu).Select(Function(A) Path.GetFileName(A)).OrderBy(Function(A) A).ToArray())
                   ' For the shared day, this branch's line comes first and the other branch's
                   ' line is appended after it.
                   Assert.Equal({"nuestra", "de la 5"}, File.ReadAllLines(DirAcu & "S001261212.txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Borrar_Registros_De_Bajas_Deja_Los_De_Tarjetas_Sin_Persona()
        EnHilo(Sub()
                   Arrancar()
                   ' Person 2 has 0 in the second field and 20260101 in the last date, where
                   ' person 1 has 1 and 19000101. Person 2's punches are the ones expected to go.
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;",
                                                     "2;0;L2;2222;0;200;0;0;0;0;0;0;0;19800101;1;Lopez;Eva;0;20200101;20260101;"})
                   ' The file is named for today, whatever dates appear inside its lines.
                   Dim Dia As String = DirAcu & ACU & Format(Now, "yyMMdd") & ".txt"
                   File.WriteAllLines(Dia, {"202612100800;00123;20;20;001111;1;Entrada;;;E;;", "202612100810;00123;20;20;002222;2;Entrada;;;E;;", "202612100820;00123;20;20;009999;0;Entrada;;;E;;"})
                   App_Inicio()
                   Dim P = Abrir()
                   P.TabControlPropiedades.SelectedTab = P.TabPageHerramientas
                   Responder("Yes")
                   P.DelRegBajados.PerformClick()
                   ' Only the line with card 002222 and person field 2 is removed. The line for
                   ' card 009999, which belongs to nobody, stays.
                   Assert.Equal({"202612100800;00123;20;20;001111;1;Entrada;;;E;;", "202612100820;00123;20;20;009999;0;Entrada;;;E;;"}, File.ReadAllLines(Dia))
               End Sub)
    End Sub

    <Fact>
    Public Sub Agregar_Acceso_A_Los_Registros_No_Pierde_Ninguno()
        EnHilo(Sub()
                   Arrancar()
                   Cargar_Equipo_Y_Persona("00321", 5000)
                   ' El 10 no tiene archivo y el 12 tiene una línea que no es un registro
                   File.WriteAllLines(DirAcu & ACU & "261211.txt", {"202612110800;00321;20;20;1234;1;;;;E;;"})
                   File.WriteAllLines(DirAcu & ACU & "261212.txt", {"202612120800;00321;20;20;1234;1;;;;E;;", ""})
                   Dim P = AbrirUsoTecnico("TabPageManejarACUs")
                   P.DTDesdeAA.Value = #12/10/2026#
                   P.DTHastaAA.Value = #12/12/2026#
                   P.btAgregarAccesoEnACUs.PerformClick()
                   ' The record for the 11th gains the access text Entrada in its seventh field,
                   ' which was empty.
                   Assert.Equal("202612110800;00321;20;20;1234;1;Entrada;;;E;;", File.ReadAllLines(DirAcu & ACU & "261211.txt")(0))
                   ' The 12th's file must come back unchanged, trailing empty line included.
                   Assert.Equal({"202612120800;00321;20;20;1234;1;;;;E;;", ""}, File.ReadAllLines(DirAcu & ACU & "261212.txt"))
                   ' No file whose name starts with T may be left in DirAcu after the run.
                   Assert.Empty(Directory.GetFiles(DirAcu, "T*"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Extraer_Del_Monitoreo_Escribe_El_Archivo_De_Salida_Sin_Tarjeta()
        EnHilo(Sub()
                   Arrancar()
                   Cargar_Equipo_Y_Persona("00321", 5000)
                   File.WriteAllLines(DirMon & "MC261215.txt", {"08:00:00.000 00321 I <STX>2012150800001234<ETX><0>"})
                   ' Output file and line layout for slot 0. The expected line holds L1, the
                   ' timestamp, 20 and the equipment 00321, but not the card 1234 present in the
                   ' monitor line.
                   RegFileMF(0) = DirFic & "salida.txt" : FormatoRegFile(0) = "LLL yyyyMMddhhmm CC eeeee"
                   Dim P = AbrirUsoTecnico("TabPageExtraerDesdeMC")
                   P.DTDesdeMN.Value = #12/15/2026#
                   P.DTHastaMN.Value = #12/15/2026#
                   P.btGetFromMC.PerformClick()
                   Assert.Equal({"L1  202612150800 20 00321"}, File.ReadAllLines(DirFic & "salida.txt"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Borrar_Antiguos_Quita_Solo_Los_Archivos_Del_Rango()
        EnHilo(Sub()
                   Arrancar()
                   For Each Dia As String In {"220101", "240615", "250101", "250102"}
                       File.WriteAllText(DirAcu & ACU & Dia & ".txt", "x")
                   Next
                   Dim P = Abrir()
                   P.TabControlPropiedades.SelectedTab = P.TabPageHerramientas
                   ' With the cut-off at 1 Jan 2025, 240615 and 250101 must go. 250102 stays
                   ' because it is after the date, and 220101 also stays, so not every older file
                   ' is removed.
                   P.DTEliminar.Value = #1/1/2025#
                   Responder("Yes")
                   P.DeleteAntiguos.PerformClick()
                   Assert.True(File.Exists(DirAcu & ACU & "220101.txt"))
                   Assert.False(File.Exists(DirAcu & ACU & "240615.txt"))
                   Assert.False(File.Exists(DirAcu & ACU & "250101.txt"))
                   Assert.True(File.Exists(DirAcu & ACU & "250102.txt"))
               End Sub)
    End Sub
End Class
