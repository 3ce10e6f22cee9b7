<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormatoReg_MF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormatoReg_MF))
        Me.GBGenFile = New System.Windows.Forms.GroupBox()
        Me.VerArchivoGenerado = New System.Windows.Forms.Button()
        Me.chkDeCero = New System.Windows.Forms.CheckBox()
        Me.GeneSalida = New System.Windows.Forms.Button()
        Me.DTHasta = New System.Windows.Forms.DateTimePicker()
        Me.DTDesde = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GBFile = New System.Windows.Forms.GroupBox()
        Me.GBByEmail = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkEnviar = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.inEmisorMail = New System.Windows.Forms.TextBox()
        Me.inCorreo = New System.Windows.Forms.TextBox()
        Me.BuscaFile = New System.Windows.Forms.Button()
        Me.FormatoHelp = New System.Windows.Forms.Button()
        Me.chkFecHorFile = New System.Windows.Forms.CheckBox()
        Me.inFormato = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GBAccesos = New System.Windows.Forms.GroupBox()
        Me.RecuperarAccesos = New System.Windows.Forms.Button()
        Me.AccList = New System.Windows.Forms.CheckedListBox()
        Me.chkSoloPres = New System.Windows.Forms.CheckBox()
        Me.chkSelTodos = New System.Windows.Forms.CheckBox()
        Me.CBRegFile = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.menuAgregar = New System.Windows.Forms.ToolStripButton()
        Me.menuEliminar = New System.Windows.Forms.ToolStripButton()
        Me.menuEditar = New System.Windows.Forms.ToolStripButton()
        Me.menuCancelar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.SFDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerSave = New System.Windows.Forms.Timer(Me.components)
        Me.FichTemp = New System.Windows.Forms.ListBox()
        Me.OFDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GBGenFile.SuspendLayout()
        Me.GBFile.SuspendLayout()
        Me.GBByEmail.SuspendLayout()
        Me.GBAccesos.SuspendLayout()
        Me.UpMenu.SuspendLayout()
        Me.SuspendLayout()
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
        Me.GBGenFile.Location = New System.Drawing.Point(458, 120)
        Me.GBGenFile.Name = "GBGenFile"
        Me.GBGenFile.Size = New System.Drawing.Size(215, 179)
        Me.GBGenFile.TabIndex = 94
        Me.GBGenFile.TabStop = False
        Me.GBGenFile.Text = "Generar archivo manualmente"
        Me.GBGenFile.Visible = False
        '
        'VerArchivoGenerado
        '
        Me.VerArchivoGenerado.Enabled = False
        Me.VerArchivoGenerado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VerArchivoGenerado.Location = New System.Drawing.Point(12, 141)
        Me.VerArchivoGenerado.Name = "VerArchivoGenerado"
        Me.VerArchivoGenerado.Size = New System.Drawing.Size(190, 29)
        Me.VerArchivoGenerado.TabIndex = 6
        Me.VerArchivoGenerado.Text = "Ver archivo generado"
        Me.VerArchivoGenerado.UseVisualStyleBackColor = True
        '
        'chkDeCero
        '
        Me.chkDeCero.AutoSize = True
        Me.chkDeCero.Location = New System.Drawing.Point(13, 123)
        Me.chkDeCero.Name = "chkDeCero"
        Me.chkDeCero.Size = New System.Drawing.Size(163, 17)
        Me.chkDeCero.TabIndex = 5
        Me.chkDeCero.Text = "Sobreescribir archivo anterior"
        Me.chkDeCero.UseVisualStyleBackColor = True
        '
        'GeneSalida
        '
        Me.GeneSalida.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeneSalida.Location = New System.Drawing.Point(12, 90)
        Me.GeneSalida.Name = "GeneSalida"
        Me.GeneSalida.Size = New System.Drawing.Size(190, 29)
        Me.GeneSalida.TabIndex = 4
        Me.GeneSalida.Text = "Generar archivo de salida"
        Me.GeneSalida.UseVisualStyleBackColor = True
        '
        'DTHasta
        '
        Me.DTHasta.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DTHasta.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTHasta.Location = New System.Drawing.Point(64, 52)
        Me.DTHasta.Name = "DTHasta"
        Me.DTHasta.Size = New System.Drawing.Size(137, 20)
        Me.DTHasta.TabIndex = 1
        '
        'DTDesde
        '
        Me.DTDesde.CustomFormat = "dd/MM/yyyy HH:mm:ss"
        Me.DTDesde.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DTDesde.Location = New System.Drawing.Point(64, 22)
        Me.DTDesde.Name = "DTDesde"
        Me.DTDesde.Size = New System.Drawing.Size(138, 20)
        Me.DTDesde.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Hasta"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Desde"
        '
        'GBFile
        '
        Me.GBFile.Controls.Add(Me.GBByEmail)
        Me.GBFile.Controls.Add(Me.BuscaFile)
        Me.GBFile.Controls.Add(Me.GBGenFile)
        Me.GBFile.Controls.Add(Me.FormatoHelp)
        Me.GBFile.Controls.Add(Me.chkFecHorFile)
        Me.GBFile.Controls.Add(Me.inFormato)
        Me.GBFile.Controls.Add(Me.Label1)
        Me.GBFile.Controls.Add(Me.Label2)
        Me.GBFile.Controls.Add(Me.GBAccesos)
        Me.GBFile.Controls.Add(Me.CBRegFile)
        Me.GBFile.Controls.Add(Me.Label19)
        Me.GBFile.Location = New System.Drawing.Point(8, 38)
        Me.GBFile.Name = "GBFile"
        Me.GBFile.Size = New System.Drawing.Size(684, 446)
        Me.GBFile.TabIndex = 96
        Me.GBFile.TabStop = False
        '
        'GBByEmail
        '
        Me.GBByEmail.Controls.Add(Me.Label7)
        Me.GBByEmail.Controls.Add(Me.chkEnviar)
        Me.GBByEmail.Controls.Add(Me.Label6)
        Me.GBByEmail.Controls.Add(Me.Label5)
        Me.GBByEmail.Controls.Add(Me.inEmisorMail)
        Me.GBByEmail.Controls.Add(Me.inCorreo)
        Me.GBByEmail.Location = New System.Drawing.Point(458, 312)
        Me.GBByEmail.Name = "GBByEmail"
        Me.GBByEmail.Size = New System.Drawing.Size(215, 121)
        Me.GBByEmail.TabIndex = 101
        Me.GBByEmail.TabStop = False
        Me.GBByEmail.Text = "El archivo debe ir al email:"
        Me.GBByEmail.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(172, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "Enviar"
        '
        'chkEnviar
        '
        Me.chkEnviar.AutoSize = True
        Me.chkEnviar.Location = New System.Drawing.Point(186, 86)
        Me.chkEnviar.Name = "chkEnviar"
        Me.chkEnviar.Size = New System.Drawing.Size(15, 14)
        Me.chkEnviar.TabIndex = 53
        Me.chkEnviar.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(10, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Nombre del emisor"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(10, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 51
        Me.Label5.Text = "Email de destino"
        '
        'inEmisorMail
        '
        Me.inEmisorMail.Location = New System.Drawing.Point(13, 84)
        Me.inEmisorMail.Name = "inEmisorMail"
        Me.inEmisorMail.Size = New System.Drawing.Size(160, 20)
        Me.inEmisorMail.TabIndex = 1
        Me.inEmisorMail.Text = "CyvaNex"
        '
        'inCorreo
        '
        Me.inCorreo.Location = New System.Drawing.Point(13, 39)
        Me.inCorreo.Name = "inCorreo"
        Me.inCorreo.Size = New System.Drawing.Size(189, 20)
        Me.inCorreo.TabIndex = 0
        '
        'BuscaFile
        '
        Me.BuscaFile.Image = CType(resources.GetObject("BuscaFile.Image"), System.Drawing.Image)
        Me.BuscaFile.Location = New System.Drawing.Point(647, 37)
        Me.BuscaFile.Name = "BuscaFile"
        Me.BuscaFile.Size = New System.Drawing.Size(26, 25)
        Me.BuscaFile.TabIndex = 100
        Me.BuscaFile.Text = "..."
        Me.BuscaFile.UseVisualStyleBackColor = True
        '
        'FormatoHelp
        '
        Me.FormatoHelp.Image = CType(resources.GetObject("FormatoHelp.Image"), System.Drawing.Image)
        Me.FormatoHelp.Location = New System.Drawing.Point(647, 84)
        Me.FormatoHelp.Name = "FormatoHelp"
        Me.FormatoHelp.Size = New System.Drawing.Size(26, 25)
        Me.FormatoHelp.TabIndex = 65
        Me.FormatoHelp.Text = "?"
        Me.FormatoHelp.UseVisualStyleBackColor = True
        '
        'chkFecHorFile
        '
        Me.chkFecHorFile.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFecHorFile.Location = New System.Drawing.Point(309, 20)
        Me.chkFecHorFile.Name = "chkFecHorFile"
        Me.chkFecHorFile.Size = New System.Drawing.Size(333, 16)
        Me.chkFecHorFile.TabIndex = 62
        Me.chkFecHorFile.Text = "El archivo debe nombrarse con la fecha y hora de creación"
        Me.chkFecHorFile.UseVisualStyleBackColor = True
        Me.chkFecHorFile.Visible = False
        '
        'inFormato
        '
        Me.inFormato.Enabled = False
        Me.inFormato.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inFormato.ForeColor = System.Drawing.Color.Black
        Me.inFormato.Location = New System.Drawing.Point(10, 85)
        Me.inFormato.Name = "inFormato"
        Me.inFormato.Size = New System.Drawing.Size(632, 22)
        Me.inFormato.TabIndex = 59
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
        Me.Label2.Location = New System.Drawing.Point(6, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(286, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Formato o layout del registro para el archivo de presentismo"
        '
        'GBAccesos
        '
        Me.GBAccesos.Controls.Add(Me.RecuperarAccesos)
        Me.GBAccesos.Controls.Add(Me.AccList)
        Me.GBAccesos.Controls.Add(Me.chkSoloPres)
        Me.GBAccesos.Controls.Add(Me.chkSelTodos)
        Me.GBAccesos.Enabled = False
        Me.GBAccesos.Location = New System.Drawing.Point(10, 120)
        Me.GBAccesos.Name = "GBAccesos"
        Me.GBAccesos.Size = New System.Drawing.Size(358, 313)
        Me.GBAccesos.TabIndex = 99
        Me.GBAccesos.TabStop = False
        Me.GBAccesos.Text = "Marque los equipos que generan este archivo"
        '
        'RecuperarAccesos
        '
        Me.RecuperarAccesos.Image = CType(resources.GetObject("RecuperarAccesos.Image"), System.Drawing.Image)
        Me.RecuperarAccesos.Location = New System.Drawing.Point(138, 19)
        Me.RecuperarAccesos.Name = "RecuperarAccesos"
        Me.RecuperarAccesos.Size = New System.Drawing.Size(46, 20)
        Me.RecuperarAccesos.TabIndex = 96
        Me.RecuperarAccesos.Text = "Recup."
        Me.RecuperarAccesos.UseVisualStyleBackColor = True
        '
        'AccList
        '
        Me.AccList.CheckOnClick = True
        Me.AccList.FormattingEnabled = True
        Me.AccList.Location = New System.Drawing.Point(12, 45)
        Me.AccList.Name = "AccList"
        Me.AccList.Size = New System.Drawing.Size(334, 259)
        Me.AccList.Sorted = True
        Me.AccList.TabIndex = 63
        '
        'chkSoloPres
        '
        Me.chkSoloPres.AutoSize = True
        Me.chkSoloPres.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSoloPres.Location = New System.Drawing.Point(185, 22)
        Me.chkSoloPres.Name = "chkSoloPres"
        Me.chkSoloPres.Size = New System.Drawing.Size(161, 17)
        Me.chkSoloPres.TabIndex = 95
        Me.chkSoloPres.Text = "Solo equipos de presentismo"
        Me.chkSoloPres.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSoloPres.UseVisualStyleBackColor = True
        '
        'chkSelTodos
        '
        Me.chkSelTodos.AutoSize = True
        Me.chkSelTodos.Location = New System.Drawing.Point(14, 22)
        Me.chkSelTodos.Name = "chkSelTodos"
        Me.chkSelTodos.Size = New System.Drawing.Size(122, 17)
        Me.chkSelTodos.TabIndex = 94
        Me.chkSelTodos.Text = "Seleccione accesos"
        Me.chkSelTodos.UseVisualStyleBackColor = True
        '
        'CBRegFile
        '
        Me.CBRegFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBRegFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBRegFile.FormattingEnabled = True
        Me.CBRegFile.Location = New System.Drawing.Point(9, 37)
        Me.CBRegFile.Name = "CBRegFile"
        Me.CBRegFile.Size = New System.Drawing.Size(633, 24)
        Me.CBRegFile.TabIndex = 60
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(7, 119)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(446, 316)
        Me.Label19.TabIndex = 93
        Me.Label19.Text = "Label19"
        Me.Label19.Visible = False
        '
        'UpMenu
        '
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAgregar, Me.menuEliminar, Me.menuEditar, Me.menuCancelar, Me.menuSalvar, Me.ToolStripSeparator1, Me.menuSalir})
        Me.UpMenu.Location = New System.Drawing.Point(0, 0)
        Me.UpMenu.Name = "UpMenu"
        Me.UpMenu.Size = New System.Drawing.Size(704, 31)
        Me.UpMenu.TabIndex = 97
        '
        'menuAgregar
        '
        Me.menuAgregar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuAgregar.Image = CType(resources.GetObject("menuAgregar.Image"), System.Drawing.Image)
        Me.menuAgregar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuAgregar.Name = "menuAgregar"
        Me.menuAgregar.Size = New System.Drawing.Size(28, 28)
        Me.menuAgregar.Text = "Agregar"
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
        'TimerSave
        '
        Me.TimerSave.Interval = 1000
        '
        'FichTemp
        '
        Me.FichTemp.Enabled = False
        Me.FichTemp.FormattingEnabled = True
        Me.FichTemp.Location = New System.Drawing.Point(795, 27)
        Me.FichTemp.Name = "FichTemp"
        Me.FichTemp.Size = New System.Drawing.Size(232, 446)
        Me.FichTemp.Sorted = True
        Me.FichTemp.TabIndex = 98
        '
        'OFDialog1
        '
        Me.OFDialog1.FileName = "OpenFileDialog1"
        '
        'FormatoReg_MF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.FichTemp)
        Me.Controls.Add(Me.UpMenu)
        Me.Controls.Add(Me.GBFile)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(1720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "FormatoReg_MF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ubicación, nombre y formato de los archivos de registros"
        Me.GBGenFile.ResumeLayout(False)
        Me.GBGenFile.PerformLayout()
        Me.GBFile.ResumeLayout(False)
        Me.GBFile.PerformLayout()
        Me.GBByEmail.ResumeLayout(False)
        Me.GBByEmail.PerformLayout()
        Me.GBAccesos.ResumeLayout(False)
        Me.GBAccesos.PerformLayout()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GBGenFile As System.Windows.Forms.GroupBox
    Friend WithEvents VerArchivoGenerado As System.Windows.Forms.Button
    Friend WithEvents chkDeCero As System.Windows.Forms.CheckBox
    Friend WithEvents GeneSalida As System.Windows.Forms.Button
    Friend WithEvents DTHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GBFile As System.Windows.Forms.GroupBox
    Friend WithEvents AccList As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkFecHorFile As System.Windows.Forms.CheckBox
    Friend WithEvents inFormato As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CBRegFile As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menuAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents SFDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerSave As System.Windows.Forms.Timer
    Friend WithEvents FichTemp As System.Windows.Forms.ListBox
    Friend WithEvents OFDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FormatoHelp As System.Windows.Forms.Button
    Friend WithEvents chkSoloPres As System.Windows.Forms.CheckBox
    Friend WithEvents chkSelTodos As System.Windows.Forms.CheckBox
    Friend WithEvents GBAccesos As System.Windows.Forms.GroupBox
    Friend WithEvents RecuperarAccesos As System.Windows.Forms.Button
    Friend WithEvents BuscaFile As System.Windows.Forms.Button
    Friend WithEvents GBByEmail As System.Windows.Forms.GroupBox
    Friend WithEvents inCorreo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents inEmisorMail As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkEnviar As System.Windows.Forms.CheckBox
End Class
