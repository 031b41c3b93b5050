Partial Class frmEntrarSerial
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblSerial = New System.Windows.Forms.Label
        Me.txtSerial = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSerial
        '
        Me.lblSerial.Location = New System.Drawing.Point(12, 12)
        Me.lblSerial.Size = New System.Drawing.Size(320, 20)
        Me.lblSerial.Text = "Digite o Serial de ativação recebido:"
        '
        'txtSerial
        '
        Me.txtSerial.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.txtSerial.Location = New System.Drawing.Point(12, 36)
        Me.txtSerial.Size = New System.Drawing.Size(320, 22)
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(132, 70)
        Me.btnOk.Size = New System.Drawing.Size(96, 26)
        Me.btnOk.Text = "&OK"
        '
        'btnCancelar
        '
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(236, 70)
        Me.btnCancelar.Size = New System.Drawing.Size(96, 26)
        Me.btnCancelar.Text = "&Cancelar"
        '
        'frmEntrarSerial
        '
        Me.AcceptButton = Me.btnOk
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(344, 108)
        Me.Controls.Add(Me.lblSerial)
        Me.Controls.Add(Me.txtSerial)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEntrarSerial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CifraGrafica  *  Entrada do Serial"
        Me.ResumeLayout(False)

    End Sub

End Class
