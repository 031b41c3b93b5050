Partial Class frmCifraModeloA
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents picCifraModelo As System.Windows.Forms.PictureBox
	Friend WithEvents lblC As System.Windows.Forms.Label
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents mnuArquivo As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSalvar As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuImprimir As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSair As System.Windows.Forms.MenuItem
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
	Friend WithEvents txtModelo As System.Windows.Forms.TextBox
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents ContextMenuPic As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuAcordesSemelhantes As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExcluirAcorde As System.Windows.Forms.MenuItem
	Friend WithEvents mnuVisualizar As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuPesquisar As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDicas As System.Windows.Forms.MenuItem
	Friend WithEvents mnuConfigurar As System.Windows.Forms.MenuItem
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCifraModeloA))
        Me.picCifraModelo = New System.Windows.Forms.PictureBox()
        Me.lblC = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuArquivo = New System.Windows.Forms.MenuItem()
        Me.mnuSalvar = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuConfigurar = New System.Windows.Forms.MenuItem()
        Me.mnuVisualizar = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuImprimir = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuSair = New System.Windows.Forms.MenuItem()
        Me.mnuPesquisarCifra = New System.Windows.Forms.MenuItem()
        Me.mnuPesquisar = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuA = New System.Windows.Forms.MenuItem()
        Me.mnuB = New System.Windows.Forms.MenuItem()
        Me.mnuC = New System.Windows.Forms.MenuItem()
        Me.mnuD = New System.Windows.Forms.MenuItem()
        Me.mnuE = New System.Windows.Forms.MenuItem()
        Me.mnuF = New System.Windows.Forms.MenuItem()
        Me.mnuG = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuDicionario = New System.Windows.Forms.MenuItem()
        Me.mnuDicas = New System.Windows.Forms.MenuItem()
        Me.picCifra = New System.Windows.Forms.PictureBox()
        Me.lblN = New System.Windows.Forms.Label()
        Me.lblNum = New System.Windows.Forms.Label()
        Me.rchCifraCodificada = New System.Windows.Forms.RichTextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtModelo = New System.Windows.Forms.TextBox()
        Me.ContextMenuPic = New System.Windows.Forms.ContextMenu()
        Me.mnuAcordesSemelhantes = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuExcluirAcorde = New System.Windows.Forms.MenuItem()
        CType(Me.picCifraModelo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCifra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picCifraModelo
        '
        Me.picCifraModelo.BackColor = System.Drawing.Color.LightSteelBlue
        Me.picCifraModelo.Image = CType(resources.GetObject("picCifraModelo.Image"), System.Drawing.Image)
        Me.picCifraModelo.Location = New System.Drawing.Point(208, 32)
        Me.picCifraModelo.Name = "picCifraModelo"
        Me.picCifraModelo.Size = New System.Drawing.Size(48, 66)
        Me.picCifraModelo.TabIndex = 5
        Me.picCifraModelo.TabStop = False
        Me.picCifraModelo.Tag = "picCifraModelo"
        Me.picCifraModelo.Visible = False
        '
        'lblC
        '
        Me.lblC.AutoSize = True
        Me.lblC.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblC.Location = New System.Drawing.Point(57, 102)
        Me.lblC.Name = "lblC"
        Me.lblC.Size = New System.Drawing.Size(328, 16)
        Me.lblC.TabIndex = 9
        Me.lblC.Text = "CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC"
        Me.lblC.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuArquivo, Me.mnuPesquisarCifra, Me.mnuDicas})
        '
        'mnuArquivo
        '
        Me.mnuArquivo.Index = 0
        Me.mnuArquivo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSalvar, Me.MenuItem1, Me.mnuConfigurar, Me.mnuVisualizar, Me.MenuItem7, Me.mnuImprimir, Me.MenuItem2, Me.mnuSair})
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
        Me.mnuConfigurar.Text = "Configurar Página"
        '
        'mnuVisualizar
        '
        Me.mnuVisualizar.Index = 3
        Me.mnuVisualizar.Text = "Visualizar Imprimir"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'mnuImprimir
        '
        Me.mnuImprimir.Index = 5
        Me.mnuImprimir.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuImprimir.Text = "Im&primir..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "-"
        '
        'mnuSair
        '
        Me.mnuSair.Index = 7
        Me.mnuSair.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Me.mnuSair.Text = "Sai&r"
        '
        'mnuPesquisarCifra
        '
        Me.mnuPesquisarCifra.Index = 1
        Me.mnuPesquisarCifra.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPesquisar, Me.MenuItem5, Me.mnuA, Me.mnuB, Me.mnuC, Me.mnuD, Me.mnuE, Me.mnuF, Me.mnuG, Me.MenuItem8, Me.mnuDicionario})
        Me.mnuPesquisarCifra.Text = "&PesquisarCifra"
        '
        'mnuPesquisar
        '
        Me.mnuPesquisar.Index = 0
        Me.mnuPesquisar.Text = "&Pesquisar"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        '
        'mnuA
        '
        Me.mnuA.Index = 2
        Me.mnuA.Text = "&A - Lá"
        '
        'mnuB
        '
        Me.mnuB.Index = 3
        Me.mnuB.Text = "&B - Si"
        '
        'mnuC
        '
        Me.mnuC.Index = 4
        Me.mnuC.Text = "&C - Dó"
        '
        'mnuD
        '
        Me.mnuD.Index = 5
        Me.mnuD.Text = "&D - Ré"
        '
        'mnuE
        '
        Me.mnuE.Index = 6
        Me.mnuE.Text = "&E - Mi"
        '
        'mnuF
        '
        Me.mnuF.Index = 7
        Me.mnuF.Text = "&F - Fá"
        '
        'mnuG
        '
        Me.mnuG.Index = 8
        Me.mnuG.Text = "&G - Sol"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 9
        Me.MenuItem8.Text = "-"
        '
        'mnuDicionario
        '
        Me.mnuDicionario.Index = 10
        Me.mnuDicionario.Text = "D&icionário"
        '
        'mnuDicas
        '
        Me.mnuDicas.Index = 2
        Me.mnuDicas.Text = "&Dicas"
        '
        'picCifra
        '
        Me.picCifra.BackColor = System.Drawing.Color.DarkGoldenrod
        Me.picCifra.Location = New System.Drawing.Point(40, 13)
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
        Me.lblN.BackColor = System.Drawing.Color.White
        Me.lblN.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblN.ForeColor = System.Drawing.Color.Black
        Me.lblN.Location = New System.Drawing.Point(128, 24)
        Me.lblN.Name = "lblN"
        Me.lblN.Size = New System.Drawing.Size(56, 16)
        Me.lblN.TabIndex = 12
        Me.lblN.Text = "lblN"
        Me.lblN.Visible = False
        '
        'lblNum
        '
        Me.lblNum.AutoSize = True
        Me.lblNum.Enabled = False
        Me.lblNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.Location = New System.Drawing.Point(156, 76)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(30, 9)
        Me.lblNum.TabIndex = 13
        Me.lblNum.Text = "lblNum"
        Me.lblNum.Visible = False
        '
        'rchCifraCodificada
        '
        Me.rchCifraCodificada.AllowDrop = True
        Me.rchCifraCodificada.Cursor = System.Windows.Forms.Cursors.No
        Me.rchCifraCodificada.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rchCifraCodificada.Location = New System.Drawing.Point(40, 176)
        Me.rchCifraCodificada.Name = "rchCifraCodificada"
        Me.rchCifraCodificada.Size = New System.Drawing.Size(48, 56)
        Me.rchCifraCodificada.TabIndex = 14
        Me.rchCifraCodificada.Text = resources.GetString("rchCifraCodificada.Text")
        Me.rchCifraCodificada.Visible = False
        '
        'Timer1
        '
        '
        'txtModelo
        '
        Me.txtModelo.BackColor = System.Drawing.Color.White
        Me.txtModelo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModelo.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModelo.Location = New System.Drawing.Point(112, 200)
        Me.txtModelo.Name = "txtModelo"
        Me.txtModelo.ReadOnly = True
        Me.txtModelo.Size = New System.Drawing.Size(144, 15)
        Me.txtModelo.TabIndex = 15
        Me.txtModelo.Text = "txtModelo"
        '
        'ContextMenuPic
        '
        Me.ContextMenuPic.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAcordesSemelhantes, Me.MenuItem3, Me.mnuExcluirAcorde})
        '
        'mnuAcordesSemelhantes
        '
        Me.mnuAcordesSemelhantes.Index = 0
        Me.mnuAcordesSemelhantes.Text = "Acordes Semelhantes"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuExcluirAcorde
        '
        Me.mnuExcluirAcorde.Index = 2
        Me.mnuExcluirAcorde.Text = "Excluir Acorde"
        '
        'frmCifraModeloA
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(731, 377)
        Me.Controls.Add(Me.txtModelo)
        Me.Controls.Add(Me.rchCifraCodificada)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.lblC)
        Me.Controls.Add(Me.lblN)
        Me.Controls.Add(Me.picCifra)
        Me.Controls.Add(Me.picCifraModelo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmCifraModeloA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmciframodeloA"
        CType(Me.picCifraModelo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCifra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
