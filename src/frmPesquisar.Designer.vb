Partial Public Class frmPesquisar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picModelo As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPesquisar))
        Me.picModelo = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'picModelo
        '
        Me.picModelo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.picModelo.Image = CType(resources.GetObject("picModelo.Image"), System.Drawing.Image)
        Me.picModelo.Location = New System.Drawing.Point(192, 32)
        Me.picModelo.Name = "picModelo"
        Me.picModelo.Size = New System.Drawing.Size(45, 66)
        Me.picModelo.TabIndex = 6
        Me.picModelo.TabStop = False
        Me.picModelo.Visible = False
        '
        'frmPesquisar
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 229)
        Me.Controls.Add(Me.picModelo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPesquisar"
        Me.Text = "frmPesquisar"
        Me.ResumeLayout(False)

    End Sub

End Class
