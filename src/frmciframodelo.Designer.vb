Partial Class frmciframodelo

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents picBase As System.Windows.Forms.PictureBox
    Friend WithEvents HScrollC As System.Windows.Forms.HScrollBar
    Friend WithEvents VScrollC As System.Windows.Forms.VScrollBar
    Friend WithEvents picCifraModelo As System.Windows.Forms.PictureBox
    Friend WithEvents rchCifraModelo As System.Windows.Forms.RichTextBox
    Friend WithEvents lblC As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuArquivo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAjuda As System.Windows.Forms.MenuItem
    Friend WithEvents picT As System.Windows.Forms.PictureBox
    Friend WithEvents mnuSalvar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConfigurar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImprimir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSair As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrincipal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSobre As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPesquisarCifra As System.Windows.Forms.MenuItem
    Friend WithEvents mnuA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuB As System.Windows.Forms.MenuItem
    Friend WithEvents mnuC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuE As System.Windows.Forms.MenuItem
    Friend WithEvents mnuF As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDicionario As System.Windows.Forms.MenuItem
    Friend WithEvents mnuG As System.Windows.Forms.MenuItem
    Friend WithEvents picCifra As System.Windows.Forms.PictureBox
    Friend WithEvents lblN As System.Windows.Forms.Label
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents rchCifraCodificada As System.Windows.Forms.RichTextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmciframodelo))
        Me.picBase = New System.Windows.Forms.PictureBox()
        Me.picCifraModelo = New System.Windows.Forms.PictureBox()
        Me.HScrollC = New System.Windows.Forms.HScrollBar()
        Me.VScrollC = New System.Windows.Forms.VScrollBar()
        Me.rchCifraModelo = New System.Windows.Forms.RichTextBox()
        Me.lblC = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuArquivo = New System.Windows.Forms.MenuItem()
        Me.mnuSalvar = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuConfigurar = New System.Windows.Forms.MenuItem()
        Me.mnuImprimir = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuSair = New System.Windows.Forms.MenuItem()
        Me.mnuPesquisarCifra = New System.Windows.Forms.MenuItem()
        Me.mnuA = New System.Windows.Forms.MenuItem()
        Me.mnuB = New System.Windows.Forms.MenuItem()
        Me.mnuC = New System.Windows.Forms.MenuItem()
        Me.mnuD = New System.Windows.Forms.MenuItem()
        Me.mnuE = New System.Windows.Forms.MenuItem()
        Me.mnuF = New System.Windows.Forms.MenuItem()
        Me.mnuG = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuDicionario = New System.Windows.Forms.MenuItem()
        Me.mnuAjuda = New System.Windows.Forms.MenuItem()
        Me.mnuPrincipal = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuSobre = New System.Windows.Forms.MenuItem()
        Me.picT = New System.Windows.Forms.PictureBox()
        Me.picCifra = New System.Windows.Forms.PictureBox()
        Me.lblN = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.rchCifraCodificada = New System.Windows.Forms.RichTextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCifraModelo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCifra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picBase
        '
        Me.picBase.Location = New System.Drawing.Point(0, 0)
        Me.picBase.Name = "picBase"
        Me.picBase.Size = New System.Drawing.Size(104, 80)
        Me.picBase.TabIndex = 0
        Me.picBase.TabStop = False
        '
        'picCifraModelo
        '
        Me.picCifraModelo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.picCifraModelo.Image = CType(resources.GetObject("picCifraModelo.Image"), System.Drawing.Image)
        Me.picCifraModelo.Location = New System.Drawing.Point(208, 32)
        Me.picCifraModelo.Name = "picCifraModelo"
        Me.picCifraModelo.Size = New System.Drawing.Size(45, 66)
        Me.picCifraModelo.TabIndex = 5
        Me.picCifraModelo.TabStop = False
        Me.picCifraModelo.Tag = "picCifraModelo"
        Me.picCifraModelo.Visible = False
        '
        'HScrollC
        '
        Me.HScrollC.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HScrollC.Location = New System.Drawing.Point(0, 257)
        Me.HScrollC.Name = "HScrollC"
        Me.HScrollC.Size = New System.Drawing.Size(292, 16)
        Me.HScrollC.TabIndex = 6
        '
        'VScrollC
        '
        Me.VScrollC.Dock = System.Windows.Forms.DockStyle.Right
        Me.VScrollC.Location = New System.Drawing.Point(276, 0)
        Me.VScrollC.Name = "VScrollC"
        Me.VScrollC.Size = New System.Drawing.Size(16, 257)
        Me.VScrollC.TabIndex = 7
        '
        'rchCifraModelo
        '
        Me.rchCifraModelo.AllowDrop = True
        Me.rchCifraModelo.Cursor = System.Windows.Forms.Cursors.No
        Me.rchCifraModelo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rchCifraModelo.Location = New System.Drawing.Point(208, 112)
        Me.rchCifraModelo.Name = "rchCifraModelo"
        Me.rchCifraModelo.Size = New System.Drawing.Size(48, 56)
        Me.rchCifraModelo.TabIndex = 8
        Me.rchCifraModelo.Text = "rchCifraModelo"
        Me.rchCifraModelo.Visible = False
        '
        'lblC
        '
        Me.lblC.AutoSize = True
        Me.lblC.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblC.Location = New System.Drawing.Point(176, 104)
        Me.lblC.Name = "lblC"
        Me.lblC.Size = New System.Drawing.Size(16, 16)
        Me.lblC.TabIndex = 9
        Me.lblC.Text = "C"
        Me.lblC.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuArquivo, Me.mnuPesquisarCifra, Me.mnuAjuda})
        '
        'mnuArquivo
        '
        Me.mnuArquivo.Index = 0
        Me.mnuArquivo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSalvar, Me.MenuItem1, Me.mnuConfigurar, Me.mnuImprimir, Me.MenuItem2, Me.mnuSair})
        Me.mnuArquivo.Text = "&Arquivo"
        '
        'mnuSalvar
        '
        Me.mnuSalvar.Index = 0
        Me.mnuSalvar.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSalvar.Text = "&Salvar..."
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuConfigurar
        '
        Me.mnuConfigurar.Index = 2
        Me.mnuConfigurar.Text = "Configurar Impressão"
        '
        'mnuImprimir
        '
        Me.mnuImprimir.Index = 3
        Me.mnuImprimir.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuImprimir.Text = "Im&primir..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'mnuSair
        '
        Me.mnuSair.Index = 5
        Me.mnuSair.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.mnuSair.Text = "Sai&r"
        '
        'mnuPesquisarCifra
        '
        Me.mnuPesquisarCifra.Index = 1
        Me.mnuPesquisarCifra.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuA, Me.mnuB, Me.mnuC, Me.mnuD, Me.mnuE, Me.mnuF, Me.mnuG, Me.MenuItem8, Me.mnuDicionario})
        Me.mnuPesquisarCifra.Text = "&PesquisarCifra"
        '
        'mnuA
        '
        Me.mnuA.Index = 0
        Me.mnuA.Text = "&A - Lá"
        '
        'mnuB
        '
        Me.mnuB.Index = 1
        Me.mnuB.Text = "&B - Si"
        '
        'mnuC
        '
        Me.mnuC.Index = 2
        Me.mnuC.Text = "&C - Dó"
        '
        'mnuD
        '
        Me.mnuD.Index = 3
        Me.mnuD.Text = "&D - Ré"
        '
        'mnuE
        '
        Me.mnuE.Index = 4
        Me.mnuE.Text = "&E - Mi"
        '
        'mnuF
        '
        Me.mnuF.Index = 5
        Me.mnuF.Text = "&F - Fá"
        '
        'mnuG
        '
        Me.mnuG.Index = 6
        Me.mnuG.Text = "&G - Sol"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "-"
        '
        'mnuDicionario
        '
        Me.mnuDicionario.Index = 8
        Me.mnuDicionario.Text = "D&icionário"
        '
        'mnuAjuda
        '
        Me.mnuAjuda.Index = 2
        Me.mnuAjuda.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrincipal, Me.MenuItem4, Me.mnuSobre})
        Me.mnuAjuda.Text = "Aj&uda"
        '
        'mnuPrincipal
        '
        Me.mnuPrincipal.Index = 0
        Me.mnuPrincipal.Text = "Principal"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'mnuSobre
        '
        Me.mnuSobre.Index = 2
        Me.mnuSobre.Text = "Sobre..."
        '
        'picT
        '
        Me.picT.Image = CType(resources.GetObject("picT.Image"), System.Drawing.Image)
        Me.picT.Location = New System.Drawing.Point(24, 96)
        Me.picT.Name = "picT"
        Me.picT.Size = New System.Drawing.Size(56, 56)
        Me.picT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picT.TabIndex = 10
        Me.picT.TabStop = False
        Me.picT.Tag = "picT"
        Me.picT.Visible = False
        '
        'picCifra
        '
        Me.picCifra.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.picCifra.Location = New System.Drawing.Point(124, 103)
        Me.picCifra.Name = "picCifra"
        Me.picCifra.Size = New System.Drawing.Size(48, 66)
        Me.picCifra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCifra.TabIndex = 11
        Me.picCifra.TabStop = False
        Me.picCifra.Tag = "picCifra"
        Me.picCifra.Visible = False
        '
        'lblN
        '
        Me.lblN.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblN.ForeColor = System.Drawing.Color.Black
        Me.lblN.Location = New System.Drawing.Point(176, 200)
        Me.lblN.Name = "lblN"
        Me.lblN.Size = New System.Drawing.Size(56, 16)
        Me.lblN.TabIndex = 12
        Me.lblN.Text = "lblN"
        Me.lblN.Visible = False
        '
        'lblNum
        '
        Me.lblNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.Color.Black
        Me.lblNum.Location = New System.Drawing.Point(168, 224)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(45, 18)
        Me.lblNum.TabIndex = 13
        Me.lblNum.Text = "lblNum"
        Me.lblNum.Visible = False
        '
        'rchCifraCodificada
        '
        Me.rchCifraCodificada.AllowDrop = True
        Me.rchCifraCodificada.Cursor = System.Windows.Forms.Cursors.No
        Me.rchCifraCodificada.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rchCifraCodificada.Location = New System.Drawing.Point(64, 168)
        Me.rchCifraCodificada.Name = "rchCifraCodificada"
        Me.rchCifraCodificada.Size = New System.Drawing.Size(48, 56)
        Me.rchCifraCodificada.TabIndex = 14
        Me.rchCifraCodificada.Text = ""
        Me.rchCifraCodificada.Visible = False
        '
        'frmciframodelo
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.rchCifraCodificada)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.lblN)
        Me.Controls.Add(Me.picCifra)
        Me.Controls.Add(Me.picT)
        Me.Controls.Add(Me.lblC)
        Me.Controls.Add(Me.rchCifraModelo)
        Me.Controls.Add(Me.VScrollC)
        Me.Controls.Add(Me.HScrollC)
        Me.Controls.Add(Me.picCifraModelo)
        Me.Controls.Add(Me.picBase)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmciframodelo"
        Me.Text = "frmciframodelo"
        CType(Me.picBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCifraModelo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCifra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
