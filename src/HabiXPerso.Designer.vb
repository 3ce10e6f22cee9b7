<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HabiXPerso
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
        Me.PerList = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GridA = New System.Windows.Forms.DataGridView()
        Me.GAHabi = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GAEquipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GAAcceso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GAIdEqu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GALector = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbOcupado = New System.Windows.Forms.Label()
        Me.Enviar = New System.Windows.Forms.Button()
        Me.Cerrar = New System.Windows.Forms.Button()
        CType(Me.GridA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Persona"
        '
        'PerList
        '
        Me.PerList.Location = New System.Drawing.Point(12, 28)
        Me.PerList.Name = "PerList"
        Me.PerList.Size = New System.Drawing.Size(250, 340)
        Me.PerList.TabIndex = 1
        Me.PerList.Sorted = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(280, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(400, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Accesos habilitados para la persona"
        '
        'GridA
        '
        Me.GridA.AllowUserToAddRows = False
        Me.GridA.AllowUserToDeleteRows = False
        Me.GridA.RowHeadersVisible = False
        Me.GridA.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GAHabi, Me.GAEquipo, Me.GAAcceso, Me.GAIdEqu, Me.GALector})
        Me.GridA.Location = New System.Drawing.Point(280, 28)
        Me.GridA.Name = "GridA"
        Me.GridA.Size = New System.Drawing.Size(420, 340)
        Me.GridA.TabIndex = 3
        '
        'GAHabi
        '
        Me.GAHabi.HeaderText = "Habilitado"
        Me.GAHabi.Name = "GAHabi"
        Me.GAHabi.Width = 70
        '
        'GAEquipo
        '
        Me.GAEquipo.HeaderText = "Equipo"
        Me.GAEquipo.Name = "GAEquipo"
        Me.GAEquipo.Width = 140
        Me.GAEquipo.ReadOnly = True
        '
        'GAAcceso
        '
        Me.GAAcceso.HeaderText = "Acceso"
        Me.GAAcceso.Name = "GAAcceso"
        Me.GAAcceso.Width = 190
        Me.GAAcceso.ReadOnly = True
        '
        'GAIdEqu
        '
        Me.GAIdEqu.HeaderText = "IdEqu"
        Me.GAIdEqu.Name = "GAIdEqu"
        Me.GAIdEqu.Width = 10
        Me.GAIdEqu.Visible = False
        '
        'GALector
        '
        Me.GALector.HeaderText = "Lector"
        Me.GALector.Name = "GALector"
        Me.GALector.Width = 10
        Me.GALector.Visible = False
        '
        'lbOcupado
        '
        Me.lbOcupado.Location = New System.Drawing.Point(12, 380)
        Me.lbOcupado.Name = "lbOcupado"
        Me.lbOcupado.Size = New System.Drawing.Size(250, 23)
        Me.lbOcupado.TabIndex = 4
        Me.lbOcupado.Text = ""
        Me.lbOcupado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Enviar
        '
        Me.Enviar.Location = New System.Drawing.Point(464, 380)
        Me.Enviar.Name = "Enviar"
        Me.Enviar.Size = New System.Drawing.Size(155, 23)
        Me.Enviar.TabIndex = 5
        Me.Enviar.Text = "Guardar y enviar"
        '
        'Cerrar
        '
        Me.Cerrar.Location = New System.Drawing.Point(625, 380)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(75, 23)
        Me.Cerrar.TabIndex = 6
        Me.Cerrar.Text = "Cerrar"
        '
        'HabiXPerso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(712, 415)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Enviar)
        Me.Controls.Add(Me.lbOcupado)
        Me.Controls.Add(Me.GridA)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PerList)
        Me.Controls.Add(Me.Label1)
        Me.Name = "HabiXPerso"
        Me.Text = "Habilitación individual"
        CType(Me.GridA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PerList As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GridA As System.Windows.Forms.DataGridView
    Friend WithEvents GAHabi As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents GAEquipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GAAcceso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GAIdEqu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GALector As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbOcupado As System.Windows.Forms.Label
    Friend WithEvents Enviar As System.Windows.Forms.Button
    Friend WithEvents Cerrar As System.Windows.Forms.Button
End Class
