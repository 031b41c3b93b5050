Partial Class frmLinhas
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblLinhas As System.Windows.Forms.Label
    Friend WithEvents nudLinhas As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblLinhas = New System.Windows.Forms.Label
        Me.nudLinhas = New System.Windows.Forms.NumericUpDown
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblLinhas
        '
        Me.lblLinhas.Location = New System.Drawing.Point(12, 12)
        Me.lblLinhas.Size = New System.Drawing.Size(320, 48)
        Me.lblLinhas.Text = "Linhas impressas com as figuras completas das cifras. As demais levam só o nome da cifra." & _
            " (0 = todas as linhas com figuras)"
        '
        'nudLinhas
        '
        Me.nudLinhas.Location = New System.Drawing.Point(12, 64)
        Me.nudLinhas.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.nudLinhas.Size = New System.Drawing.Size(60, 22)
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(132, 96)
        Me.btnOk.Size = New System.Drawing.Size(96, 26)
        Me.btnOk.Text = "&OK"
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(236, 96)
        Me.btnCancelar.Size = New System.Drawing.Size(96, 26)
        Me.btnCancelar.Text = "&Cancelar"
        '
        'frmLinhas
        '
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(344, 134)
        Me.Controls.Add(Me.lblLinhas)
        Me.Controls.Add(Me.nudLinhas)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLinhas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurar  *  Linhas com figuras"
        Me.ResumeLayout(False)

    End Sub

End Class
