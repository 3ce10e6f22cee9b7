<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Comunicador
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Comunicador))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CBDesde = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBComuProg = New System.Windows.Forms.ComboBox()
        Me.lbOcupado = New System.Windows.Forms.Label()
        Me.lbTimer = New System.Windows.Forms.Label()
        Me.Comenzar = New System.Windows.Forms.Button()
        Me.Barra1 = New System.Windows.Forms.ProgressBar()
        Me.chkTodos = New System.Windows.Forms.CheckBox()
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.colActivar = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colEquipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Serie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acumuladas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PonerFyH = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IdControl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimerComu = New System.Windows.Forms.Timer(Me.components)
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.TimerWait = New System.Windows.Forms.Timer(Me.components)
        Me.chkNoBajarF = New System.Windows.Forms.CheckBox()
        Me.chkNoBorrarF = New System.Windows.Forms.CheckBox()
        Me.FichTemp = New System.Windows.Forms.ListBox()
        Me.ListF2 = New System.Windows.Forms.ListBox()
        Me.ListF1 = New System.Windows.Forms.ListBox()
        Me.btFromFichExtr = New System.Windows.Forms.Button()
        Me.GBRecuFich = New System.Windows.Forms.GroupBox()
        Me.DeltaBus = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RecuperarRF = New System.Windows.Forms.Button()
        Me.CancelarRF = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.HastaRF = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DesdeRF = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBRecuFich.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CBDesde)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.CBComuProg)
        Me.GroupBox1.Controls.Add(Me.lbOcupado)
        Me.GroupBox1.Controls.Add(Me.lbTimer)
        Me.GroupBox1.Controls.Add(Me.Comenzar)
        Me.GroupBox1.Controls.Add(Me.Barra1)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 422)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(598, 71)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'CBDesde
        '
        Me.CBDesde.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBDesde.FormatString = "HH:mm"
        Me.CBDesde.FormattingEnabled = True
        Me.CBDesde.Location = New System.Drawing.Point(154, 34)
        Me.CBDesde.Name = "CBDesde"
        Me.CBDesde.Size = New System.Drawing.Size(66, 24)
        Me.CBDesde.TabIndex = 66
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(151, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Comenzando"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Comunicación automáticas"
        '
        'CBComuProg
        '
        Me.CBComuProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBComuProg.FormattingEnabled = True
        Me.CBComuProg.Location = New System.Drawing.Point(17, 34)
        Me.CBComuProg.Name = "CBComuProg"
        Me.CBComuProg.Size = New System.Drawing.Size(131, 24)
        Me.CBComuProg.TabIndex = 6
        '
        'lbOcupado
        '
        Me.lbOcupado.BackColor = System.Drawing.SystemColors.Control
        Me.lbOcupado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbOcupado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbOcupado.Location = New System.Drawing.Point(557, 34)
        Me.lbOcupado.Name = "lbOcupado"
        Me.lbOcupado.Size = New System.Drawing.Size(29, 23)
        Me.lbOcupado.TabIndex = 5
        Me.lbOcupado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbTimer
        '
        Me.lbTimer.AutoSize = True
        Me.lbTimer.Location = New System.Drawing.Point(261, 16)
        Me.lbTimer.Name = "lbTimer"
        Me.lbTimer.Size = New System.Drawing.Size(68, 13)
        Me.lbTimer.TabIndex = 3
        Me.lbTimer.Text = "Comienzo en"
        '
        'Comenzar
        '
        Me.Comenzar.Location = New System.Drawing.Point(264, 33)
        Me.Comenzar.Name = "Comenzar"
        Me.Comenzar.Size = New System.Drawing.Size(72, 25)
        Me.Comenzar.TabIndex = 2
        Me.Comenzar.Text = "Comenzar"
        Me.Comenzar.UseVisualStyleBackColor = True
        '
        'Barra1
        '
        Me.Barra1.Location = New System.Drawing.Point(342, 34)
        Me.Barra1.Maximum = 45000
        Me.Barra1.Name = "Barra1"
        Me.Barra1.Size = New System.Drawing.Size(209, 23)
        Me.Barra1.TabIndex = 0
        '
        'chkTodos
        '
        Me.chkTodos.AutoSize = True
        Me.chkTodos.Location = New System.Drawing.Point(37, 12)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(111, 17)
        Me.chkTodos.TabIndex = 13
        Me.chkTodos.Text = "Seleccionar todos"
        Me.chkTodos.UseVisualStyleBackColor = True
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeRows = False
        Me.Grid1.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colActivar, Me.colEquipo, Me.Serie, Me.Acumuladas, Me.PonerFyH, Me.IdControl})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grid1.EnableHeadersVisualStyles = False
        Me.Grid1.Location = New System.Drawing.Point(17, 35)
        Me.Grid1.MultiSelect = False
        Me.Grid1.Name = "Grid1"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid1.Size = New System.Drawing.Size(673, 355)
        Me.Grid1.TabIndex = 12
        '
        'colActivar
        '
        Me.colActivar.HeaderText = "Activar"
        Me.colActivar.Name = "ColActivar"
        Me.colActivar.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colActivar.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colActivar.Width = 50
        '
        'colEquipo
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colEquipo.DefaultCellStyle = DataGridViewCellStyle4
        Me.colEquipo.HeaderText = "Equipo"
        Me.colEquipo.Name = "colEquipo"
        Me.colEquipo.ReadOnly = True
        Me.colEquipo.Width = 275
        '
        'Serie
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Serie.DefaultCellStyle = DataGridViewCellStyle5
        Me.Serie.HeaderText = "Serie"
        Me.Serie.Name = "Serie"
        Me.Serie.ReadOnly = True
        Me.Serie.Width = 75
        '
        'Acumuladas
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Acumuladas.DefaultCellStyle = DataGridViewCellStyle6
        Me.Acumuladas.HeaderText = "Registros acumulados"
        Me.Acumuladas.Name = "Acumuladas"
        Me.Acumuladas.ReadOnly = True
        Me.Acumuladas.Width = 140
        '
        'PonerFyH
        '
        Me.PonerFyH.HeaderText = "Poner en hora"
        Me.PonerFyH.Name = "PonerFyH"
        Me.PonerFyH.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PonerFyH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'IdControl
        '
        Me.IdControl.HeaderText = "IdControl"
        Me.IdControl.Name = "IdControl"
        Me.IdControl.Visible = False
        '
        'TimerComu
        '
        Me.TimerComu.Interval = 1000
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(640, 453)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 63
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'TimerWait
        '
        Me.TimerWait.Interval = 1000
        '
        'chkNoBajarF
        '
        Me.chkNoBajarF.AutoSize = True
        Me.chkNoBajarF.Location = New System.Drawing.Point(17, 399)
        Me.chkNoBajarF.Name = "chkNoBajarF"
        Me.chkNoBajarF.Size = New System.Drawing.Size(124, 17)
        Me.chkNoBajarF.TabIndex = 64
        Me.chkNoBajarF.Text = "No capturar registros"
        Me.chkNoBajarF.UseVisualStyleBackColor = True
        '
        'chkNoBorrarF
        '
        Me.chkNoBorrarF.AutoSize = True
        Me.chkNoBorrarF.Location = New System.Drawing.Point(191, 399)
        Me.chkNoBorrarF.Name = "chkNoBorrarF"
        Me.chkNoBorrarF.Size = New System.Drawing.Size(112, 17)
        Me.chkNoBorrarF.TabIndex = 65
        Me.chkNoBorrarF.Text = "No borrar registros"
        Me.chkNoBorrarF.UseVisualStyleBackColor = True
        '
        'FichTemp
        '
        Me.FichTemp.FormattingEnabled = True
        Me.FichTemp.Location = New System.Drawing.Point(712, 35)
        Me.FichTemp.Name = "FichTemp"
        Me.FichTemp.Size = New System.Drawing.Size(239, 446)
        Me.FichTemp.TabIndex = 66
        '
        'ListF2
        '
        Me.ListF2.FormattingEnabled = True
        Me.ListF2.Location = New System.Drawing.Point(667, 422)
        Me.ListF2.Name = "ListF2"
        Me.ListF2.Size = New System.Drawing.Size(257, 17)
        Me.ListF2.TabIndex = 68
        Me.ListF2.Visible = False
        '
        'ListF1
        '
        Me.ListF1.FormattingEnabled = True
        Me.ListF1.Location = New System.Drawing.Point(667, 399)
        Me.ListF1.Name = "ListF1"
        Me.ListF1.Size = New System.Drawing.Size(257, 17)
        Me.ListF1.Sorted = True
        Me.ListF1.TabIndex = 67
        Me.ListF1.Visible = False
        '
        'btFromFichExtr
        '
        Me.btFromFichExtr.Location = New System.Drawing.Point(450, 395)
        Me.btFromFichExtr.Name = "btFromFichExtr"
        Me.btFromFichExtr.Size = New System.Drawing.Size(165, 23)
        Me.btFromFichExtr.TabIndex = 69
        Me.btFromFichExtr.Text = "Recuperar fichadas perdidas"
        Me.btFromFichExtr.UseVisualStyleBackColor = True
        '
        'GBRecuFich
        '
        Me.GBRecuFich.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.GBRecuFich.Controls.Add(Me.DeltaBus)
        Me.GBRecuFich.Controls.Add(Me.Label5)
        Me.GBRecuFich.Controls.Add(Me.RecuperarRF)
        Me.GBRecuFich.Controls.Add(Me.CancelarRF)
        Me.GBRecuFich.Controls.Add(Me.Label4)
        Me.GBRecuFich.Controls.Add(Me.HastaRF)
        Me.GBRecuFich.Controls.Add(Me.Label3)
        Me.GBRecuFich.Controls.Add(Me.DesdeRF)
        Me.GBRecuFich.Location = New System.Drawing.Point(412, 233)
        Me.GBRecuFich.Name = "GBRecuFich"
        Me.GBRecuFich.Size = New System.Drawing.Size(240, 156)
        Me.GBRecuFich.TabIndex = 70
        Me.GBRecuFich.TabStop = False
        Me.GBRecuFich.Text = "Período a recuperar"
        Me.GBRecuFich.Visible = False
        '
        'DeltaBus
        '
        Me.DeltaBus.Location = New System.Drawing.Point(141, 117)
        Me.DeltaBus.MaxLength = 3
        Me.DeltaBus.Name = "DeltaBus"
        Me.DeltaBus.Size = New System.Drawing.Size(30, 20)
        Me.DeltaBus.TabIndex = 7
        Me.DeltaBus.Text = "15"
        Me.DeltaBus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(196, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Rango de búsqueda + y -                días"
        '
        'RecuperarRF
        '
        Me.RecuperarRF.Location = New System.Drawing.Point(155, 72)
        Me.RecuperarRF.Name = "RecuperarRF"
        Me.RecuperarRF.Size = New System.Drawing.Size(67, 25)
        Me.RecuperarRF.TabIndex = 5
        Me.RecuperarRF.Text = "Recuperar"
        Me.RecuperarRF.UseVisualStyleBackColor = True
        '
        'CancelarRF
        '
        Me.CancelarRF.Location = New System.Drawing.Point(155, 31)
        Me.CancelarRF.Name = "CancelarRF"
        Me.CancelarRF.Size = New System.Drawing.Size(67, 25)
        Me.CancelarRF.TabIndex = 4
        Me.CancelarRF.Text = "Cancelar"
        Me.CancelarRF.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Hasta"
        '
        'HastaRF
        '
        Me.HastaRF.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.HastaRF.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.HastaRF.Location = New System.Drawing.Point(13, 74)
        Me.HastaRF.Name = "HastaRF"
        Me.HastaRF.ShowUpDown = True
        Me.HastaRF.Size = New System.Drawing.Size(118, 20)
        Me.HastaRF.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Desde"
        '
        'DesdeRF
        '
        Me.DesdeRF.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.DesdeRF.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DesdeRF.Location = New System.Drawing.Point(13, 33)
        Me.DesdeRF.Name = "DesdeRF"
        Me.DesdeRF.ShowUpDown = True
        Me.DesdeRF.Size = New System.Drawing.Size(118, 20)
        Me.DesdeRF.TabIndex = 0
        '
        'Comunicador
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.GBRecuFich)
        Me.Controls.Add(Me.btFromFichExtr)
        Me.Controls.Add(Me.ListF2)
        Me.Controls.Add(Me.ListF1)
        Me.Controls.Add(Me.FichTemp)
        Me.Controls.Add(Me.chkNoBorrarF)
        Me.Controls.Add(Me.chkNoBajarF)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.chkTodos)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Grid1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "Comunicador"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comunicación con equipos"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBRecuFich.ResumeLayout(False)
        Me.GBRecuFich.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Barra1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Comenzar As System.Windows.Forms.Button
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents TimerComu As System.Windows.Forms.Timer
    Friend WithEvents lbOcupado As System.Windows.Forms.Label
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBComuProg As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbTimer As System.Windows.Forms.Label
    Friend WithEvents TimerWait As System.Windows.Forms.Timer
    Friend WithEvents chkNoBajarF As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoBorrarF As System.Windows.Forms.CheckBox
    Friend WithEvents CBDesde As System.Windows.Forms.ComboBox
    Friend WithEvents FichTemp As System.Windows.Forms.ListBox
    Friend WithEvents ListF2 As System.Windows.Forms.ListBox
    Friend WithEvents ListF1 As System.Windows.Forms.ListBox
    Friend WithEvents btFromFichExtr As System.Windows.Forms.Button
    Friend WithEvents GBRecuFich As System.Windows.Forms.GroupBox
    Friend WithEvents RecuperarRF As System.Windows.Forms.Button
    Friend WithEvents CancelarRF As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HastaRF As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DesdeRF As System.Windows.Forms.DateTimePicker
    Friend WithEvents colActivar As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colEquipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Serie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Acumuladas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PonerFyH As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdControl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DeltaBus As System.Windows.Forms.TextBox
End Class
