<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocalizar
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDiferente As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsolada As System.Windows.Forms.CheckBox
    Friend WithEvents picLocalizar As System.Windows.Forms.PictureBox
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents btnSubstituirTodas As System.Windows.Forms.Button
    Friend WithEvents btnLocalizarProxima As System.Windows.Forms.Button
    Friend WithEvents btnSubstituir As System.Windows.Forms.Button
    Friend WithEvents btnLocalizar As System.Windows.Forms.Button
    Friend WithEvents txtSubstituir As System.Windows.Forms.TextBox
    Friend WithEvents txtLocalizar As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblLocal As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLocalizar))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkDiferente = New System.Windows.Forms.CheckBox
        Me.chkIsolada = New System.Windows.Forms.CheckBox
        Me.picLocalizar = New System.Windows.Forms.PictureBox
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnSubstituirTodas = New System.Windows.Forms.Button
        Me.btnLocalizarProxima = New System.Windows.Forms.Button
        Me.btnSubstituir = New System.Windows.Forms.Button
        Me.btnLocalizar = New System.Windows.Forms.Button
        Me.txtSubstituir = New System.Windows.Forms.TextBox
        Me.txtLocalizar = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblLocal = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDiferente)
        Me.GroupBox1.Controls.Add(Me.chkIsolada)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 56)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Critérios"
        '
        'chkDiferente
        '
        Me.chkDiferente.Location = New System.Drawing.Point(8, 16)
        Me.chkDiferente.Name = "chkDiferente"
        Me.chkDiferente.Size = New System.Drawing.Size(200, 16)
        Me.chkDiferente.TabIndex = 5
        Me.chkDiferente.Text = "Maiúscula diferente de Minúscula"
        '
        'chkIsolada
        '
        Me.chkIsolada.Location = New System.Drawing.Point(8, 32)
        Me.chkIsolada.Name = "chkIsolada"
        Me.chkIsolada.Size = New System.Drawing.Size(112, 16)
        Me.chkIsolada.TabIndex = 4
        Me.chkIsolada.Text = "Texto isolado"
        '
        'picLocalizar
        '
        Me.picLocalizar.BackColor = System.Drawing.Color.Black
        Me.picLocalizar.Location = New System.Drawing.Point(304, 80)
        Me.picLocalizar.Name = "picLocalizar"
        Me.picLocalizar.Size = New System.Drawing.Size(88, 40)
        Me.picLocalizar.TabIndex = 22
        Me.picLocalizar.TabStop = False
        '
        'btnSair
        '
        Me.btnSair.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.Location = New System.Drawing.Point(288, 200)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(112, 24)
        Me.btnSair.TabIndex = 21
        Me.btnSair.Text = "&Sair"
        '
        'btnSubstituirTodas
        '
        Me.btnSubstituirTodas.Enabled = False
        Me.btnSubstituirTodas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubstituirTodas.Location = New System.Drawing.Point(288, 160)
        Me.btnSubstituirTodas.Name = "btnSubstituirTodas"
        Me.btnSubstituirTodas.Size = New System.Drawing.Size(112, 24)
        Me.btnSubstituirTodas.TabIndex = 20
        Me.btnSubstituirTodas.Text = "SubstituirTodos"
        '
        'btnLocalizarProxima
        '
        Me.btnLocalizarProxima.Enabled = False
        Me.btnLocalizarProxima.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLocalizarProxima.Location = New System.Drawing.Point(288, 48)
        Me.btnLocalizarProxima.Name = "btnLocalizarProxima"
        Me.btnLocalizarProxima.Size = New System.Drawing.Size(112, 24)
        Me.btnLocalizarProxima.TabIndex = 19
        Me.btnLocalizarProxima.Text = "Localizar Próximo"
        '
        'btnSubstituir
        '
        Me.btnSubstituir.Enabled = False
        Me.btnSubstituir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubstituir.Location = New System.Drawing.Point(288, 128)
        Me.btnSubstituir.Name = "btnSubstituir"
        Me.btnSubstituir.Size = New System.Drawing.Size(112, 24)
        Me.btnSubstituir.TabIndex = 18
        Me.btnSubstituir.Text = "Substituir"
        '
        'btnLocalizar
        '
        Me.btnLocalizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLocalizar.Location = New System.Drawing.Point(288, 16)
        Me.btnLocalizar.Name = "btnLocalizar"
        Me.btnLocalizar.Size = New System.Drawing.Size(112, 24)
        Me.btnLocalizar.TabIndex = 17
        Me.btnLocalizar.Text = "Localizar"
        '
        'txtSubstituir
        '
        Me.txtSubstituir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubstituir.Location = New System.Drawing.Point(16, 112)
        Me.txtSubstituir.Name = "txtSubstituir"
        Me.txtSubstituir.Size = New System.Drawing.Size(248, 22)
        Me.txtSubstituir.TabIndex = 16
        Me.txtSubstituir.Text = "txtSubstituir"
        '
        'txtLocalizar
        '
        Me.txtLocalizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocalizar.Location = New System.Drawing.Point(16, 48)
        Me.txtLocalizar.Name = "txtLocalizar"
        Me.txtLocalizar.Size = New System.Drawing.Size(248, 22)
        Me.txtLocalizar.TabIndex = 15
        Me.txtLocalizar.Text = "txtLocalizar"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Substituir por:"
        '
        'lblLocal
        '
        Me.lblLocal.Location = New System.Drawing.Point(32, 32)
        Me.lblLocal.Name = "lblLocal"
        Me.lblLocal.Size = New System.Drawing.Size(120, 16)
        Me.lblLocal.TabIndex = 13
        Me.lblLocal.Text = "Localizar o texto :"
        '
        'frmLocalizar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 237)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.picLocalizar)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnSubstituirTodas)
        Me.Controls.Add(Me.btnLocalizarProxima)
        Me.Controls.Add(Me.btnSubstituir)
        Me.Controls.Add(Me.btnLocalizar)
        Me.Controls.Add(Me.txtSubstituir)
        Me.Controls.Add(Me.txtLocalizar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblLocal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLocalizar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Localizar texto..."
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
