<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Comunica2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Comunica2))
        Me.WSock = New AxMSWinsockLib.AxWinsock()
        Me.WRTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.WSock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WSock
        '
        Me.WSock.Enabled = True
        Me.WSock.Location = New System.Drawing.Point(12, 12)
        Me.WSock.Name = "WSock"
        Me.WSock.OcxState = CType(resources.GetObject("WSock.OcxState"), System.Windows.Forms.AxHost.State)
        Me.WSock.Size = New System.Drawing.Size(28, 28)
        Me.WSock.TabIndex = 78
        '
        'Comunica2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(213, 62)
        Me.Controls.Add(Me.WSock)
        Me.Name = "Comunica2"
        Me.ShowInTaskbar = False
        Me.Text = "Comunica2"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.WSock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WSock As AxMSWinsockLib.AxWinsock
    Friend WithEvents WRTimer As System.Windows.Forms.Timer
End Class
