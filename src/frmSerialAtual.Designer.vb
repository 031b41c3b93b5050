Partial Class frmSerialAtual
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents lblInstalacao As System.Windows.Forms.Label
    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSerial = New System.Windows.Forms.Label
        Me.lblInstalacao = New System.Windows.Forms.Label
        Me.lblAviso = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSerial
        '
        Me.lblSerial.Location = New System.Drawing.Point(12, 12)
        Me.lblSerial.Size = New System.Drawing.Size(360, 20)
        '
        'lblInstalacao
        '
        Me.lblInstalacao.Location = New System.Drawing.Point(12, 36)
        Me.lblInstalacao.Size = New System.Drawing.Size(360, 20)
        '
        'lblAviso
        '
        Me.lblAviso.ForeColor = System.Drawing.Color.Red
        Me.lblAviso.Location = New System.Drawing.Point(12, 62)
        Me.lblAviso.Size = New System.Drawing.Size(360, 32)
        Me.lblAviso.Text = "Nenhum Serial válido foi inserido. Veja no menu Serial/Obter Serial como proceder."
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(276, 100)
        Me.btnOk.Size = New System.Drawing.Size(96, 26)
        Me.btnOk.Text = "&OK"
        '
        'frmSerialAtual
        '
        Me.AcceptButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(384, 138)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.lblInstalacao)
        Me.Controls.Add(Me.lblAviso)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSerialAtual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CifraGrafica  *  Serial Atual"
        Me.ResumeLayout(False)

    End Sub

End Class
