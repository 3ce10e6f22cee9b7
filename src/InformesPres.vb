Partial Public Class InformesPres
    Inherits System.Windows.Forms.Form

    Friend WithEvents DatosList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Acceso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Grid indexes of the personal-data columns, set only when a list item matches; otherwise they
    ''' keep their prior value, 0 at first.
    ''' </summary>
    Dim ColApNo, ColLega, ColTarj, ColDocu, ColAcce As Integer
    Dim ColDiv1, ColDiv2, ColDiv3, ColDiv4, ColDiv5, ColDiv6, ColDiv7 As Integer

    ' Accesos marcados como entrada (E) o salida (S) en GridAcc, entre comas: ",VIRTUALE,Puerta,"
    Dim EntCodes, SalCodes As String
    ReadOnly DeltaDia As TimeSpan = TimeSpan.FromDays(1)
    ReadOnly DeltaSegundo As TimeSpan = TimeSpan.FromSeconds(1)

    ''' <summary>
    ''' Ponen DTDesde a las 00:00 y DTHasta a las 23:59 del día, la semana (lunes a domingo), la
    ''' quincena (1 a 15 o 16 a fin de mes) o el mes que contiene la fecha D.
    ''' </summary>
    Private Sub Fijar_Periodo(ByVal Inicio As Date, ByVal Fin As Date)
        DTDesde.Value = Inicio.Date
        DTHasta.Value = Fin.Date.AddMinutes(1439)
    End Sub
    Private Sub Ultimo_Dia(ByVal D As Date)
        Fijar_Periodo(D, D)
    End Sub
    Private Sub Ultima_Semana(ByVal D As Date)
        Dim Lunes As Date = D.AddDays(1 - Weekday(D, FirstDayOfWeek.Monday))
        Fijar_Periodo(Lunes, Lunes.AddDays(6))
    End Sub
    Private Sub Ultima_Quincena(ByVal D As Date)
        If D.Day <= 15 Then
            Fijar_Periodo(DateSerial(D.Year, D.Month, 1), DateSerial(D.Year, D.Month, 15))
        Else
            Fijar_Periodo(DateSerial(D.Year, D.Month, 16), DateSerial(D.Year, D.Month + 1, 0))
        End If
    End Sub
    Private Sub Ultimo_Mes(ByVal D As Date)
        Fijar_Periodo(DateSerial(D.Year, D.Month, 1), DateSerial(D.Year, D.Month + 1, 0))
    End Sub


    ''' <summary>
    ''' Builds the 25 report columns. Personal-data columns follow DatosList order, and the fixed
    ''' date and time columns start at index 12.
    ''' </summary>
    Private Sub Prepare_Pantalla_Listados(ByVal Tipo As String)
        Listados.MdiParent = CyvaNex
        With Listados.Grid1
            'Preparamos columnas
            For I = 0 To 24
                ' Indexes below assume the grid starts with no columns, so these are 0 to 24; each
                ' is named by its index until renamed.
                .Columns.Add(I, "")
                ' Header clicks never re-sort rows, so rows keep the order they were filled in.
                .Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(I).ReadOnly = True
            Next
            For I = 0 To 13
                ' DatosList needs at least 14 items. Item I's text picks the column's settings;
                ' the first matching branch wins, and text matching none leaves the column with
                ' its index name and visible.
                .Columns(I).HeaderText = DatosList.Items(I)
                If .Columns(I).HeaderText = "Apellido y nombre" Then
                    .Columns(I).Name = "ApeNom"
                    .Columns(I).Width = 210
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' CheckState is 0 unchecked, 1 checked and 2 indeterminate, so only an
                    ' unchecked item hides its column.
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColApNo = I
                ElseIf .Columns(I).HeaderText = "Documento" Then
                    .Columns(I).Name = "Docu"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDocu = I
                ElseIf .Columns(I).HeaderText = "Legajo" Then
                    .Columns(I).Name = "Legajo"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColLega = I
                ElseIf .Columns(I).HeaderText = "Tarjeta" Then
                    .Columns(I).Name = "Tarjeta"
                    .Columns(I).Width = 65
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColTarj = I
                ElseIf .Columns(I).HeaderText = "Acceso" Then
                    .Columns(I).Name = "Acceso"
                    .Columns(I).Width = 70
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColAcce = I
                ElseIf .Columns(I).HeaderText = TituDivision1 Then
                    .Columns(I).Name = "TituDiv1"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv1 = I
                ElseIf .Columns(I).HeaderText = TituDivision2 Then
                    .Columns(I).Name = "TituDiv2"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv2 = I
                ElseIf .Columns(I).HeaderText = TituDivision3 Then
                    .Columns(I).Name = "TituDiv3"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv3 = I
                ElseIf .Columns(I).HeaderText = TituDivision4 Then
                    .Columns(I).Name = "TituDiv4"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv4 = I
                ElseIf .Columns(I).HeaderText = TituDivision5 Then
                    .Columns(I).Name = "TituDiv5"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv5 = I
                ElseIf .Columns(I).HeaderText = TituDivision6 Then
                    .Columns(I).Name = "TituDiv6"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv6 = I
                ElseIf .Columns(I).HeaderText = TituDivision7 Then
                    .Columns(I).Name = "TituDiv7"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv7 = I
                End If
            Next
            ' Columns 12 and 13 were titled from the list above; these fixed headers replace those
            ' titles, and check states 12 and 13 instead drive columns 23 and 24.
            .Columns(12).HeaderText = "Fecha"
            .Columns(12).Name = "Fecha"
            .Columns(12).Width = 80
            .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(13).HeaderText = "Entra"
            .Columns(13).Name = "Entra1"
            .Columns(13).Width = 50
            .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(14).HeaderText = "Sale"
            .Columns(14).Name = "Sale1"
            .Columns(14).Width = 50
            .Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(15).HeaderText = "Entra"
            .Columns(15).Name = "Entra2"
            .Columns(15).Width = 50
            .Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(16).HeaderText = "Sale"
            .Columns(16).Name = "Sale2"
            .Columns(16).Width = 50
            .Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(17).HeaderText = "Total"
            .Columns(17).Name = "Total"
            .Columns(17).Width = 50
            .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(18).HeaderText = "Observaciones"
            .Columns(18).Name = "Observaciones"
            .Columns(18).Width = 280
            .Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Only the remarks column is editable; every other column was made read-only when
            ' created.
            .Columns(18).ReadOnly = False

            .Columns(23).HeaderText = "Fecha Ing"
            .Columns(23).Name = "FecIngre"
            .Columns(23).Width = 80
            .Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(23).ReadOnly = True
            .Columns(23).Visible = CBool(DatosList.GetItemCheckState(12))

            .Columns(24).HeaderText = "Fecha Egr"
            .Columns(24).Name = "FecEgres"
            .Columns(24).Width = 80
            .Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(24).ReadOnly = True
            .Columns(24).Visible = CBool(DatosList.GetItemCheckState(13))
            ' InStr returns 0 when Tipo is Nothing or lacks "PyU", so every time column then stays
            ' shown.
            If InStr(Tipo, "PyU") > 0 Then
                ' Hiding the middle pair leaves Entra1 and Sale2, the first entry and the last
                ' exit.
                .Columns(14).Visible = False
                .Columns(15).Visible = False
            End If
            ' Columns 19 to 22 get no header here and are always hidden.
            .Columns(19).Visible = False
            .Columns(20).Visible = False
            .Columns(21).Visible = False
            .Columns(22).Visible = False
        End With
    End Sub


End Class
