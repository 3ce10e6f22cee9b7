<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Aguarde
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Aguarde))
        Me.lbAguarde = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbAguarde
        '
        Me.lbAguarde.BackColor = System.Drawing.Color.Orange
        Me.lbAguarde.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAguarde.Image = CType(resources.GetObject("lbAguarde.Image"), System.Drawing.Image)
        Me.lbAguarde.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbAguarde.Location = New System.Drawing.Point(0, -3)
        Me.lbAguarde.Name = "lbAguarde"
        Me.lbAguarde.Size = New System.Drawing.Size(245, 44)
        Me.lbAguarde.TabIndex = 45
        Me.lbAguarde.Text = "Aguarde un momento..."
        Me.lbAguarde.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Aguarde
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gold
        Me.ClientSize = New System.Drawing.Size(245, 38)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbAguarde)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "Aguarde"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbAguarde As System.Windows.Forms.Label
End Class
