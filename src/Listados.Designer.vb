<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Listados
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Listados))
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.btExportar = New System.Windows.Forms.Button()
        Me.btImprimir = New System.Windows.Forms.Button()
        Me.SaveFD1 = New System.Windows.Forms.SaveFileDialog()
        Me.btGuardarCambios = New System.Windows.Forms.Button()
        Me.PanelCh = New System.Windows.Forms.Panel()
        Me.DTChange = New System.Windows.Forms.TextBox()
        Me.lbCerrarPanelCh = New System.Windows.Forms.Label()
        Me.lbFecha = New System.Windows.Forms.Label()
        Me.lbTipo = New System.Windows.Forms.Label()
        Me.lbLegajo = New System.Windows.Forms.Label()
        Me.btCancelarCh = New System.Windows.Forms.Button()
        Me.btGuardarCh = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MFList = New System.Windows.Forms.ListBox()
        Me.PanelSignificados = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbCerrarSignificados = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btSignificados = New System.Windows.Forms.Button()
        Me.lbObservacion = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCh.SuspendLayout()
        Me.PanelSignificados.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToOrderColumns = True
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Location = New System.Drawing.Point(0, 0)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.Size = New System.Drawing.Size(852, 483)
        Me.Grid1.TabIndex = 0
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(791, 495)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 79
        Me.Cerrar.Text = "Cerrar"
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'btExportar
        '
        Me.btExportar.Location = New System.Drawing.Point(12, 503)
        Me.btExportar.Name = "btExportar"
        Me.btExportar.Size = New System.Drawing.Size(109, 25)
        Me.btExportar.TabIndex = 80
        Me.btExportar.Text = "Exportar"
        Me.btExportar.UseVisualStyleBackColor = True
        '
        'btImprimir
        '
        Me.btImprimir.Location = New System.Drawing.Point(272, 503)
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(109, 25)
        Me.btImprimir.TabIndex = 81
        Me.btImprimir.Text = "Imprimir"
        Me.btImprimir.UseVisualStyleBackColor = True
        Me.btImprimir.Visible = False
        '
        'btGuardarCambios
        '
        Me.btGuardarCambios.Enabled = False
        Me.btGuardarCambios.Location = New System.Drawing.Point(142, 503)
        Me.btGuardarCambios.Name = "btGuardarCambios"
        Me.btGuardarCambios.Size = New System.Drawing.Size(109, 25)
        Me.btGuardarCambios.TabIndex = 82
        Me.btGuardarCambios.Text = "Guardar cambios"
        Me.btGuardarCambios.UseVisualStyleBackColor = True
        '
        'PanelCh
        '
        Me.PanelCh.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PanelCh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelCh.Controls.Add(Me.DTChange)
        Me.PanelCh.Controls.Add(Me.lbCerrarPanelCh)
        Me.PanelCh.Controls.Add(Me.lbFecha)
        Me.PanelCh.Controls.Add(Me.lbTipo)
        Me.PanelCh.Controls.Add(Me.lbLegajo)
        Me.PanelCh.Controls.Add(Me.btCancelarCh)
        Me.PanelCh.Controls.Add(Me.btGuardarCh)
        Me.PanelCh.Controls.Add(Me.Label1)
        Me.PanelCh.Controls.Add(Me.Label4)
        Me.PanelCh.Controls.Add(Me.Label2)
        Me.PanelCh.Controls.Add(Me.Label5)
        Me.PanelCh.Location = New System.Drawing.Point(272, 189)
        Me.PanelCh.Name = "PanelCh"
        Me.PanelCh.Size = New System.Drawing.Size(323, 126)
        Me.PanelCh.TabIndex = 83
        Me.PanelCh.Visible = False
        '
        'DTChange
        '
        Me.DTChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTChange.Location = New System.Drawing.Point(20, 87)
        Me.DTChange.MaxLength = 5
        Me.DTChange.Name = "DTChange"
        Me.DTChange.Size = New System.Drawing.Size(51, 26)
        Me.DTChange.TabIndex = 13
        Me.DTChange.Text = "23:59"
        Me.DTChange.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbCerrarPanelCh
        '
        Me.lbCerrarPanelCh.AutoSize = True
        Me.lbCerrarPanelCh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbCerrarPanelCh.Location = New System.Drawing.Point(309, 0)
        Me.lbCerrarPanelCh.Name = "lbCerrarPanelCh"
        Me.lbCerrarPanelCh.Size = New System.Drawing.Size(12, 13)
        Me.lbCerrarPanelCh.TabIndex = 12
        Me.lbCerrarPanelCh.Text = "x"
        '
        'lbFecha
        '
        Me.lbFecha.AutoSize = True
        Me.lbFecha.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbFecha.Location = New System.Drawing.Point(63, 40)
        Me.lbFecha.Name = "lbFecha"
        Me.lbFecha.Size = New System.Drawing.Size(0, 20)
        Me.lbFecha.TabIndex = 11
        '
        'lbTipo
        '
        Me.lbTipo.AutoSize = True
        Me.lbTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTipo.Location = New System.Drawing.Point(230, 13)
        Me.lbTipo.Name = "lbTipo"
        Me.lbTipo.Size = New System.Drawing.Size(0, 20)
        Me.lbTipo.TabIndex = 9
        '
        'lbLegajo
        '
        Me.lbLegajo.AutoSize = True
        Me.lbLegajo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbLegajo.Location = New System.Drawing.Point(61, 13)
        Me.lbLegajo.Name = "lbLegajo"
        Me.lbLegajo.Size = New System.Drawing.Size(0, 20)
        Me.lbLegajo.TabIndex = 7
        '
        'btCancelarCh
        '
        Me.btCancelarCh.Location = New System.Drawing.Point(116, 89)
        Me.btCancelarCh.Name = "btCancelarCh"
        Me.btCancelarCh.Size = New System.Drawing.Size(82, 25)
        Me.btCancelarCh.TabIndex = 5
        Me.btCancelarCh.Text = "Cancelar"
        Me.btCancelarCh.UseVisualStyleBackColor = True
        '
        'btGuardarCh
        '
        Me.btGuardarCh.Location = New System.Drawing.Point(220, 89)
        Me.btGuardarCh.Name = "btGuardarCh"
        Me.btGuardarCh.Size = New System.Drawing.Size(82, 25)
        Me.btGuardarCh.TabIndex = 4
        Me.btGuardarCh.Text = "Guardar"
        Me.btGuardarCh.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Hora"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(193, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Tipo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Legajo:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Fecha:"
        '
        'MFList
        '
        Me.MFList.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MFList.FormattingEnabled = True
        Me.MFList.ItemHeight = 15
        Me.MFList.Location = New System.Drawing.Point(0, 389)
        Me.MFList.Name = "MFList"
        Me.MFList.Size = New System.Drawing.Size(381, 94)
        Me.MFList.Sorted = True
        Me.MFList.TabIndex = 84
        Me.MFList.Visible = False
        '
        'PanelSignificados
        '
        Me.PanelSignificados.BackColor = System.Drawing.SystemColors.Window
        Me.PanelSignificados.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSignificados.Controls.Add(Me.Label7)
        Me.PanelSignificados.Controls.Add(Me.Label9)
        Me.PanelSignificados.Controls.Add(Me.lbCerrarSignificados)
        Me.PanelSignificados.Controls.Add(Me.Label8)
        Me.PanelSignificados.Controls.Add(Me.Label6)
        Me.PanelSignificados.Controls.Add(Me.Label3)
        Me.PanelSignificados.Location = New System.Drawing.Point(365, 392)
        Me.PanelSignificados.Name = "PanelSignificados"
        Me.PanelSignificados.Size = New System.Drawing.Size(201, 104)
        Me.PanelSignificados.TabIndex = 85
        Me.PanelSignificados.Visible = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Window
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(9, 71)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 21)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Guardada"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(103, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 49)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Agregada y modificada"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbCerrarSignificados
        '
        Me.lbCerrarSignificados.AutoSize = True
        Me.lbCerrarSignificados.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbCerrarSignificados.Location = New System.Drawing.Point(184, 1)
        Me.lbCerrarSignificados.Name = "lbCerrarSignificados"
        Me.lbCerrarSignificados.Size = New System.Drawing.Size(12, 13)
        Me.lbCerrarSignificados.TabIndex = 4
        Me.lbCerrarSignificados.Text = "x"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Aquamarine
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(103, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 21)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Sin guardar"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.Location = New System.Drawing.Point(9, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 21)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Agregada"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 21)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Modificada"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btSignificados
        '
        Me.btSignificados.Location = New System.Drawing.Point(403, 503)
        Me.btSignificados.Name = "btSignificados"
        Me.btSignificados.Size = New System.Drawing.Size(109, 25)
        Me.btSignificados.TabIndex = 86
        Me.btSignificados.Text = "Significados"
        Me.btSignificados.UseVisualStyleBackColor = True
        '
        'lbObservacion
        '
        Me.lbObservacion.AutoSize = True
        Me.lbObservacion.Location = New System.Drawing.Point(531, 509)
        Me.lbObservacion.Name = "lbObservacion"
        Me.lbObservacion.Size = New System.Drawing.Size(0, 13)
        Me.lbObservacion.TabIndex = 87
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(542, 495)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(225, 41)
        Me.Label10.TabIndex = 88
        Me.Label10.Text = "ATENCIÓN: Las observaciones no se guardan. Solo son para informarlas cuando se ex" & _
    "porta en un archivo de salida"
        Me.Label10.Visible = False
        '
        'Listados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 541)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lbObservacion)
        Me.Controls.Add(Me.btSignificados)
        Me.Controls.Add(Me.PanelSignificados)
        Me.Controls.Add(Me.MFList)
        Me.Controls.Add(Me.PanelCh)
        Me.Controls.Add(Me.btGuardarCambios)
        Me.Controls.Add(Me.btImprimir)
        Me.Controls.Add(Me.btExportar)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Grid1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(16, 540)
        Me.Name = "Listados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Informes"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCh.ResumeLayout(False)
        Me.PanelCh.PerformLayout()
        Me.PanelSignificados.ResumeLayout(False)
        Me.PanelSignificados.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents btExportar As System.Windows.Forms.Button
    Friend WithEvents btImprimir As System.Windows.Forms.Button
    Friend WithEvents SaveFD1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btGuardarCambios As System.Windows.Forms.Button
    Friend WithEvents PanelCh As System.Windows.Forms.Panel
    Friend WithEvents btCancelarCh As System.Windows.Forms.Button
    Friend WithEvents btGuardarCh As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MFList As System.Windows.Forms.ListBox
    Friend WithEvents lbFecha As System.Windows.Forms.Label
    Friend WithEvents lbTipo As System.Windows.Forms.Label
    Friend WithEvents lbLegajo As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PanelSignificados As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btSignificados As System.Windows.Forms.Button
    Friend WithEvents lbCerrarSignificados As System.Windows.Forms.Label
    Friend WithEvents lbCerrarPanelCh As System.Windows.Forms.Label
    Friend WithEvents DTChange As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbObservacion As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
