Partial Class frmMsgErro
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents chkNoMore As System.Windows.Forms.CheckBox
    Friend WithEvents btnContinuar As System.Windows.Forms.Button
    Friend WithEvents btnParar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMensagem = New System.Windows.Forms.Label
        Me.lblCodigo = New System.Windows.Forms.Label
        Me.chkNoMore = New System.Windows.Forms.CheckBox
        Me.btnContinuar = New System.Windows.Forms.Button
        Me.btnParar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblMensagem
        '
        Me.lblMensagem.Location = New System.Drawing.Point(12, 12)
        Me.lblMensagem.Size = New System.Drawing.Size(360, 32)
        Me.lblMensagem.Text = "O código desta cifra, no arquivo CGChords.txt, contém valores inválidos e será mostrado como cifra inexistente:"
        '
        'lblCodigo
        '
        Me.lblCodigo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCodigo.ForeColor = System.Drawing.Color.Maroon
        Me.lblCodigo.Location = New System.Drawing.Point(12, 48)
        Me.lblCodigo.Size = New System.Drawing.Size(360, 20)
        '
        'chkNoMore
        '
        Me.chkNoMore.Location = New System.Drawing.Point(12, 76)
        Me.chkNoMore.Size = New System.Drawing.Size(360, 20)
        Me.chkNoMore.Text = "Não mostrar mais esta mensagem nesta conversão"
        '
        'btnContinuar
        '
        Me.btnContinuar.Location = New System.Drawing.Point(172, 106)
        Me.btnContinuar.Size = New System.Drawing.Size(96, 26)
        Me.btnContinuar.Text = "&Continuar"
        '
        'btnParar
        '
        Me.btnParar.Location = New System.Drawing.Point(276, 106)
        Me.btnParar.Size = New System.Drawing.Size(96, 26)
        Me.btnParar.Text = "&Parar"
        '
        'frmMsgErro
        '
        Me.AcceptButton = Me.btnContinuar
        Me.ClientSize = New System.Drawing.Size(384, 142)
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.lblCodigo)
        Me.Controls.Add(Me.chkNoMore)
        Me.Controls.Add(Me.btnContinuar)
        Me.Controls.Add(Me.btnParar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsgErro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Código de cifra inválido..."
        Me.ResumeLayout(False)

    End Sub

End Class
