Partial Class frmSplash
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents lblAviso As System.Windows.Forms.Label
    Friend WithEvents lblCliques As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAviso = New System.Windows.Forms.Label
        Me.lblCliques = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAviso
        '
        Me.lblAviso.Location = New System.Drawing.Point(12, 12)
        Me.lblAviso.Size = New System.Drawing.Size(400, 110)
        '
        'lblCliques
        '
        Me.lblCliques.ForeColor = System.Drawing.Color.Maroon
        Me.lblCliques.Location = New System.Drawing.Point(12, 126)
        Me.lblCliques.Size = New System.Drawing.Size(400, 20)
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(316, 152)
        Me.btnOk.Size = New System.Drawing.Size(96, 26)
        Me.btnOk.Text = "&OK"
        '
        'frmSplash
        '
        Me.AcceptButton = Me.btnOk
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(424, 190)
        Me.Controls.Add(Me.lblAviso)
        Me.Controls.Add(Me.lblCliques)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CifraGrafica  *  Serial de ativação"
        Me.ResumeLayout(False)

    End Sub

End Class
