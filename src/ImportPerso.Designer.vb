<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportPerso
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportPerso))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImpExpFile = New System.Windows.Forms.TextBox()
        Me.btBuscarFile = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CampoList = New System.Windows.Forms.ListBox()
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Campo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Posicion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Largo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btImportar = New System.Windows.Forms.Button()
        Me.Cerrar = New System.Windows.Forms.Button()
        Me.lbExplain = New System.Windows.Forms.Label()
        Me.OFDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btExportar = New System.Windows.Forms.Button()
        Me.SFDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.RBFileCSV = New System.Windows.Forms.RadioButton()
        Me.RBFileTXT = New System.Windows.Forms.RadioButton()
        Me.GridD = New System.Windows.Forms.DataGridView()
        Me.DatoP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LarD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btBajaDato = New System.Windows.Forms.Button()
        Me.btSubeDato = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImpExpFile
        '
        Me.ImpExpFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImpExpFile.Location = New System.Drawing.Point(17, 25)
        Me.ImpExpFile.Name = "ImpExpFile"
        Me.ImpExpFile.Size = New System.Drawing.Size(614, 22)
        Me.ImpExpFile.TabIndex = 0
        '
        'btBuscarFile
        '
        Me.btBuscarFile.FlatAppearance.BorderSize = 3
        Me.btBuscarFile.ForeColor = System.Drawing.Color.Black
        Me.btBuscarFile.Image = CType(resources.GetObject("btBuscarFile.Image"), System.Drawing.Image)
        Me.btBuscarFile.Location = New System.Drawing.Point(634, 16)
        Me.btBuscarFile.Name = "btBuscarFile"
        Me.btBuscarFile.Size = New System.Drawing.Size(50, 40)
        Me.btBuscarFile.TabIndex = 53
        Me.btBuscarFile.Text = "Buscar"
        Me.ToolTip1.SetToolTip(Me.btBuscarFile, "Buscar archivo")
        Me.btBuscarFile.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Archivo de entrada de personas"
        '
        'CampoList
        '
        Me.CampoList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CampoList.FormattingEnabled = True
        Me.CampoList.ItemHeight = 16
        Me.CampoList.Location = New System.Drawing.Point(17, 67)
        Me.CampoList.Name = "CampoList"
        Me.CampoList.Size = New System.Drawing.Size(170, 260)
        Me.CampoList.TabIndex = 58
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeColumns = False
        Me.Grid1.AllowUserToResizeRows = False
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Campo, Me.Posicion, Me.Largo})
        Me.Grid1.Location = New System.Drawing.Point(738, 60)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.RowHeadersVisible = False
        Me.Grid1.Size = New System.Drawing.Size(320, 420)
        Me.Grid1.TabIndex = 59
        Me.Grid1.Visible = False
        '
        'Campo
        '
        Me.Campo.HeaderText = "Campo"
        Me.Campo.Name = "Campo"
        Me.Campo.ReadOnly = True
        Me.Campo.Width = 150
        '
        'Posicion
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Posicion.DefaultCellStyle = DataGridViewCellStyle1
        Me.Posicion.HeaderText = "Posición"
        Me.Posicion.Name = "Posicion"
        Me.Posicion.Width = 55
        '
        'Largo
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Largo.DefaultCellStyle = DataGridViewCellStyle2
        Me.Largo.HeaderText = "Largo"
        Me.Largo.Name = "Largo"
        Me.Largo.Width = 55
        '
        'btImportar
        '
        Me.btImportar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btImportar.Location = New System.Drawing.Point(17, 449)
        Me.btImportar.Name = "btImportar"
        Me.btImportar.Size = New System.Drawing.Size(170, 40)
        Me.btImportar.TabIndex = 60
        Me.btImportar.Text = "Importar personas"
        Me.ToolTip1.SetToolTip(Me.btImportar, "Importar")
        Me.btImportar.UseVisualStyleBackColor = True
        '
        'Cerrar
        '
        Me.Cerrar.AccessibleDescription = "Cerrar"
        Me.Cerrar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cerrar.Image = CType(resources.GetObject("Cerrar.Image"), System.Drawing.Image)
        Me.Cerrar.Location = New System.Drawing.Point(634, 450)
        Me.Cerrar.Name = "Cerrar"
        Me.Cerrar.Size = New System.Drawing.Size(50, 40)
        Me.Cerrar.TabIndex = 97
        Me.Cerrar.Text = "Cerrar"
        Me.ToolTip1.SetToolTip(Me.Cerrar, "Salir")
        Me.Cerrar.UseVisualStyleBackColor = False
        '
        'lbExplain
        '
        Me.lbExplain.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbExplain.Location = New System.Drawing.Point(207, 67)
        Me.lbExplain.Name = "lbExplain"
        Me.lbExplain.Size = New System.Drawing.Size(477, 376)
        Me.lbExplain.TabIndex = 98
        Me.lbExplain.Text = "Explicación"
        '
        'OFDialog1
        '
        Me.OFDialog1.FileName = "OpenFileDialog1"
        '
        'btExportar
        '
        Me.btExportar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExportar.Location = New System.Drawing.Point(17, 450)
        Me.btExportar.Name = "btExportar"
        Me.btExportar.Size = New System.Drawing.Size(170, 40)
        Me.btExportar.TabIndex = 99
        Me.btExportar.Text = "Exportar personas"
        Me.ToolTip1.SetToolTip(Me.btExportar, "Exportar")
        Me.btExportar.UseVisualStyleBackColor = True
        '
        'RBFileCSV
        '
        Me.RBFileCSV.AutoSize = True
        Me.RBFileCSV.Checked = True
        Me.RBFileCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBFileCSV.Location = New System.Drawing.Point(301, 460)
        Me.RBFileCSV.Name = "RBFileCSV"
        Me.RBFileCSV.Size = New System.Drawing.Size(101, 20)
        Me.RBFileCSV.TabIndex = 102
        Me.RBFileCSV.TabStop = True
        Me.RBFileCSV.Text = "Archivo CSV"
        Me.RBFileCSV.UseVisualStyleBackColor = True
        '
        'RBFileTXT
        '
        Me.RBFileTXT.AutoSize = True
        Me.RBFileTXT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RBFileTXT.Location = New System.Drawing.Point(412, 460)
        Me.RBFileTXT.Name = "RBFileTXT"
        Me.RBFileTXT.Size = New System.Drawing.Size(100, 20)
        Me.RBFileTXT.TabIndex = 103
        Me.RBFileTXT.Text = "Archivo TXT"
        Me.RBFileTXT.UseVisualStyleBackColor = True
        '
        'GridD
        '
        Me.GridD.AllowUserToAddRows = False
        Me.GridD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GridD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DatoP, Me.LarD})
        Me.GridD.Location = New System.Drawing.Point(17, 67)
        Me.GridD.Name = "GridD"
        Me.GridD.RowHeadersVisible = False
        Me.GridD.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridD.Size = New System.Drawing.Size(170, 372)
        Me.GridD.TabIndex = 104
        '
        'DatoP
        '
        Me.DatoP.HeaderText = "Dato"
        Me.DatoP.Name = "DatoP"
        Me.DatoP.ReadOnly = True
        Me.DatoP.Width = 120
        '
        'LarD
        '
        Me.LarD.HeaderText = "Largo"
        Me.LarD.Name = "LarD"
        Me.LarD.Width = 48
        '
        'btBajaDato
        '
        Me.btBajaDato.AccessibleDescription = "Cerrar"
        Me.btBajaDato.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btBajaDato.Image = CType(resources.GetObject("btBajaDato.Image"), System.Drawing.Image)
        Me.btBajaDato.Location = New System.Drawing.Point(105, 449)
        Me.btBajaDato.Name = "btBajaDato"
        Me.btBajaDato.Size = New System.Drawing.Size(50, 40)
        Me.btBajaDato.TabIndex = 106
        Me.btBajaDato.Text = "Bajar"
        Me.btBajaDato.UseVisualStyleBackColor = False
        Me.btBajaDato.Visible = False
        '
        'btSubeDato
        '
        Me.btSubeDato.AccessibleDescription = "Cerrar"
        Me.btSubeDato.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btSubeDato.Image = CType(resources.GetObject("btSubeDato.Image"), System.Drawing.Image)
        Me.btSubeDato.Location = New System.Drawing.Point(40, 449)
        Me.btSubeDato.Name = "btSubeDato"
        Me.btSubeDato.Size = New System.Drawing.Size(50, 40)
        Me.btSubeDato.TabIndex = 105
        Me.btSubeDato.Text = "Subir"
        Me.btSubeDato.UseVisualStyleBackColor = False
        Me.btSubeDato.Visible = False
        '
        'ImportPerso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 501)
        Me.Controls.Add(Me.RBFileTXT)
        Me.Controls.Add(Me.RBFileCSV)
        Me.Controls.Add(Me.Cerrar)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.CampoList)
        Me.Controls.Add(Me.btBuscarFile)
        Me.Controls.Add(Me.lbExplain)
        Me.Controls.Add(Me.btExportar)
        Me.Controls.Add(Me.ImpExpFile)
        Me.Controls.Add(Me.GridD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btBajaDato)
        Me.Controls.Add(Me.btSubeDato)
        Me.Controls.Add(Me.btImportar)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(720, 540)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 540)
        Me.Name = "ImportPerso"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importar o exportar personas desde archivo"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImpExpFile As System.Windows.Forms.TextBox
    Friend WithEvents btBuscarFile As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CampoList As System.Windows.Forms.ListBox
    Friend WithEvents Grid1 As System.Windows.Forms.DataGridView
    Friend WithEvents btImportar As System.Windows.Forms.Button
    Friend WithEvents Campo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Posicion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Largo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cerrar As System.Windows.Forms.Button
    Friend WithEvents lbExplain As System.Windows.Forms.Label
    Friend WithEvents OFDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btExportar As System.Windows.Forms.Button
    Friend WithEvents SFDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents RBFileCSV As System.Windows.Forms.RadioButton
    Friend WithEvents RBFileTXT As System.Windows.Forms.RadioButton
    Friend WithEvents GridD As System.Windows.Forms.DataGridView
    Friend WithEvents btBajaDato As System.Windows.Forms.Button
    Friend WithEvents btSubeDato As System.Windows.Forms.Button
    Friend WithEvents DatoP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LarD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
