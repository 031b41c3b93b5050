Partial Public Class frmPesquisarA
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
    Friend WithEvents txtT As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPesquisarA))
        Me.picModelo = New System.Windows.Forms.PictureBox
        Me.txtT = New System.Windows.Forms.TextBox
        CType(Me.picModelo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picModelo
        '
        Me.picModelo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.picModelo.Image = CType(resources.GetObject("picModelo.Image"), System.Drawing.Image)
        Me.picModelo.Location = New System.Drawing.Point(192, 32)
        Me.picModelo.Name = "picModelo"
        Me.picModelo.Size = New System.Drawing.Size(48, 66)
        Me.picModelo.TabIndex = 6
        Me.picModelo.TabStop = False
        Me.picModelo.Visible = False
        '
        'txtT
        '
        Me.txtT.Location = New System.Drawing.Point(-184, 144)
        Me.txtT.Name = "txtT"
        Me.txtT.Size = New System.Drawing.Size(74, 20)
        Me.txtT.TabIndex = 7
        Me.txtT.Text = "TextBox1"
        '
        'frmPesquisarA
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(336, 229)
        Me.Controls.Add(Me.txtT)
        Me.Controls.Add(Me.picModelo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPesquisarA"
        Me.Text = "frmPesquisar"
        Me.TopMost = True
        CType(Me.picModelo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
