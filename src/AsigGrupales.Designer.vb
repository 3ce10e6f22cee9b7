<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AsigGrupales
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AsigGrupales))
        Me.PersoList = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CBFiltros = New System.Windows.Forms.ComboBox()
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.CBTipoDivi = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DiviList = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Asignar = New System.Windows.Forms.Button()
        Me.chkTodos = New System.Windows.Forms.CheckBox()
        Me.FiltrarPersonas = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'PersoList
        '
        Me.PersoList.CheckOnClick = True
        Me.PersoList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PersoList.FormattingEnabled = True
        Me.PersoList.Location = New System.Drawing.Point(20, 101)
        Me.PersoList.Name = "PersoList"
        Me.PersoList.Size = New System.Drawing.Size(364, 344)
        Me.PersoList.Sorted = True
        Me.PersoList.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Filtrar personas"
        '
        'CBFiltros
        '
        Me.CBFiltros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBFiltros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBFiltros.FormattingEnabled = True
        Me.CBFiltros.Location = New System.Drawing.Point(20, 34)
        Me.CBFiltros.Name = "CBFiltros"
        Me.CBFiltros.Size = New System.Drawing.Size(195, 24)
        Me.CBFiltros.Sorted = True
        Me.CBFiltros.TabIndex = 17
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(635, 451)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 64
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'CBTipoDivi
        '
        Me.CBTipoDivi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTipoDivi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBTipoDivi.FormattingEnabled = True
        Me.CBTipoDivi.Location = New System.Drawing.Point(404, 34)
        Me.CBTipoDivi.Name = "CBTipoDivi"
        Me.CBTipoDivi.Size = New System.Drawing.Size(281, 24)
        Me.CBTipoDivi.TabIndex = 65
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(401, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 13)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Seleccione tipo de división"
        '
        'DiviList
        '
        Me.DiviList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiviList.FormattingEnabled = True
        Me.DiviList.ItemHeight = 16
        Me.DiviList.Location = New System.Drawing.Point(404, 73)
        Me.DiviList.Name = "DiviList"
        Me.DiviList.Size = New System.Drawing.Size(281, 372)
        Me.DiviList.Sorted = True
        Me.DiviList.TabIndex = 67
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(17, 451)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(364, 41)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "Seleccione las personas y luego a que división las va a asignar. Finalmente oprim" & _
            "a 'Asignar ahora'"
        '
        'Asignar
        '
        Me.Asignar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Asignar.Location = New System.Drawing.Point(272, 33)
        Me.Asignar.Name = "Asignar"
        Me.Asignar.Size = New System.Drawing.Size(112, 26)
        Me.Asignar.TabIndex = 69
        Me.Asignar.Text = "Asignar ahora"
        Me.Asignar.UseVisualStyleBackColor = True
        '
        'chkTodos
        '
        Me.chkTodos.AutoSize = True
        Me.chkTodos.Location = New System.Drawing.Point(22, 79)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(128, 17)
        Me.chkTodos.TabIndex = 70
        Me.chkTodos.Text = "Seleccionar personas"
        Me.chkTodos.UseVisualStyleBackColor = True
        '
        'FiltrarPersonas
        '
        Me.FiltrarPersonas.Image = CType(resources.GetObject("FiltrarPersonas.Image"), System.Drawing.Image)
        Me.FiltrarPersonas.Location = New System.Drawing.Point(219, 33)
        Me.FiltrarPersonas.Name = "FiltrarPersonas"
        Me.FiltrarPersonas.Size = New System.Drawing.Size(48, 26)
        Me.FiltrarPersonas.TabIndex = 71
        Me.FiltrarPersonas.Text = "Filtrar"
        Me.ToolTip1.SetToolTip(Me.FiltrarPersonas, "Filtrar personas")
        Me.FiltrarPersonas.UseVisualStyleBackColor = True
        '
        'AsigGrupales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.FiltrarPersonas)
        Me.Controls.Add(Me.chkTodos)
        Me.Controls.Add(Me.Asignar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DiviList)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CBTipoDivi)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CBFiltros)
        Me.Controls.Add(Me.PersoList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "AsigGrupales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Asignaciones grupales"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PersoList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBFiltros As System.Windows.Forms.ComboBox
    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents CBTipoDivi As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DiviList As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Asignar As System.Windows.Forms.Button
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents FiltrarPersonas As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
