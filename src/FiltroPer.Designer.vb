<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltroPer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FiltroPer))
        Me.CBFiltros = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CBSexo = New System.Windows.Forms.ComboBox()
        Me.btDivi7 = New System.Windows.Forms.Button()
        Me.btDivi6 = New System.Windows.Forms.Button()
        Me.btDivi5 = New System.Windows.Forms.Button()
        Me.btDivi4 = New System.Windows.Forms.Button()
        Me.btDivi3 = New System.Windows.Forms.Button()
        Me.btDivi2 = New System.Windows.Forms.Button()
        Me.btDivi1 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DiviList = New System.Windows.Forms.CheckedListBox()
        Me.chkDivision = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.menuAgregar = New System.Windows.Forms.ToolStripButton()
        Me.menuEliminar = New System.Windows.Forms.ToolStripButton()
        Me.BorrarFiltro = New System.Windows.Forms.ToolStripButton()
        Me.menuEditar = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.UpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'CBFiltros
        '
        Me.CBFiltros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBFiltros.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBFiltros.FormattingEnabled = True
        Me.CBFiltros.Location = New System.Drawing.Point(412, 4)
        Me.CBFiltros.Name = "CBFiltros"
        Me.CBFiltros.Size = New System.Drawing.Size(274, 24)
        Me.CBFiltros.Sorted = True
        Me.CBFiltros.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.CBSexo)
        Me.GroupBox1.Controls.Add(Me.btDivi7)
        Me.GroupBox1.Controls.Add(Me.btDivi6)
        Me.GroupBox1.Controls.Add(Me.btDivi5)
        Me.GroupBox1.Controls.Add(Me.btDivi4)
        Me.GroupBox1.Controls.Add(Me.btDivi3)
        Me.GroupBox1.Controls.Add(Me.btDivi2)
        Me.GroupBox1.Controls.Add(Me.btDivi1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(299, 443)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Divisiones"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(202, 250)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "            "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(202, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "            "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(202, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "            "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(202, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "            "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(202, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "            "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(202, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "            "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(202, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "            "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 284)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Sexo"
        '
        'CBSexo
        '
        Me.CBSexo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBSexo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBSexo.FormattingEnabled = True
        Me.CBSexo.Location = New System.Drawing.Point(49, 279)
        Me.CBSexo.Name = "CBSexo"
        Me.CBSexo.Size = New System.Drawing.Size(138, 24)
        Me.CBSexo.TabIndex = 14
        '
        'btDivi7
        '
        Me.btDivi7.Location = New System.Drawing.Point(15, 243)
        Me.btDivi7.Name = "btDivi7"
        Me.btDivi7.Size = New System.Drawing.Size(172, 26)
        Me.btDivi7.TabIndex = 6
        Me.btDivi7.Text = "Empresa"
        Me.btDivi7.UseVisualStyleBackColor = True
        '
        'btDivi6
        '
        Me.btDivi6.Location = New System.Drawing.Point(15, 208)
        Me.btDivi6.Name = "btDivi6"
        Me.btDivi6.Size = New System.Drawing.Size(172, 26)
        Me.btDivi6.TabIndex = 5
        Me.btDivi6.Text = "Sección"
        Me.btDivi6.UseVisualStyleBackColor = True
        '
        'btDivi5
        '
        Me.btDivi5.Location = New System.Drawing.Point(15, 173)
        Me.btDivi5.Name = "btDivi5"
        Me.btDivi5.Size = New System.Drawing.Size(172, 26)
        Me.btDivi5.TabIndex = 4
        Me.btDivi5.Text = "Sector"
        Me.btDivi5.UseVisualStyleBackColor = True
        '
        'btDivi4
        '
        Me.btDivi4.Location = New System.Drawing.Point(15, 138)
        Me.btDivi4.Name = "btDivi4"
        Me.btDivi4.Size = New System.Drawing.Size(172, 26)
        Me.btDivi4.TabIndex = 3
        Me.btDivi4.Text = "Planta"
        Me.btDivi4.UseVisualStyleBackColor = True
        '
        'btDivi3
        '
        Me.btDivi3.Location = New System.Drawing.Point(15, 103)
        Me.btDivi3.Name = "btDivi3"
        Me.btDivi3.Size = New System.Drawing.Size(172, 26)
        Me.btDivi3.TabIndex = 2
        Me.btDivi3.Text = "Centro de costo"
        Me.btDivi3.UseVisualStyleBackColor = True
        '
        'btDivi2
        '
        Me.btDivi2.Location = New System.Drawing.Point(15, 68)
        Me.btDivi2.Name = "btDivi2"
        Me.btDivi2.Size = New System.Drawing.Size(172, 26)
        Me.btDivi2.TabIndex = 1
        Me.btDivi2.Text = "Cargo"
        Me.btDivi2.UseVisualStyleBackColor = True
        '
        'btDivi1
        '
        Me.btDivi1.Location = New System.Drawing.Point(15, 33)
        Me.btDivi1.Name = "btDivi1"
        Me.btDivi1.Size = New System.Drawing.Size(172, 26)
        Me.btDivi1.TabIndex = 0
        Me.btDivi1.Text = "Categoría"
        Me.btDivi1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DiviList)
        Me.GroupBox3.Controls.Add(Me.chkDivision)
        Me.GroupBox3.Location = New System.Drawing.Point(326, 44)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 443)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        '
        'DiviList
        '
        Me.DiviList.CheckOnClick = True
        Me.DiviList.Enabled = False
        Me.DiviList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiviList.FormattingEnabled = True
        Me.DiviList.Location = New System.Drawing.Point(15, 35)
        Me.DiviList.Name = "DiviList"
        Me.DiviList.Size = New System.Drawing.Size(329, 395)
        Me.DiviList.Sorted = True
        Me.DiviList.TabIndex = 1
        '
        'chkDivision
        '
        Me.chkDivision.AutoSize = True
        Me.chkDivision.Enabled = False
        Me.chkDivision.Location = New System.Drawing.Point(17, 17)
        Me.chkDivision.Name = "chkDivision"
        Me.chkDivision.Size = New System.Drawing.Size(82, 17)
        Me.chkDivision.TabIndex = 13
        Me.chkDivision.Text = "Seleccionar"
        Me.chkDivision.UseVisualStyleBackColor = True
        '
        'UpMenu
        '
        Me.UpMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAgregar, Me.menuEliminar, Me.BorrarFiltro, Me.menuEditar, Me.menuSalvar, Me.ToolStripSeparator1, Me.menuSalir})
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
        Me.menuAgregar.ToolTipText = "Agregar filtro"
        '
        'menuEliminar
        '
        Me.menuEliminar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuEliminar.Image = CType(resources.GetObject("menuEliminar.Image"), System.Drawing.Image)
        Me.menuEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuEliminar.Name = "menuEliminar"
        Me.menuEliminar.Size = New System.Drawing.Size(28, 28)
        Me.menuEliminar.Text = "Eliminar filtro"
        Me.menuEliminar.ToolTipText = "Eliminar"
        '
        'BorrarFiltro
        '
        Me.BorrarFiltro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.BorrarFiltro.Image = CType(resources.GetObject("BorrarFiltro.Image"), System.Drawing.Image)
        Me.BorrarFiltro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarFiltro.Name = "BorrarFiltro"
        Me.BorrarFiltro.Size = New System.Drawing.Size(28, 28)
        Me.BorrarFiltro.Text = "Borrar filtro"
        Me.BorrarFiltro.ToolTipText = "Borrar filtro"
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
        'menuSalvar
        '
        Me.menuSalvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuSalvar.Image = CType(resources.GetObject("menuSalvar.Image"), System.Drawing.Image)
        Me.menuSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuSalvar.Name = "menuSalvar"
        Me.menuSalvar.Size = New System.Drawing.Size(28, 28)
        Me.menuSalvar.Text = "Salvar filtro"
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(323, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 91
        Me.Label8.Text = "Seleccione filtro"
        '
        'FiltroPer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CBFiltros)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.UpMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "FiltroPer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filtros de personas"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CBFiltros As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btDivi7 As System.Windows.Forms.Button
    Friend WithEvents btDivi6 As System.Windows.Forms.Button
    Friend WithEvents btDivi5 As System.Windows.Forms.Button
    Friend WithEvents btDivi4 As System.Windows.Forms.Button
    Friend WithEvents btDivi3 As System.Windows.Forms.Button
    Friend WithEvents btDivi2 As System.Windows.Forms.Button
    Friend WithEvents btDivi1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDivision As System.Windows.Forms.CheckBox
    Friend WithEvents DiviList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CBSexo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menuAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents BorrarFiltro As System.Windows.Forms.ToolStripButton
End Class
