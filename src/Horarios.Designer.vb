<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Horarios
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

        Me.Label1 = New System.Windows.Forms.Label()
        Me.HorList = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.inNombre = New System.Windows.Forms.TextBox()
        Me.chkActivo = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DTVence = New System.Windows.Forms.DateTimePicker()
        Me.LabelFlexi = New System.Windows.Forms.Label()
        Me.UDFlexi = New System.Windows.Forms.NumericUpDown()
        Me.LabelToleE = New System.Windows.Forms.Label()
        Me.UDToleE = New System.Windows.Forms.NumericUpDown()
        Me.LabelToleS = New System.Windows.Forms.Label()
        Me.UDToleS = New System.Windows.Forms.NumericUpDown()
        Me.LabelHEMod = New System.Windows.Forms.Label()
        Me.UDHEMod = New System.Windows.Forms.NumericUpDown()
        Me.LabelHEMin = New System.Windows.Forms.Label()
        Me.UDHEMin = New System.Windows.Forms.NumericUpDown()
        Me.LabelHEMax = New System.Windows.Forms.Label()
        Me.UDHEMax = New System.Windows.Forms.NumericUpDown()
        Me.LabelCorAu = New System.Windows.Forms.Label()
        Me.UDCorAu = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.inDias = New System.Windows.Forms.TextBox()
        Me.Agregar = New System.Windows.Forms.Button()
        Me.Salvar = New System.Windows.Forms.Button()
        Me.Cerrar = New System.Windows.Forms.Button()
        CType(Me.UDFlexi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDToleE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDToleS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDHEMod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDHEMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDHEMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UDCorAu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Horarios"
        '
        'HorList
        '
        Me.HorList.Location = New System.Drawing.Point(12, 28)
        Me.HorList.Name = "HorList"
        Me.HorList.Size = New System.Drawing.Size(200, 360)
        Me.HorList.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(230, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre"
        '
        'inNombre
        '
        Me.inNombre.Location = New System.Drawing.Point(330, 28)
        Me.inNombre.Name = "inNombre"
        Me.inNombre.Size = New System.Drawing.Size(260, 20)
        Me.inNombre.TabIndex = 3
        '
        'chkActivo
        '
        Me.chkActivo.Location = New System.Drawing.Point(330, 56)
        Me.chkActivo.Name = "chkActivo"
        Me.chkActivo.TabIndex = 4
        Me.chkActivo.Text = "Activo"
        Me.chkActivo.AutoSize = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(230, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Vence"
        '
        'DTVence
        '
        Me.DTVence.Location = New System.Drawing.Point(330, 82)
        Me.DTVence.Name = "DTVence"
        Me.DTVence.Size = New System.Drawing.Size(200, 20)
        Me.DTVence.TabIndex = 6
        Me.DTVence.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTVence.CustomFormat = "dd/MM/yyyy HH:mm"
        '
        'LabelFlexi
        '
        Me.LabelFlexi.Location = New System.Drawing.Point(230, 115)
        Me.LabelFlexi.Name = "LabelFlexi"
        Me.LabelFlexi.Size = New System.Drawing.Size(190, 13)
        Me.LabelFlexi.TabIndex = 7
        Me.LabelFlexi.Text = "Flexibilidad (minutos)"
        '
        'UDFlexi
        '
        Me.UDFlexi.Location = New System.Drawing.Point(430, 112)
        Me.UDFlexi.Name = "UDFlexi"
        Me.UDFlexi.Size = New System.Drawing.Size(70, 20)
        Me.UDFlexi.TabIndex = 8
        Me.UDFlexi.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LabelToleE
        '
        Me.LabelToleE.Location = New System.Drawing.Point(230, 141)
        Me.LabelToleE.Name = "LabelToleE"
        Me.LabelToleE.Size = New System.Drawing.Size(190, 13)
        Me.LabelToleE.TabIndex = 9
        Me.LabelToleE.Text = "Tolerancia de entrada (minutos)"
        '
        'UDToleE
        '
        Me.UDToleE.Location = New System.Drawing.Point(430, 138)
        Me.UDToleE.Name = "UDToleE"
        Me.UDToleE.Size = New System.Drawing.Size(70, 20)
        Me.UDToleE.TabIndex = 10
        Me.UDToleE.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LabelToleS
        '
        Me.LabelToleS.Location = New System.Drawing.Point(230, 167)
        Me.LabelToleS.Name = "LabelToleS"
        Me.LabelToleS.Size = New System.Drawing.Size(190, 13)
        Me.LabelToleS.TabIndex = 11
        Me.LabelToleS.Text = "Tolerancia de salida (minutos)"
        '
        'UDToleS
        '
        Me.UDToleS.Location = New System.Drawing.Point(430, 164)
        Me.UDToleS.Name = "UDToleS"
        Me.UDToleS.Size = New System.Drawing.Size(70, 20)
        Me.UDToleS.TabIndex = 12
        Me.UDToleS.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LabelHEMod
        '
        Me.LabelHEMod.Location = New System.Drawing.Point(230, 193)
        Me.LabelHEMod.Name = "LabelHEMod"
        Me.LabelHEMod.Size = New System.Drawing.Size(190, 13)
        Me.LabelHEMod.TabIndex = 13
        Me.LabelHEMod.Text = "Horas extra: modo"
        '
        'UDHEMod
        '
        Me.UDHEMod.Location = New System.Drawing.Point(430, 190)
        Me.UDHEMod.Name = "UDHEMod"
        Me.UDHEMod.Size = New System.Drawing.Size(70, 20)
        Me.UDHEMod.TabIndex = 14
        Me.UDHEMod.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LabelHEMin
        '
        Me.LabelHEMin.Location = New System.Drawing.Point(230, 219)
        Me.LabelHEMin.Name = "LabelHEMin"
        Me.LabelHEMin.Size = New System.Drawing.Size(190, 13)
        Me.LabelHEMin.TabIndex = 15
        Me.LabelHEMin.Text = "Horas extra: mínimo (minutos)"
        '
        'UDHEMin
        '
        Me.UDHEMin.Location = New System.Drawing.Point(430, 216)
        Me.UDHEMin.Name = "UDHEMin"
        Me.UDHEMin.Size = New System.Drawing.Size(70, 20)
        Me.UDHEMin.TabIndex = 16
        Me.UDHEMin.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LabelHEMax
        '
        Me.LabelHEMax.Location = New System.Drawing.Point(230, 245)
        Me.LabelHEMax.Name = "LabelHEMax"
        Me.LabelHEMax.Size = New System.Drawing.Size(190, 13)
        Me.LabelHEMax.TabIndex = 17
        Me.LabelHEMax.Text = "Horas extra: máximo (minutos)"
        '
        'UDHEMax
        '
        Me.UDHEMax.Location = New System.Drawing.Point(430, 242)
        Me.UDHEMax.Name = "UDHEMax"
        Me.UDHEMax.Size = New System.Drawing.Size(70, 20)
        Me.UDHEMax.TabIndex = 18
        Me.UDHEMax.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'LabelCorAu
        '
        Me.LabelCorAu.Location = New System.Drawing.Point(230, 271)
        Me.LabelCorAu.Name = "LabelCorAu"
        Me.LabelCorAu.Size = New System.Drawing.Size(190, 13)
        Me.LabelCorAu.TabIndex = 19
        Me.LabelCorAu.Text = "Corte automático"
        '
        'UDCorAu
        '
        Me.UDCorAu.Location = New System.Drawing.Point(430, 268)
        Me.UDCorAu.Name = "UDCorAu"
        Me.UDCorAu.Size = New System.Drawing.Size(70, 20)
        Me.UDCorAu.TabIndex = 20
        Me.UDCorAu.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(230, 297)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(360, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Días (una línea por cada día del horario)"
        '
        'inDias
        '
        Me.inDias.Location = New System.Drawing.Point(230, 314)
        Me.inDias.Name = "inDias"
        Me.inDias.Size = New System.Drawing.Size(360, 80)
        Me.inDias.TabIndex = 22
        Me.inDias.Multiline = True
        Me.inDias.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'Agregar
        '
        Me.Agregar.Location = New System.Drawing.Point(12, 400)
        Me.Agregar.Name = "Agregar"
        Me.Agregar.Size = New System.Drawing.Size(90, 23)
        Me.Agregar.TabIndex = 23
        Me.Agregar.Text = "Agregar"
        '
        'Salvar
        '
        Me.Salvar.Location = New System.Drawing.Point(434, 400)
        Me.Salvar.Name = "Salvar"
        Me.Salvar.Size = New System.Drawing.Size(75, 23)
        Me.Salvar.TabIndex = 24
        Me.Salvar.Text = "Salvar"
        '
        'Cerrar
        '
        Me.Cerrar.Location = New System.Drawing.Point(515, 400)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(75, 23)
        Me.Cerrar.TabIndex = 25
        Me.Cerrar.Text = "Cerrar"
        '
        'Horarios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 435)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Salvar)
        Me.Controls.Add(Me.Agregar)
        Me.Controls.Add(Me.inDias)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UDCorAu)
        Me.Controls.Add(Me.LabelCorAu)
        Me.Controls.Add(Me.UDHEMax)
        Me.Controls.Add(Me.LabelHEMax)
        Me.Controls.Add(Me.UDHEMin)
        Me.Controls.Add(Me.LabelHEMin)
        Me.Controls.Add(Me.UDHEMod)
        Me.Controls.Add(Me.LabelHEMod)
        Me.Controls.Add(Me.UDToleS)
        Me.Controls.Add(Me.LabelToleS)
        Me.Controls.Add(Me.UDToleE)
        Me.Controls.Add(Me.LabelToleE)
        Me.Controls.Add(Me.UDFlexi)
        Me.Controls.Add(Me.LabelFlexi)
        Me.Controls.Add(Me.DTVence)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkActivo)
        Me.Controls.Add(Me.inNombre)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.HorList)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Horarios"
        Me.Text = "Horarios"
        CType(Me.UDFlexi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDToleE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDToleS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDHEMod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDHEMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDHEMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UDCorAu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HorList As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents inNombre As System.Windows.Forms.TextBox
    Friend WithEvents chkActivo As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DTVence As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelFlexi As System.Windows.Forms.Label
    Friend WithEvents UDFlexi As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelToleE As System.Windows.Forms.Label
    Friend WithEvents UDToleE As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelToleS As System.Windows.Forms.Label
    Friend WithEvents UDToleS As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelHEMod As System.Windows.Forms.Label
    Friend WithEvents UDHEMod As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelHEMin As System.Windows.Forms.Label
    Friend WithEvents UDHEMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelHEMax As System.Windows.Forms.Label
    Friend WithEvents UDHEMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelCorAu As System.Windows.Forms.Label
    Friend WithEvents UDCorAu As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents inDias As System.Windows.Forms.TextBox
    Friend WithEvents Agregar As System.Windows.Forms.Button
    Friend WithEvents Salvar As System.Windows.Forms.Button
    Friend WithEvents Cerrar As System.Windows.Forms.Button
End Class
