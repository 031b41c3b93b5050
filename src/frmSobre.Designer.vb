Partial Class frmSobre
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblNome As System.Windows.Forms.Label
    Friend WithEvents lblVersao As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblNome = New System.Windows.Forms.Label
        Me.lblVersao = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblNome
        '
        Me.lblNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblNome.ForeColor = System.Drawing.Color.Maroon
        Me.lblNome.Location = New System.Drawing.Point(12, 12)
        Me.lblNome.Size = New System.Drawing.Size(360, 30)
        Me.lblNome.Text = "CifraGrafica"
        '
        'lblVersao
        '
        Me.lblVersao.Location = New System.Drawing.Point(12, 48)
        Me.lblVersao.Size = New System.Drawing.Size(360, 40)
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(276, 96)
        Me.btnOk.Size = New System.Drawing.Size(96, 26)
        Me.btnOk.Text = "&OK"
        '
        'frmSobre
        '
        Me.AcceptButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(384, 134)
        Me.Controls.Add(Me.lblNome)
        Me.Controls.Add(Me.lblVersao)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSobre"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CifraGrafica  *  Sobre"
        Me.ResumeLayout(False)

    End Sub

End Class
