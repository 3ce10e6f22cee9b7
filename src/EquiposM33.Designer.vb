<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EquiposM33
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

        Me.DescriEquipo = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.inSerie = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.inCodigo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.inDescripcion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.inUbicacion = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.inIP = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.inPuerto = New System.Windows.Forms.TextBox()
        Me.chkDHCP = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UDHuso = New System.Windows.Forms.NumericUpDown()
        Me.chkComedor = New System.Windows.Forms.CheckBox()
        Me.lbVisor = New System.Windows.Forms.Label()
        Me.CBVisor = New System.Windows.Forms.ComboBox()
        Me.lbUsuario = New System.Windows.Forms.Label()
        Me.inUsuario = New System.Windows.Forms.TextBox()
        Me.lbPassword = New System.Windows.Forms.Label()
        Me.inPassword = New System.Windows.Forms.TextBox()
        Me.btCambiarSerie = New System.Windows.Forms.Button()
        Me.GridVC = New System.Windows.Forms.DataGridView()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lector = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Acceso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Valido = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EntraP = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SaleP = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Present = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Salvar = New System.Windows.Forms.Button()
        Me.Cerrar = New System.Windows.Forms.Button()
        CType(Me.UDHuso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridVC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DescriEquipo
        '
        Me.DescriEquipo.Location = New System.Drawing.Point(12, 9)
        Me.DescriEquipo.Name = "DescriEquipo"
        Me.DescriEquipo.Size = New System.Drawing.Size(600, 23)
        Me.DescriEquipo.TabIndex = 0
        Me.DescriEquipo.Text = "Nuevo equipo"
        Me.DescriEquipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 38)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(640, 380)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btCambiarSerie)
        Me.TabPage1.Controls.Add(Me.inPassword)
        Me.TabPage1.Controls.Add(Me.lbPassword)
        Me.TabPage1.Controls.Add(Me.inUsuario)
        Me.TabPage1.Controls.Add(Me.lbUsuario)
        Me.TabPage1.Controls.Add(Me.CBVisor)
        Me.TabPage1.Controls.Add(Me.lbVisor)
        Me.TabPage1.Controls.Add(Me.chkComedor)
        Me.TabPage1.Controls.Add(Me.UDHuso)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.chkDHCP)
        Me.TabPage1.Controls.Add(Me.inPuerto)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.inIP)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.inUbicacion)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.inDescripcion)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.inCodigo)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.inSerie)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(632, 354)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Datos del equipo"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GridVC)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(632, 354)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Códigos de registros válidos"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Número de serie"
        '
        'inSerie
        '
        Me.inSerie.Location = New System.Drawing.Point(140, 16)
        Me.inSerie.Name = "inSerie"
        Me.inSerie.Size = New System.Drawing.Size(200, 20)
        Me.inSerie.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Código"
        '
        'inCodigo
        '
        Me.inCodigo.Location = New System.Drawing.Point(140, 44)
        Me.inCodigo.Name = "inCodigo"
        Me.inCodigo.Size = New System.Drawing.Size(200, 20)
        Me.inCodigo.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Descripción"
        '
        'inDescripcion
        '
        Me.inDescripcion.Location = New System.Drawing.Point(140, 72)
        Me.inDescripcion.Name = "inDescripcion"
        Me.inDescripcion.Size = New System.Drawing.Size(200, 20)
        Me.inDescripcion.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Ubicación"
        '
        'inUbicacion
        '
        Me.inUbicacion.Location = New System.Drawing.Point(140, 100)
        Me.inUbicacion.Name = "inUbicacion"
        Me.inUbicacion.Size = New System.Drawing.Size(200, 20)
        Me.inUbicacion.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Dirección IP"
        '
        'inIP
        '
        Me.inIP.Location = New System.Drawing.Point(140, 128)
        Me.inIP.Name = "inIP"
        Me.inIP.Size = New System.Drawing.Size(200, 20)
        Me.inIP.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 159)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 13)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Puerto"
        '
        'inPuerto
        '
        Me.inPuerto.Location = New System.Drawing.Point(140, 156)
        Me.inPuerto.Name = "inPuerto"
        Me.inPuerto.Size = New System.Drawing.Size(200, 20)
        Me.inPuerto.TabIndex = 15
        '
        'chkDHCP
        '
        Me.chkDHCP.Location = New System.Drawing.Point(360, 156)
        Me.chkDHCP.Name = "chkDHCP"
        Me.chkDHCP.TabIndex = 16
        Me.chkDHCP.Text = "DHCP (por nombre de red)"
        Me.chkDHCP.AutoSize = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 187)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Huso horario (horas)"
        '
        'UDHuso
        '
        Me.UDHuso.Location = New System.Drawing.Point(140, 184)
        Me.UDHuso.Name = "UDHuso"
        Me.UDHuso.Size = New System.Drawing.Size(60, 20)
        Me.UDHuso.TabIndex = 18
        Me.UDHuso.Minimum = New Decimal(New Integer() {12, 0, 0, -2147483648})
        Me.UDHuso.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'chkComedor
        '
        Me.chkComedor.Location = New System.Drawing.Point(140, 212)
        Me.chkComedor.Name = "chkComedor"
        Me.chkComedor.TabIndex = 19
        Me.chkComedor.Text = "Equipo de comedor"
        Me.chkComedor.AutoSize = True
        '
        'lbVisor
        '
        Me.lbVisor.Location = New System.Drawing.Point(16, 243)
        Me.lbVisor.Name = "lbVisor"
        Me.lbVisor.Size = New System.Drawing.Size(120, 13)
        Me.lbVisor.TabIndex = 20
        Me.lbVisor.Text = "Texto en el visor"
        '
        'CBVisor
        '
        Me.CBVisor.Location = New System.Drawing.Point(140, 240)
        Me.CBVisor.Name = "CBVisor"
        Me.CBVisor.Size = New System.Drawing.Size(300, 21)
        Me.CBVisor.TabIndex = 21
        Me.CBVisor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lbUsuario
        '
        Me.lbUsuario.Location = New System.Drawing.Point(16, 271)
        Me.lbUsuario.Name = "lbUsuario"
        Me.lbUsuario.Size = New System.Drawing.Size(120, 13)
        Me.lbUsuario.TabIndex = 22
        Me.lbUsuario.Text = "Usuario"
        '
        'inUsuario
        '
        Me.inUsuario.Location = New System.Drawing.Point(140, 268)
        Me.inUsuario.Name = "inUsuario"
        Me.inUsuario.Size = New System.Drawing.Size(150, 20)
        Me.inUsuario.TabIndex = 23
        '
        'lbPassword
        '
        Me.lbPassword.Location = New System.Drawing.Point(300, 271)
        Me.lbPassword.Name = "lbPassword"
        Me.lbPassword.Size = New System.Drawing.Size(60, 13)
        Me.lbPassword.TabIndex = 24
        Me.lbPassword.Text = "Clave"
        '
        'inPassword
        '
        Me.inPassword.Location = New System.Drawing.Point(360, 268)
        Me.inPassword.Name = "inPassword"
        Me.inPassword.Size = New System.Drawing.Size(150, 20)
        Me.inPassword.TabIndex = 25
        '
        'btCambiarSerie
        '
        Me.btCambiarSerie.Location = New System.Drawing.Point(140, 306)
        Me.btCambiarSerie.Name = "btCambiarSerie"
        Me.btCambiarSerie.Size = New System.Drawing.Size(200, 23)
        Me.btCambiarSerie.TabIndex = 26
        Me.btCambiarSerie.Text = "Cambiar número de serie"
        '
        'GridVC
        '
        Me.GridVC.AllowUserToAddRows = False
        Me.GridVC.AllowUserToDeleteRows = False
        Me.GridVC.RowHeadersVisible = False
        Me.GridVC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.Lector, Me.ChCode, Me.Acceso, Me.Valido, Me.EntraP, Me.SaleP, Me.Present})
        Me.GridVC.Location = New System.Drawing.Point(6, 6)
        Me.GridVC.Name = "GridVC"
        Me.GridVC.Size = New System.Drawing.Size(620, 342)
        Me.GridVC.TabIndex = 27
        '
        'Codigo
        '
        Me.Codigo.HeaderText = "Código"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.Width = 55
        Me.Codigo.ReadOnly = True
        '
        'Lector
        '
        Me.Lector.HeaderText = "Lector"
        Me.Lector.Name = "Lector"
        Me.Lector.Width = 50
        '
        'ChCode
        '
        Me.ChCode.HeaderText = "Reemplazo"
        Me.ChCode.Name = "ChCode"
        Me.ChCode.Width = 70
        '
        'Acceso
        '
        Me.Acceso.HeaderText = "Acceso"
        Me.Acceso.Name = "Acceso"
        Me.Acceso.Width = 200
        '
        'Valido
        '
        Me.Valido.HeaderText = "Válido"
        Me.Valido.Name = "Valido"
        Me.Valido.Width = 50
        '
        'EntraP
        '
        Me.EntraP.HeaderText = "Entrada"
        Me.EntraP.Name = "EntraP"
        Me.EntraP.Width = 55
        '
        'SaleP
        '
        Me.SaleP.HeaderText = "Salida"
        Me.SaleP.Name = "SaleP"
        Me.SaleP.Width = 50
        '
        'Present
        '
        Me.Present.HeaderText = "Presente"
        Me.Present.Name = "Present"
        Me.Present.Width = 55
        '
        'Salvar
        '
        Me.Salvar.Location = New System.Drawing.Point(496, 426)
        Me.Salvar.Name = "Salvar"
        Me.Salvar.Size = New System.Drawing.Size(75, 23)
        Me.Salvar.TabIndex = 28
        Me.Salvar.Text = "Salvar"
        '
        'Cerrar
        '
        Me.Cerrar.Location = New System.Drawing.Point(577, 426)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(75, 23)
        Me.Cerrar.TabIndex = 29
        Me.Cerrar.Text = "Cerrar"
        '
        'EquiposM33
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 461)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Salvar)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.DescriEquipo)
        Me.Name = "EquiposM33"
        Me.Text = "Equipo M33"
        CType(Me.UDHuso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridVC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DescriEquipo As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents inSerie As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents inCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents inDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents inUbicacion As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents inIP As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents inPuerto As System.Windows.Forms.TextBox
    Friend WithEvents chkDHCP As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents UDHuso As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkComedor As System.Windows.Forms.CheckBox
    Friend WithEvents lbVisor As System.Windows.Forms.Label
    Friend WithEvents CBVisor As System.Windows.Forms.ComboBox
    Friend WithEvents lbUsuario As System.Windows.Forms.Label
    Friend WithEvents inUsuario As System.Windows.Forms.TextBox
    Friend WithEvents lbPassword As System.Windows.Forms.Label
    Friend WithEvents inPassword As System.Windows.Forms.TextBox
    Friend WithEvents btCambiarSerie As System.Windows.Forms.Button
    Friend WithEvents GridVC As System.Windows.Forms.DataGridView
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Lector As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Acceso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Valido As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EntraP As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SaleP As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Present As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Salvar As System.Windows.Forms.Button
    Friend WithEvents Cerrar As System.Windows.Forms.Button
End Class
