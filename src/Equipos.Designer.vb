<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Equipos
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Equipos))
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Serie = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descripción = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ubicación = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Tipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComuAuto = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IdEquipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btEnHora = New System.Windows.Forms.Button()
        Me.UpMenu = New System.Windows.Forms.ToolStrip()
        Me.menuAgregar = New System.Windows.Forms.ToolStripButton()
        Me.menuEliminar = New System.Windows.Forms.ToolStripButton()
        Me.menuEditar = New System.Windows.Forms.ToolStripButton()
        Me.menuCancelar = New System.Windows.Forms.ToolStripButton()
        Me.menuActualizar = New System.Windows.Forms.ToolStripButton()
        Me.HacerPING = New System.Windows.Forms.ToolStripButton()
        Me.menuDatosEqu = New System.Windows.Forms.ToolStripButton()
        Me.menuSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuSalir = New System.Windows.Forms.ToolStripButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CBtiposEqu = New System.Windows.Forms.ListBox()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToResizeRows = False
        Me.Grid1.BackgroundColor = System.Drawing.SystemColors.Control
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Serie, Me.Descripción, Me.Ubicación, Me.Tipo, Me.ComuAuto, Me.IdEquipo})
        Me.Grid1.Location = New System.Drawing.Point(12, 47)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Grid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid1.Size = New System.Drawing.Size(623, 422)
        Me.Grid1.TabIndex = 0
        '
        'Serie
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Serie.DefaultCellStyle = DataGridViewCellStyle4
        Me.Serie.HeaderText = "Serie"
        Me.Serie.MaxInputLength = 40
        Me.Serie.Name = "Serie"
        Me.Serie.ReadOnly = True
        Me.Serie.Width = 80
        '
        'Descripción
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Descripción.DefaultCellStyle = DataGridViewCellStyle5
        Me.Descripción.HeaderText = "Descripción"
        Me.Descripción.Name = "Descripción"
        Me.Descripción.ReadOnly = True
        Me.Descripción.Width = 205
        '
        'Ubicación
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Ubicación.DefaultCellStyle = DataGridViewCellStyle6
        Me.Ubicación.HeaderText = "Ubicación"
        Me.Ubicación.Name = "Ubicación"
        Me.Ubicación.ReadOnly = True
        Me.Ubicación.Width = 220
        '
        'Tipo
        '
        Me.Tipo.HeaderText = "Modelo"
        Me.Tipo.Name = "Tipo"
        Me.Tipo.Width = 55
        '
        'ComuAuto
        '
        Me.ComuAuto.HeaderText = "CAP"
        Me.ComuAuto.Name = "ComuAuto"
        Me.ComuAuto.Width = 40
        '
        'IdEquipo
        '
        Me.IdEquipo.HeaderText = ""
        Me.IdEquipo.Name = "IdEquipo"
        Me.IdEquipo.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(643, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 29)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Poner en hora"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btEnHora
        '
        Me.btEnHora.Location = New System.Drawing.Point(638, 69)
        Me.btEnHora.Name = "btEnHora"
        Me.btEnHora.Size = New System.Drawing.Size(57, 22)
        Me.btEnHora.TabIndex = 47
        Me.btEnHora.Text = "09:34:00"
        Me.btEnHora.UseVisualStyleBackColor = True
        '
        'UpMenu
        '
        Me.UpMenu.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.UpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuAgregar, Me.menuEliminar, Me.menuEditar, Me.menuCancelar, Me.menuActualizar, Me.HacerPING, Me.menuDatosEqu, Me.menuSalvar, Me.ToolStripSeparator1, Me.menuSalir})
        Me.UpMenu.Location = New System.Drawing.Point(0, 0)
        Me.UpMenu.Name = "UpMenu"
        Me.UpMenu.Size = New System.Drawing.Size(704, 31)
        Me.UpMenu.TabIndex = 86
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
        'menuActualizar
        '
        Me.menuActualizar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuActualizar.Image = CType(resources.GetObject("menuActualizar.Image"), System.Drawing.Image)
        Me.menuActualizar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuActualizar.Name = "menuActualizar"
        Me.menuActualizar.Size = New System.Drawing.Size(28, 28)
        Me.menuActualizar.Text = "Refrescar"
        '
        'HacerPING
        '
        Me.HacerPING.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.HacerPING.Image = CType(resources.GetObject("HacerPING.Image"), System.Drawing.Image)
        Me.HacerPING.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HacerPING.Name = "HacerPING"
        Me.HacerPING.Size = New System.Drawing.Size(28, 28)
        Me.HacerPING.Text = "Hacer PING"
        '
        'menuDatosEqu
        '
        Me.menuDatosEqu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.ImageAndText
        Me.menuDatosEqu.Image = CType(resources.GetObject("menuDatosEqu.Image"), System.Drawing.Image)
        Me.menuDatosEqu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.menuDatosEqu.Name = "menuDatosEqu"
        Me.menuDatosEqu.Size = New System.Drawing.Size(28, 28)
        Me.menuDatosEqu.Text = "Datos principales"
        Me.menuDatosEqu.ToolTipText = "Datos principales"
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
        Me.menuSalvar.Visible = False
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
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 479)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(343, 13)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "CAP: Equipo incluido en las comunicaciones automáticas programables"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Location = New System.Drawing.Point(458, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 13)
        Me.Label4.TabIndex = 88
        Me.Label4.Text = "Seleccione tipo de equipo"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Crimson
        Me.Label3.Location = New System.Drawing.Point(476, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 71)
        Me.Label3.TabIndex = 89
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.Visible = False
        '
        'CBtiposEqu
        '
        Me.CBtiposEqu.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CBtiposEqu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CBtiposEqu.FormattingEnabled = True
        Me.CBtiposEqu.ItemHeight = 16
        Me.CBtiposEqu.Location = New System.Drawing.Point(477, 32)
        Me.CBtiposEqu.Name = "CBtiposEqu"
        Me.CBtiposEqu.Size = New System.Drawing.Size(93, 68)
        Me.CBtiposEqu.TabIndex = 90
        Me.CBtiposEqu.Visible = False
        '
        'Equipos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.CBtiposEqu)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UpMenu)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.btEnHora)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "Equipos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lista de equipos"
        Me.TransparencyKey = System.Drawing.SystemColors.Control
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UpMenu.ResumeLayout(False)
        Me.UpMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btEnHora As System.Windows.Forms.Button
    Friend WithEvents UpMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents menuAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuSalir As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Serie As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descripción As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ubicación As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ComuAuto As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IdEquipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HacerPING As System.Windows.Forms.ToolStripButton
    Friend WithEvents menuDatosEqu As ToolStripButton
    Friend WithEvents CBtiposEqu As ListBox
End Class
