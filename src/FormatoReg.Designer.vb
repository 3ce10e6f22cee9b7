<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormatoReg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormatoReg))
        Me.Label19 = New System.Windows.Forms.Label()
        Me.inRegFile = New System.Windows.Forms.TextBox()
        Me.inFormato = New System.Windows.Forms.TextBox()
        Me.SFDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GBGenFile = New System.Windows.Forms.GroupBox()
        Me.VerArchivoGenerado = New System.Windows.Forms.Button()
        Me.chkDeCero = New System.Windows.Forms.CheckBox()
        Me.GeneSalida = New System.Windows.Forms.Button()
        Me.DTHasta = New System.Windows.Forms.DateTimePicker()
        Me.DTDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkFecHorFile = New System.Windows.Forms.CheckBox()
        Me.TimerSave = New System.Windows.Forms.Timer(Me.components)
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.menuAgregar = New System.Windows.Forms.ToolStripButton()
        Me.menuEliminar = New System.Windows.Forms.ToolStripButton()
        Me.menuEditar = New System.Windows.Forms.ToolStripButton()
        Me.menuCancelar = New System.Windows.Forms.ToolStripButton()
        Me.menuBuscar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.GBFile = New System.Windows.Forms.GroupBox()
        Me.AccList = New System.Windows.Forms.CheckedListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBRegFile = New System.Windows.Forms.ComboBox()
        Me.FichTemp = New System.Windows.Forms.ListBox()
        Me.GBGenFile.SuspendLayout()
        Me.UpMenu.SuspendLayout()
        Me.GBFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(14, 161)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(684, 333)
        Me.Label19.TabIndex = 56
        Me.Label19.Text = "Label19"
        '
        'inRegFile
        '
        Me.inRegFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inRegFile.ForeColor = System.Drawing.Color.Black
        Me.inRegFile.Location = New System.Drawing.Point(10, 37)
        Me.inRegFile.MaxLength = 512
        Me.inRegFile.Multiline = True
        Me.inRegFile.Name = "inRegFile"
        Me.inRegFile.Size = New System.Drawing.Size(668, 21)
        Me.inRegFile.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.inRegFile, "Ubicación y nombre del archivo de salida")
        '
        'inFormato
        '
        Me.inFormato.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inFormato.ForeColor = System.Drawing.Color.Black
        Me.inFormato.Location = New System.Drawing.Point(10, 81)
        Me.inFormato.Name = "inFormato"
        Me.inFormato.Size = New System.Drawing.Size(668, 22)
        Me.inFormato.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.inFormato, "Formato del registro de salida")
        '
        'GBGenFile
        '
        Me.GBGenFile.Controls.Add(Me.VerArchivoGenerado)
        Me.GBGenFile.Controls.Add(Me.chkDeCero)
        Me.GBGenFile.Controls.Add(Me.GeneSalida)
        Me.GBGenFile.Controls.Add(Me.DTHasta)
        Me.GBGenFile.Controls.Add(Me.DTDesde)
        Me.GBGenFile.Controls.Add(Me.Label3)
        Me.GBGenFile.Controls.Add(Me.Label4)
        Me.GBGenFile.Location = New System.Drawing.Point(465, 161)
        Me.GBGenFile.Name = "GBGenFile"
        Me.GBGenFile.Size = New System.Drawing.Size(220, 230)
        Me.GBGenFile.TabIndex = 61
        Me.GBGenFile.TabStop = False
        Me.GBGenFile.Text = "Generar archivo manualmente"
        Me.GBGenFile.Visible = False
        '
        'VerArchivoGenerado
        '
        Me.VerArchivoGenerado.Enabled = False
        Me.VerArchivoGenerado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerArchivoGenerado.Location = New System.Drawing.Point(12, 183)
        Me.VerArchivoGenerado.Name = "VerArchivoGenerado"
        Me.VerArchivoGenerado.Size = New System.Drawing.Size(195, 29)
        Me.VerArchivoGenerado.TabIndex = 6
        Me.VerArchivoGenerado.Text = "Ver archivo generado"
        Me.VerArchivoGenerado.UseVisualStyleBackColor = True
        '
        'chkDeCero
        '
        Me.chkDeCero.AutoSize = True
        Me.chkDeCero.Location = New System.Drawing.Point(13, 159)
        Me.chkDeCero.Name = "chkDeCero"
        Me.chkDeCero.Size = New System.Drawing.Size(163, 17)
        Me.chkDeCero.TabIndex = 5
        Me.chkDeCero.Text = "Sobreescribir archivo anterior"
        Me.chkDeCero.UseVisualStyleBackColor = True
        '
        'GeneSalida
        '
        Me.GeneSalida.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeneSalida.Location = New System.Drawing.Point(12, 121)
        Me.GeneSalida.Name = "GeneSalida"
        Me.GeneSalida.Size = New System.Drawing.Size(195, 29)
        Me.GeneSalida.TabIndex = 4
        Me.GeneSalida.Text = "Generar archivo de salida"
        Me.GeneSalida.UseVisualStyleBackColor = True
        '
        'DTHasta
        '
        Me.DTHasta.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DTHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHasta.Location = New System.Drawing.Point(14, 82)
        Me.DTHasta.Name = "DTHasta"
        Me.DTHasta.Size = New System.Drawing.Size(134, 20)
        Me.DTHasta.TabIndex = 1
        '
        'DTDesde
        '
        Me.DTDesde.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DTDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTDesde.Location = New System.Drawing.Point(13, 39)
        Me.DTDesde.Name = "DTDesde"
        Me.DTDesde.Size = New System.Drawing.Size(135, 20)
        Me.DTDesde.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Hasta"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Desde"
        '
        'chkFecHorFile
        '
        Me.chkFecHorFile.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFecHorFile.Location = New System.Drawing.Point(345, 20)
        Me.chkFecHorFile.Name = "chkFecHorFile"
        Me.chkFecHorFile.Size = New System.Drawing.Size(333, 16)
        Me.chkFecHorFile.TabIndex = 62
        Me.chkFecHorFile.Text = "El archivo debe nombrarse con la fecha y hora de creación"
        Me.chkFecHorFile.UseVisualStyleBackColor = True
        '
        'TimerSave
        '
        Me.TimerSave.Interval = 1000
        '
        'UpMenu
        '
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAgregar, Me.menuEliminar, Me.menuEditar, Me.menuCancelar, Me.menuBuscar, Me.menuSalvar, Me.ToolStripSeparator1, Me.menuSalir})
        Me.UpMenu.Location = New System.Drawing.Point(0, 0)
        Me.UpMenu.Name = "UpMenu"
        Me.UpMenu.Size = New System.Drawing.Size(704, 31)
        Me.UpMenu.TabIndex = 90
        '
        'menuAgregar
        '
        Me.menuAgregar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuAgregar.Image = CType(resources.GetObject("menuAgregar.Image"), System.Drawing.Image)
        Me.menuAgregar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuAgregar.Name = "menuAgregar"
        Me.menuAgregar.Size = New System.Drawing.Size(28, 28)
        Me.menuAgregar.Text = "Agregar"
        Me.menuAgregar.Visible = False
        '
        'menuEliminar
        '
        Me.menuEliminar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuEliminar.Image = CType(resources.GetObject("menuEliminar.Image"), System.Drawing.Image)
        Me.menuEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuEliminar.Name = "menuEliminar"
        Me.menuEliminar.Size = New System.Drawing.Size(28, 28)
        Me.menuEliminar.Text = "Eliminar"
        Me.menuEliminar.ToolTipText = "Eliminar"
        Me.menuEliminar.Visible = False
        '
        'menuEditar
        '
        Me.menuEditar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuEditar.Image = CType(resources.GetObject("menuEditar.Image"), System.Drawing.Image)
        Me.menuEditar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuEditar.Name = "menuEditar"
        Me.menuEditar.Size = New System.Drawing.Size(28, 28)
        Me.menuEditar.Text = "Editar"
        Me.menuEditar.ToolTipText = "Editar"
        Me.menuEditar.Visible = False
        '
        'menuCancelar
        '
        Me.menuCancelar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuCancelar.Enabled = False
        Me.menuCancelar.Image = CType(resources.GetObject("menuCancelar.Image"), System.Drawing.Image)
        Me.menuCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuCancelar.Name = "menuCancelar"
        Me.menuCancelar.Size = New System.Drawing.Size(28, 28)
        Me.menuCancelar.Text = "Cancelar"
        Me.menuCancelar.Visible = False
        '
        'menuBuscar
        '
        Me.menuBuscar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuBuscar.Image = CType(resources.GetObject("menuBuscar.Image"), System.Drawing.Image)
        Me.menuBuscar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuBuscar.Name = "menuBuscar"
        Me.menuBuscar.Size = New System.Drawing.Size(28, 28)
        Me.menuBuscar.Text = "Buscar"
        Me.menuBuscar.ToolTipText = "Buscar"
        '
        'menuSalvar
        '
        Me.menuSalvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuSalvar.Image = CType(resources.GetObject("menuSalvar.Image"), System.Drawing.Image)
        Me.menuSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuSalvar.Name = "menuSalvar"
        Me.menuSalvar.Size = New System.Drawing.Size(28, 28)
        Me.menuSalvar.Text = "Salvar"
        Me.menuSalvar.ToolTipText = "Salvar"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'menuSalir
        '
        Me.menuSalir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuSalir.Image = CType(resources.GetObject("menuSalir.Image"), System.Drawing.Image)
        Me.menuSalir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuSalir.Name = "menuSalir"
        Me.menuSalir.Size = New System.Drawing.Size(28, 28)
        Me.menuSalir.Text = "Cerrar"
        Me.menuSalir.ToolTipText = "Salir"
        '
        'GBFile
        '
        Me.GBFile.Controls.Add(Me.AccList)
        Me.GBFile.Controls.Add(Me.chkFecHorFile)
        Me.GBFile.Controls.Add(Me.inFormato)
        Me.GBFile.Controls.Add(Me.Label1)
        Me.GBFile.Controls.Add(Me.Label2)
        Me.GBFile.Controls.Add(Me.Label5)
        Me.GBFile.Controls.Add(Me.inRegFile)
        Me.GBFile.Controls.Add(Me.CBRegFile)
        Me.GBFile.Location = New System.Drawing.Point(8, 38)
        Me.GBFile.Name = "GBFile"
        Me.GBFile.Size = New System.Drawing.Size(690, 112)
        Me.GBFile.TabIndex = 92
        Me.GBFile.TabStop = False
        '
        'AccList
        '
        Me.AccList.FormattingEnabled = True
        Me.AccList.Location = New System.Drawing.Point(10, 129)
        Me.AccList.Name = "AccList"
        Me.AccList.Size = New System.Drawing.Size(356, 304)
        Me.AccList.TabIndex = 63
        Me.AccList.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(169, 13)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Archivo de regitros de presentismo"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(6, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(286, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Formato o layout del registro para el archivo de presentismo"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(7, 113)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(223, 13)
        Me.Label5.TabIndex = 64
        Me.Label5.Text = "Marque los equipos que generan este archivo"
        '
        'CBRegFile
        '
        Me.CBRegFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBRegFile.FormattingEnabled = True
        Me.CBRegFile.Location = New System.Drawing.Point(9, 37)
        Me.CBRegFile.Name = "CBRegFile"
        Me.CBRegFile.Size = New System.Drawing.Size(668, 21)
        Me.CBRegFile.TabIndex = 60
        '
        'FichTemp
        '
        Me.FichTemp.Enabled = False
        Me.FichTemp.FormattingEnabled = True
        Me.FichTemp.Location = New System.Drawing.Point(726, 45)
        Me.FichTemp.Name = "FichTemp"
        Me.FichTemp.Size = New System.Drawing.Size(232, 446)
        Me.FichTemp.Sorted = True
        Me.FichTemp.TabIndex = 93
        '
        'FormatoReg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.FichTemp)
        Me.Controls.Add(Me.UpMenu)
        Me.Controls.Add(Me.GBGenFile)
        Me.Controls.Add(Me.GBFile)
        Me.Controls.Add(Me.Label19)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "FormatoReg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ubicación, nombre y formato del archivo de registros"
        Me.GBGenFile.ResumeLayout(False)
        Me.GBGenFile.PerformLayout()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.GBFile.ResumeLayout(False)
        Me.GBFile.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents inRegFile As System.Windows.Forms.TextBox
    Friend WithEvents inFormato As System.Windows.Forms.TextBox
    Friend WithEvents SFDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GBGenFile As System.Windows.Forms.GroupBox
    Friend WithEvents GeneSalida As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DTHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkFecHorFile As System.Windows.Forms.CheckBox
    Friend WithEvents TimerSave As System.Windows.Forms.Timer
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menuAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents GBFile As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AccList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBRegFile As System.Windows.Forms.ComboBox
    Friend WithEvents menuBuscar As System.Windows.Forms.ToolStripButton
    Friend WithEvents FichTemp As ListBox
    Friend WithEvents chkDeCero As System.Windows.Forms.CheckBox
    Friend WithEvents VerArchivoGenerado As System.Windows.Forms.Button
    Friend WithEvents menuCancelar As System.Windows.Forms.ToolStripButton
End Class
