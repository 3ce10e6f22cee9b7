<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnificarDivi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UnificarDivi))
        Me.CBTipo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DiviList = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btUnificar = New System.Windows.Forms.Button()
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.DestinoList = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'CBTipo
        '
        Me.CBTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTipo.FormattingEnabled = True
        Me.CBTipo.Location = New System.Drawing.Point(19, 27)
        Me.CBTipo.Name = "CBTipo"
        Me.CBTipo.Size = New System.Drawing.Size(322, 24)
        Me.CBTipo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Seleccionar división"
        '
        'DiviList
        '
        Me.DiviList.CheckOnClick = True
        Me.DiviList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiviList.FormattingEnabled = True
        Me.DiviList.Location = New System.Drawing.Point(19, 60)
        Me.DiviList.Name = "DiviList"
        Me.DiviList.Size = New System.Drawing.Size(322, 378)
        Me.DiviList.Sorted = True
        Me.DiviList.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(360, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(322, 50)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Seleccione en la lista de la izquierda todas las divisiones que desea unificar, l" & _
    "uego elija debajo en cual las va a unificar, finalmente oprima 'UNIFICAR AHORA'"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btUnificar
        '
        Me.btUnificar.Enabled = False
        Me.btUnificar.Location = New System.Drawing.Point(102, 455)
        Me.btUnificar.Name = "btUnificar"
        Me.btUnificar.Size = New System.Drawing.Size(144, 30)
        Me.btUnificar.TabIndex = 4
        Me.btUnificar.Text = "UNIFICAR AHORA"
        Me.btUnificar.UseVisualStyleBackColor = True
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(635, 450)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 79
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'DestinoList
        '
        Me.DestinoList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DestinoList.FormattingEnabled = True
        Me.DestinoList.ItemHeight = 16
        Me.DestinoList.Location = New System.Drawing.Point(363, 66)
        Me.DestinoList.Name = "DestinoList"
        Me.DestinoList.Size = New System.Drawing.Size(322, 372)
        Me.DestinoList.Sorted = True
        Me.DestinoList.TabIndex = 80
        '
        'UnificarDivi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.DestinoList)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.btUnificar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DiviList)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBTipo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "UnificarDivi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unificar divisiones"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CBTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DiviList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btUnificar As System.Windows.Forms.Button
    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents DestinoList As System.Windows.Forms.ListBox
End Class
