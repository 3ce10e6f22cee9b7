<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HabiXTarjeta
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HabiXTarjeta))
        Me.TarList = New System.Windows.Forms.ListBox()
        Me.AgregarTarjetas = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btLipiarLista = New System.Windows.Forms.Button()
        Me.Enviar = New System.Windows.Forms.Button()
        Me.Barra1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btParar = New System.Windows.Forms.Button()
        Me.GBEditar = New System.Windows.Forms.GroupBox()
        Me.Aceptar = New System.Windows.Forms.Button()
        Me.Cancelar = New System.Windows.Forms.Button()
        Me.inAcceHabi = New System.Windows.Forms.TextBox()
        Me.CBTarjeList = New System.Windows.Forms.ComboBox()
        Me.LecList = New System.Windows.Forms.CheckedListBox()
        Me.chkTodos = New System.Windows.Forms.CheckBox()
        Me.TimerSave = New System.Windows.Forms.Timer(Me.components)
        Me.lbOcupado = New System.Windows.Forms.Label()
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.menuAgregar = New System.Windows.Forms.ToolStripButton()
        Me.menuEliminar = New System.Windows.Forms.ToolStripButton()
        Me.menuEditar = New System.Windows.Forms.ToolStripButton()
        Me.menuCancelar = New System.Windows.Forms.ToolStripButton()
        Me.menuRefrescar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.chkAddTarjetas = New System.Windows.Forms.CheckBox()
        Me.GBEditar.SuspendLayout()
        Me.UpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TarList
        '
        Me.TarList.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TarList.FormatString = "##########"
        Me.TarList.FormattingEnabled = True
        Me.TarList.ItemHeight = 16
        Me.TarList.Location = New System.Drawing.Point(15, 65)
        Me.TarList.Name = "TarList"
        Me.TarList.Size = New System.Drawing.Size(127, 420)
        Me.TarList.Sorted = True
        Me.TarList.TabIndex = 71
        '
        'AgregarTarjetas
        '
        Me.AgregarTarjetas.FlatAppearance.BorderSize = 3
        Me.AgregarTarjetas.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AgregarTarjetas.Location = New System.Drawing.Point(167, 39)
        Me.AgregarTarjetas.Name = "AgregarTarjetas"
        Me.AgregarTarjetas.Size = New System.Drawing.Size(125, 25)
        Me.AgregarTarjetas.TabIndex = 72
        Me.AgregarTarjetas.Text = "Agregar tarjetas"
        Me.AgregarTarjetas.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(167, 95)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 229)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Label1"
        '
        'btLipiarLista
        '
        Me.btLipiarLista.FlatAppearance.BorderSize = 3
        Me.btLipiarLista.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLipiarLista.Location = New System.Drawing.Point(309, 39)
        Me.btLipiarLista.Name = "btLipiarLista"
        Me.btLipiarLista.Size = New System.Drawing.Size(125, 25)
        Me.btLipiarLista.TabIndex = 75
        Me.btLipiarLista.Text = "Limpiar lista"
        Me.btLipiarLista.UseVisualStyleBackColor = True
        '
        'Enviar
        '
        Me.Enviar.FlatAppearance.BorderSize = 3
        Me.Enviar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Enviar.Location = New System.Drawing.Point(460, 462)
        Me.Enviar.Name = "Enviar"
        Me.Enviar.Size = New System.Drawing.Size(231, 25)
        Me.Enviar.TabIndex = 76
        Me.Enviar.Text = "Enviar lista a los lectores"
        Me.Enviar.UseVisualStyleBackColor = True
        '
        'Barra1
        '
        Me.Barra1.Location = New System.Drawing.Point(154, 462)
        Me.Barra1.Name = "Barra1"
        Me.Barra1.Size = New System.Drawing.Size(195, 23)
        Me.Barra1.TabIndex = 77
        Me.Barra1.Visible = False
        '
        'btParar
        '
        Me.btParar.Location = New System.Drawing.Point(393, 462)
        Me.btParar.Name = "btParar"
        Me.btParar.Size = New System.Drawing.Size(41, 25)
        Me.btParar.TabIndex = 90
        Me.btParar.Text = "Parar"
        Me.ToolTip1.SetToolTip(Me.btParar, "Filtrar personas")
        Me.btParar.UseVisualStyleBackColor = True
        '
        'GBEditar
        '
        Me.GBEditar.Controls.Add(Me.Aceptar)
        Me.GBEditar.Controls.Add(Me.Cancelar)
        Me.GBEditar.Controls.Add(Me.inAcceHabi)
        Me.GBEditar.Location = New System.Drawing.Point(154, 368)
        Me.GBEditar.Name = "GBEditar"
        Me.GBEditar.Size = New System.Drawing.Size(293, 59)
        Me.GBEditar.TabIndex = 80
        Me.GBEditar.TabStop = False
        Me.GBEditar.Text = "Nombre de la lista"
        Me.GBEditar.Visible = False
        '
        'Aceptar
        '
        Me.Aceptar.FlatAppearance.BorderSize = 3
        Me.Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Aceptar.Location = New System.Drawing.Point(214, 23)
        Me.Aceptar.Name = "Aceptar"
        Me.Aceptar.Size = New System.Drawing.Size(66, 25)
        Me.Aceptar.TabIndex = 86
        Me.Aceptar.Text = "Aceptar"
        Me.Aceptar.UseVisualStyleBackColor = True
        '
        'Cancelar
        '
        Me.Cancelar.FlatAppearance.BorderSize = 3
        Me.Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cancelar.Location = New System.Drawing.Point(142, 23)
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.Size = New System.Drawing.Size(66, 25)
        Me.Cancelar.TabIndex = 85
        Me.Cancelar.Text = "Cancelar"
        Me.Cancelar.UseVisualStyleBackColor = True
        '
        'inAcceHabi
        '
        Me.inAcceHabi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inAcceHabi.Location = New System.Drawing.Point(13, 24)
        Me.inAcceHabi.MaxLength = 15
        Me.inAcceHabi.Name = "inAcceHabi"
        Me.inAcceHabi.Size = New System.Drawing.Size(117, 22)
        Me.inAcceHabi.TabIndex = 84
        '
        'CBTarjeList
        '
        Me.CBTarjeList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBTarjeList.FormattingEnabled = True
        Me.CBTarjeList.Location = New System.Drawing.Point(15, 41)
        Me.CBTarjeList.Name = "CBTarjeList"
        Me.CBTarjeList.Size = New System.Drawing.Size(127, 21)
        Me.CBTarjeList.Sorted = True
        Me.CBTarjeList.TabIndex = 85
        '
        'LecList
        '
        Me.LecList.CheckOnClick = True
        Me.LecList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LecList.FormattingEnabled = True
        Me.LecList.Location = New System.Drawing.Point(460, 65)
        Me.LecList.Name = "LecList"
        Me.LecList.Size = New System.Drawing.Size(230, 361)
        Me.LecList.Sorted = True
        Me.LecList.TabIndex = 86
        '
        'chkTodos
        '
        Me.chkTodos.AutoSize = True
        Me.chkTodos.Location = New System.Drawing.Point(463, 45)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(216, 17)
        Me.chkTodos.TabIndex = 87
        Me.chkTodos.Text = "Seleccione lectores donde enviar la lista"
        Me.chkTodos.UseVisualStyleBackColor = True
        '
        'TimerSave
        '
        Me.TimerSave.Interval = 1000
        '
        'lbOcupado
        '
        Me.lbOcupado.BackColor = System.Drawing.Color.Lime
        Me.lbOcupado.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbOcupado.Location = New System.Drawing.Point(356, 462)
        Me.lbOcupado.Name = "lbOcupado"
        Me.lbOcupado.Size = New System.Drawing.Size(29, 23)
        Me.lbOcupado.TabIndex = 88
        Me.lbOcupado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbOcupado.Visible = False
        '
        'UpMenu
        '
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAgregar, Me.menuEliminar, Me.menuEditar, Me.menuCancelar, Me.menuRefrescar, Me.menuSalvar, Me.ToolStripSeparator1, Me.menuSalir})
        Me.UpMenu.Location = New System.Drawing.Point(0, 0)
        Me.UpMenu.Name = "UpMenu"
        Me.UpMenu.Size = New System.Drawing.Size(704, 31)
        Me.UpMenu.TabIndex = 89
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
        Me.menuCancelar.Image = CType(resources.GetObject("menuCancelar.Image"), System.Drawing.Image)
        Me.menuCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuCancelar.Name = "menuCancelar"
        Me.menuCancelar.Size = New System.Drawing.Size(28, 28)
        Me.menuCancelar.Text = "Cancelar"
        Me.menuCancelar.Visible = False
        '
        'menuRefrescar
        '
        Me.menuRefrescar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuRefrescar.Image = CType(resources.GetObject("menuRefrescar.Image"), System.Drawing.Image)
        Me.menuRefrescar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuRefrescar.Name = "menuRefrescar"
        Me.menuRefrescar.Size = New System.Drawing.Size(28, 28)
        Me.menuRefrescar.Text = "Refrescar"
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
        'chkAddTarjetas
        '
        Me.chkAddTarjetas.AutoSize = True
        Me.chkAddTarjetas.Location = New System.Drawing.Point(460, 437)
        Me.chkAddTarjetas.Name = "chkAddTarjetas"
        Me.chkAddTarjetas.Size = New System.Drawing.Size(175, 17)
        Me.chkAddTarjetas.TabIndex = 91
        Me.chkAddTarjetas.Text = "Agregar tarjetas a las existentes"
        Me.chkAddTarjetas.UseVisualStyleBackColor = True
        '
        'HabiXTarjeta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.chkAddTarjetas)
        Me.Controls.Add(Me.btParar)
        Me.Controls.Add(Me.UpMenu)
        Me.Controls.Add(Me.lbOcupado)
        Me.Controls.Add(Me.GBEditar)
        Me.Controls.Add(Me.LecList)
        Me.Controls.Add(Me.CBTarjeList)
        Me.Controls.Add(Me.Barra1)
        Me.Controls.Add(Me.Enviar)
        Me.Controls.Add(Me.btLipiarLista)
        Me.Controls.Add(Me.AgregarTarjetas)
        Me.Controls.Add(Me.TarList)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkTodos)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "HabiXTarjeta"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Habilitar tarjetas en accesos"
        Me.GBEditar.ResumeLayout(False)
        Me.GBEditar.PerformLayout()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TarList As System.Windows.Forms.ListBox
    Friend WithEvents AgregarTarjetas As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btLipiarLista As System.Windows.Forms.Button
    Friend WithEvents Enviar As System.Windows.Forms.Button
    Friend WithEvents Barra1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GBEditar As System.Windows.Forms.GroupBox
    Friend WithEvents Aceptar As System.Windows.Forms.Button
    Friend WithEvents Cancelar As System.Windows.Forms.Button
    Friend WithEvents inAcceHabi As System.Windows.Forms.TextBox
    Friend WithEvents CBTarjeList As System.Windows.Forms.ComboBox
    Friend WithEvents LecList As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox
    Friend WithEvents TimerSave As System.Windows.Forms.Timer
    Friend WithEvents lbOcupado As System.Windows.Forms.Label
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menuAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuRefrescar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btParar As System.Windows.Forms.Button
    Friend WithEvents chkAddTarjetas As System.Windows.Forms.CheckBox
End Class
