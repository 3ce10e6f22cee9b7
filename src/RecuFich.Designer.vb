<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecuFich
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecuFich))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EquList = New System.Windows.Forms.CheckedListBox()
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.chkTodos = New System.Windows.Forms.CheckBox()
        Me.btRecuperar = New System.Windows.Forms.Button()
        Me.FichList = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DTHasta = New System.Windows.Forms.DateTimePicker()
        Me.DTDesde = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(411, 416)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Indique de que fecha a que fecha y de que equipos desea recuperar fichadas"
        '
        'EquList
        '
        Me.EquList.CheckOnClick = True
        Me.EquList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EquList.FormattingEnabled = True
        Me.EquList.Location = New System.Drawing.Point(455, 91)
        Me.EquList.Name = "EquList"
        Me.EquList.Size = New System.Drawing.Size(231, 293)
        Me.EquList.Sorted = True
        Me.EquList.TabIndex = 3
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.Control
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(636, 446)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 21
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'chkTodos
        '
        Me.chkTodos.AutoSize = True
        Me.chkTodos.Location = New System.Drawing.Point(457, 71)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(111, 17)
        Me.chkTodos.TabIndex = 22
        Me.chkTodos.Text = "Seleccionar todos"
        Me.chkTodos.UseVisualStyleBackColor = True
        '
        'btRecuperar
        '
        Me.btRecuperar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRecuperar.Location = New System.Drawing.Point(455, 393)
        Me.btRecuperar.Name = "btRecuperar"
        Me.btRecuperar.Size = New System.Drawing.Size(231, 30)
        Me.btRecuperar.TabIndex = 23
        Me.btRecuperar.Text = "Recuperar ahora"
        Me.btRecuperar.UseVisualStyleBackColor = True
        '
        'FichList
        '
        Me.FichList.FormattingEnabled = True
        Me.FichList.Location = New System.Drawing.Point(241, 391)
        Me.FichList.Name = "FichList"
        Me.FichList.Size = New System.Drawing.Size(192, 95)
        Me.FichList.TabIndex = 24
        Me.FichList.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(411, 50)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Siga los siguientes pasos para recuperar las fichadas perdidas. Las mismas será" & _
    "n extraidas de los archivos en el directorio ACU"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(452, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 120
        Me.Label9.Text = "Desde"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(580, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 121
        Me.Label10.Text = "Hasta"
        '
        'DTHasta
        '
        Me.DTHasta.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTHasta.CustomFormat = "dd/MM/yyyy"
        Me.DTHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHasta.Location = New System.Drawing.Point(583, 34)
        Me.DTHasta.Name = "DTHasta"
        Me.DTHasta.Size = New System.Drawing.Size(103, 20)
        Me.DTHasta.TabIndex = 123
        '
        'DTDesde
        '
        Me.DTDesde.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTDesde.CustomFormat = "dd/MM/yyyy"
        Me.DTDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTDesde.Location = New System.Drawing.Point(455, 34)
        Me.DTDesde.Name = "DTDesde"
        Me.DTDesde.Size = New System.Drawing.Size(103, 20)
        Me.DTDesde.TabIndex = 122
        '
        'RecuFich
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.DTHasta)
        Me.Controls.Add(Me.DTDesde)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FichList)
        Me.Controls.Add(Me.btRecuperar)
        Me.Controls.Add(Me.chkTodos)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.EquList)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "RecuFich"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recuperador de fichadas"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EquList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents btRecuperar As System.Windows.Forms.Button
    Friend WithEvents FichList As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents DTHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDesde As System.Windows.Forms.DateTimePicker
End Class
