Partial Class frmObterSerial
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblComo As System.Windows.Forms.Label
    Friend WithEvents txtInstalacao As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblComo = New System.Windows.Forms.Label
        Me.txtInstalacao = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblComo
        '
        Me.lblComo.Location = New System.Drawing.Point(12, 12)
        Me.lblComo.Size = New System.Drawing.Size(400, 80)
        Me.lblComo.Text = "Para obter o Serial de ativação, envie ao autor do programa o número de instalação abaixo " & _
            "(veja Ajuda/Contato). O Serial recebido vale somente para esta instalação e é digitado em Serial/Entrada do Serial."
        '
        'txtInstalacao
        '
        Me.txtInstalacao.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtInstalacao.Location = New System.Drawing.Point(12, 96)
        Me.txtInstalacao.ReadOnly = True
        Me.txtInstalacao.Size = New System.Drawing.Size(160, 26)
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(316, 130)
        Me.btnOk.Size = New System.Drawing.Size(96, 26)
        Me.btnOk.Text = "&OK"
        '
        'frmObterSerial
        '
        Me.AcceptButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(424, 168)
        Me.Controls.Add(Me.lblComo)
        Me.Controls.Add(Me.txtInstalacao)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmObterSerial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CifraGrafica  *  Obter Serial"
        Me.ResumeLayout(False)

    End Sub

End Class
