Partial Public Class mdiCifra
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNovo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbrir As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSalvarTexto As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImprimir As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCifraLetra As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLetra As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDesfazer As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopiar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCortar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLocalizar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConverter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAumentar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDicionario As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrincipal As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSobre As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSair As System.Windows.Forms.MenuItem
    Friend WithEvents mnuArquivo As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents mnuB As System.Windows.Forms.MenuItem
    Friend WithEvents mnuC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuE As System.Windows.Forms.MenuItem
    Friend WithEvents mnuF As System.Windows.Forms.MenuItem
    Friend WithEvents mnuG As System.Windows.Forms.MenuItem
    Friend WithEvents mnuA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbrirMulti As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMusicaInicial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelecionar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLarguraA4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDesfazerLargura As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPesquisar As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDocumentTextoOriginal As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialogTextoOriginal As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents tStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstAbrir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstConverter As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstPesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstSair As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuContato As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLinhas As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents tstDicas As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuObterSerial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEntrarSerial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSerialAtual As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDireito As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVisualizar As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mdiCifra))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuArquivo = New System.Windows.Forms.MenuItem
        Me.mnuNovo = New System.Windows.Forms.MenuItem
        Me.mnuAbrir = New System.Windows.Forms.MenuItem
        Me.mnuAbrirMulti = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuSalvarTexto = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuVisualizar = New System.Windows.Forms.MenuItem
        Me.mnuImprimir = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.mnuSair = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuCifraLetra = New System.Windows.Forms.MenuItem
        Me.mnuLetra = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuDesfazer = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.mnuCopiar = New System.Windows.Forms.MenuItem
        Me.mnuColar = New System.Windows.Forms.MenuItem
        Me.mnuCortar = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.mnuSelecionar = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuLocalizar = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuConverter = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.mnuAumentar = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.mnuPesquisar = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuA = New System.Windows.Forms.MenuItem
        Me.mnuB = New System.Windows.Forms.MenuItem
        Me.mnuC = New System.Windows.Forms.MenuItem
        Me.mnuD = New System.Windows.Forms.MenuItem
        Me.mnuE = New System.Windows.Forms.MenuItem
        Me.mnuF = New System.Windows.Forms.MenuItem
        Me.mnuG = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.mnuDicionario = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuLinhas = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuLarguraA4 = New System.Windows.Forms.MenuItem
        Me.mnuDesfazerLargura = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.mnuMusicaInicial = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.mnuObterSerial = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.mnuEntrarSerial = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuSerialAtual = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.mnuPrincipal = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuDireito = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.mnuContato = New System.Windows.Forms.MenuItem
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.mnuSobre = New System.Windows.Forms.MenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.PrintDocumentTextoOriginal = New System.Drawing.Printing.PrintDocument
        Me.PrintPreviewDialogTextoOriginal = New System.Windows.Forms.PrintPreviewDialog
        Me.tStrip = New System.Windows.Forms.ToolStrip
        Me.tstNovo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tstAbrir = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tstSalvar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tstImprimir = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tstConverter = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tstPesquisar = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tstDicas = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tstSair = New System.Windows.Forms.ToolStripButton
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuArquivo, Me.MenuItem6, Me.MenuItem8, Me.MenuItem32, Me.MenuItem1, Me.MenuItem13, Me.MenuItem36})
        '
        'mnuArquivo
        '
        Me.mnuArquivo.Index = 0
        Me.mnuArquivo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNovo, Me.mnuAbrir, Me.mnuAbrirMulti, Me.MenuItem4, Me.mnuSalvarTexto, Me.MenuItem9, Me.mnuVisualizar, Me.mnuImprimir, Me.MenuItem11, Me.MenuItem16, Me.mnuSair})
        Me.mnuArquivo.Text = "&Arquivo"
        '
        'mnuNovo
        '
        Me.mnuNovo.Index = 0
        Me.mnuNovo.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.mnuNovo.Text = "&Novo"
        '
        'mnuAbrir
        '
        Me.mnuAbrir.Index = 1
        Me.mnuAbrir.Shortcut = System.Windows.Forms.Shortcut.CtrlB
        Me.mnuAbrir.Text = "A&brir..."
        '
        'mnuAbrirMulti
        '
        Me.mnuAbrirMulti.Enabled = False
        Me.mnuAbrirMulti.Index = 2
        Me.mnuAbrirMulti.Text = "Abrir Multi"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'mnuSalvarTexto
        '
        Me.mnuSalvarTexto.Enabled = False
        Me.mnuSalvarTexto.Index = 4
        Me.mnuSalvarTexto.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSalvarTexto.Text = "&Salvar Texto..."
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "-"
        '
        'mnuVisualizar
        '
        Me.mnuVisualizar.Index = 6
        Me.mnuVisualizar.Text = "Visualizar imprimir"
        '
        'mnuImprimir
        '
        Me.mnuImprimir.Index = 7
        Me.mnuImprimir.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuImprimir.Text = "Im&primir Texto..."
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 8
        Me.MenuItem11.Text = "-"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 9
        Me.MenuItem16.Text = "-"
        '
        'mnuSair
        '
        Me.mnuSair.Index = 10
        Me.mnuSair.Text = "Sai&r"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCifraLetra, Me.mnuLetra, Me.MenuItem19, Me.mnuDesfazer, Me.MenuItem21, Me.mnuCopiar, Me.mnuColar, Me.mnuCortar, Me.MenuItem25, Me.mnuSelecionar, Me.MenuItem2, Me.mnuLocalizar})
        Me.MenuItem6.Text = "&Editar"
        Me.MenuItem6.Visible = False
        '
        'mnuCifraLetra
        '
        Me.mnuCifraLetra.Enabled = False
        Me.mnuCifraLetra.Index = 0
        Me.mnuCifraLetra.Text = "Cifr&a e Letra"
        '
        'mnuLetra
        '
        Me.mnuLetra.Enabled = False
        Me.mnuLetra.Index = 1
        Me.mnuLetra.Text = "&Letra"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 2
        Me.MenuItem19.Text = "-"
        '
        'mnuDesfazer
        '
        Me.mnuDesfazer.Index = 3
        Me.mnuDesfazer.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.mnuDesfazer.Text = "&Desfazer"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 4
        Me.MenuItem21.Text = "-"
        '
        'mnuCopiar
        '
        Me.mnuCopiar.Index = 5
        Me.mnuCopiar.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuCopiar.Text = "&Copiar"
        '
        'mnuColar
        '
        Me.mnuColar.Index = 6
        Me.mnuColar.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuColar.Text = "C&olar"
        '
        'mnuCortar
        '
        Me.mnuCortar.Index = 7
        Me.mnuCortar.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuCortar.Text = "Co&rtar"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 8
        Me.MenuItem25.Text = "-"
        '
        'mnuSelecionar
        '
        Me.mnuSelecionar.Index = 9
        Me.mnuSelecionar.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuSelecionar.Text = "S&elecionar Tudo"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 10
        Me.MenuItem2.Text = "-"
        '
        'mnuLocalizar
        '
        Me.mnuLocalizar.Index = 11
        Me.mnuLocalizar.Shortcut = System.Windows.Forms.Shortcut.CtrlL
        Me.mnuLocalizar.Text = "Localizar/&Substituir..."
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConverter, Me.MenuItem30, Me.mnuAumentar})
        Me.MenuItem8.Text = "C&onverter"
        '
        'mnuConverter
        '
        Me.mnuConverter.Index = 0
        Me.mnuConverter.Text = "&Normal "
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 1
        Me.MenuItem30.Text = "-"
        '
        'mnuAumentar
        '
        Me.mnuAumentar.Index = 2
        Me.mnuAumentar.Text = "&Alterando o Tom..."
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 3
        Me.MenuItem32.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPesquisar, Me.MenuItem5, Me.mnuA, Me.mnuB, Me.mnuC, Me.mnuD, Me.mnuE, Me.mnuF, Me.mnuG, Me.MenuItem35, Me.mnuDicionario})
        Me.MenuItem32.Text = "&PesquisarCifra"
        '
        'mnuPesquisar
        '
        Me.mnuPesquisar.Index = 0
        Me.mnuPesquisar.Text = "&Pesquisar..."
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
        'MenuItem35
        '
        Me.MenuItem35.Index = 9
        Me.MenuItem35.Text = "-"
        '
        'mnuDicionario
        '
        Me.mnuDicionario.Index = 10
        Me.mnuDicionario.Text = "Dici&onário"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLinhas, Me.MenuItem3, Me.mnuLarguraA4, Me.mnuDesfazerLargura, Me.MenuItem12, Me.mnuMusicaInicial})
        ' No Ctrl+C here: Mono gives a shortcut to the last item registered with it, so this one
        ' (with no handler) took Ctrl+C from Editar > Copiar, which Windows finds first.
        Me.MenuItem1.Text = "&Configurar"
        '
        'mnuLinhas
        '
        Me.mnuLinhas.Index = 0
        Me.mnuLinhas.Text = "Linhas com figuras"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuLarguraA4
        '
        Me.mnuLarguraA4.Index = 2
        Me.mnuLarguraA4.Text = "Largura do Texto(A4)"
        '
        'mnuDesfazerLargura
        '
        Me.mnuDesfazerLargura.Enabled = False
        Me.mnuDesfazerLargura.Index = 3
        Me.mnuDesfazerLargura.Text = "Desfazer Largura"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 4
        Me.MenuItem12.Text = "-"
        '
        'mnuMusicaInicial
        '
        Me.mnuMusicaInicial.Index = 5
        Me.mnuMusicaInicial.Shortcut = System.Windows.Forms.Shortcut.CtrlM
        Me.mnuMusicaInicial.Text = "&Música Inicial..."
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 5
        Me.MenuItem13.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuObterSerial, Me.MenuItem15, Me.mnuEntrarSerial, Me.MenuItem18, Me.mnuSerialAtual})
        Me.MenuItem13.Text = "&Serial"
        '
        'mnuObterSerial
        '
        Me.mnuObterSerial.Index = 0
        Me.mnuObterSerial.Text = "&Obter Serial"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 1
        Me.MenuItem15.Text = "-"
        '
        'mnuEntrarSerial
        '
        Me.mnuEntrarSerial.Index = 2
        Me.mnuEntrarSerial.Text = "&Entrada do Serial"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 3
        Me.MenuItem18.Text = "-"
        '
        'mnuSerialAtual
        '
        Me.mnuSerialAtual.Index = 4
        Me.mnuSerialAtual.Text = "&Serial Atual"
        '
        'MenuItem36
        '
        Me.MenuItem36.Index = 6
        Me.MenuItem36.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrincipal, Me.MenuItem10, Me.mnuDireito, Me.MenuItem23, Me.mnuContato, Me.MenuItem38, Me.mnuSobre})
        Me.MenuItem36.Text = "Aj&uda"
        '
        'mnuPrincipal
        '
        Me.mnuPrincipal.Index = 0
        Me.mnuPrincipal.Text = "&Tutorial"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "-"
        '
        'mnuDireito
        '
        Me.mnuDireito.Index = 2
        Me.mnuDireito.Text = "&Direitos de uso"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 3
        Me.MenuItem23.Text = "-"
        '
        'mnuContato
        '
        Me.mnuContato.Index = 4
        Me.mnuContato.Text = "&Contato"
        '
        'MenuItem38
        '
        Me.MenuItem38.Index = 5
        Me.MenuItem38.Text = "-"
        '
        'mnuSobre
        '
        Me.mnuSobre.Index = 6
        Me.mnuSobre.Text = "&Sobre"
        '
        'PrintDocumentTextoOriginal
        '
        Me.PrintDocumentTextoOriginal.DocumentName = "Texto Original"
        '
        'PrintPreviewDialogTextoOriginal
        '
        Me.PrintPreviewDialogTextoOriginal.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialogTextoOriginal.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialogTextoOriginal.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialogTextoOriginal.Enabled = True
        Me.PrintPreviewDialogTextoOriginal.Icon = CType(resources.GetObject("PrintPreviewDialogTextoOriginal.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialogTextoOriginal.Name = "PrintPreviewDialogTextoOriginal"
        Me.PrintPreviewDialogTextoOriginal.Visible = False
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.Gainsboro
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstNovo, Me.ToolStripSeparator1, Me.tstAbrir, Me.ToolStripSeparator2, Me.tstSalvar, Me.ToolStripSeparator3, Me.tstImprimir, Me.ToolStripSeparator4, Me.tstConverter, Me.ToolStripSeparator5, Me.tstPesquisar, Me.ToolStripSeparator6, Me.tstDicas, Me.ToolStripSeparator7, Me.tstSair})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Size = New System.Drawing.Size(603, 56)
        Me.tStrip.TabIndex = 3
        Me.tStrip.Text = "ToolStrip1"
        '
        'tstNovo
        '
        Me.tstNovo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstNovo.ForeColor = System.Drawing.Color.DarkRed
        Me.tstNovo.Image = CType(resources.GetObject("tstNovo.Image"), System.Drawing.Image)
        Me.tstNovo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tstNovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstNovo.Name = "tstNovo"
        Me.tstNovo.Size = New System.Drawing.Size(45, 53)
        Me.tstNovo.Text = " Novo "
        Me.tstNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstNovo.ToolTipText = "Criar um novo arquivo"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 56)
        '
        'tstAbrir
        '
        Me.tstAbrir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstAbrir.ForeColor = System.Drawing.Color.DarkRed
        Me.tstAbrir.Image = CType(resources.GetObject("tstAbrir.Image"), System.Drawing.Image)
        Me.tstAbrir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tstAbrir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstAbrir.Name = "tstAbrir"
        Me.tstAbrir.Size = New System.Drawing.Size(39, 53)
        Me.tstAbrir.Text = "Abrir"
        Me.tstAbrir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstAbrir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstAbrir.ToolTipText = "Abrir um  arquivo de música, texto ou gráfico."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 56)
        '
        'tstSalvar
        '
        Me.tstSalvar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstSalvar.ForeColor = System.Drawing.Color.Maroon
        Me.tstSalvar.Image = CType(resources.GetObject("tstSalvar.Image"), System.Drawing.Image)
        Me.tstSalvar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tstSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSalvar.Name = "tstSalvar"
        Me.tstSalvar.Size = New System.Drawing.Size(47, 53)
        Me.tstSalvar.Text = "Salvar"
        Me.tstSalvar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstSalvar.ToolTipText = "Salva o texto na janela Texto Original."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 56)
        '
        'tstImprimir
        '
        Me.tstImprimir.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstImprimir.ForeColor = System.Drawing.Color.Maroon
        Me.tstImprimir.Image = CType(resources.GetObject("tstImprimir.Image"), System.Drawing.Image)
        Me.tstImprimir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tstImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstImprimir.Name = "tstImprimir"
        Me.tstImprimir.Size = New System.Drawing.Size(61, 53)
        Me.tstImprimir.Text = "Imprimir"
        Me.tstImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstImprimir.ToolTipText = "Imprime o  texto da janela Texto Original."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 56)
        '
        'tstConverter
        '
        Me.tstConverter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstConverter.ForeColor = System.Drawing.Color.Maroon
        Me.tstConverter.Image = CType(resources.GetObject("tstConverter.Image"), System.Drawing.Image)
        Me.tstConverter.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tstConverter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstConverter.Name = "tstConverter"
        Me.tstConverter.Size = New System.Drawing.Size(68, 53)
        Me.tstConverter.Text = "Converter"
        Me.tstConverter.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstConverter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstConverter.ToolTipText = "Converte o texto da janela Texto a Ser Convertido, para o formato gráfico."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 56)
        '
        'tstPesquisar
        '
        Me.tstPesquisar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstPesquisar.ForeColor = System.Drawing.Color.Maroon
        Me.tstPesquisar.Image = CType(resources.GetObject("tstPesquisar.Image"), System.Drawing.Image)
        Me.tstPesquisar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tstPesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstPesquisar.Name = "tstPesquisar"
        Me.tstPesquisar.Size = New System.Drawing.Size(66, 53)
        Me.tstPesquisar.Text = "Pesquisar"
        Me.tstPesquisar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstPesquisar.ToolTipText = "Pesquisa cifras no arquivo de cifras."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 56)
        '
        'tstDicas
        '
        Me.tstDicas.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tstDicas.ForeColor = System.Drawing.Color.Maroon
        Me.tstDicas.Image = CType(resources.GetObject("tstDicas.Image"), System.Drawing.Image)
        Me.tstDicas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstDicas.Name = "tstDicas"
        Me.tstDicas.Size = New System.Drawing.Size(46, 53)
        Me.tstDicas.Text = " Dicas "
        Me.tstDicas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstDicas.ToolTipText = " Dicas de uso do programa."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 56)
        '
        'tstSair
        '
        Me.tstSair.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstSair.ForeColor = System.Drawing.Color.Maroon
        Me.tstSair.Image = CType(resources.GetObject("tstSair.Image"), System.Drawing.Image)
        Me.tstSair.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tstSair.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tstSair.Name = "tstSair"
        Me.tstSair.Padding = New System.Windows.Forms.Padding(2)
        Me.tstSair.Size = New System.Drawing.Size(40, 53)
        Me.tstSair.Text = "Sair"
        Me.tstSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.tstSair.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tstSair.ToolTipText = "Sair do programa."
        '
        'mdiCifra
        '
        Me.ClientSize = New System.Drawing.Size(603, 345)
        Me.Controls.Add(Me.tStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "mdiCifra"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "CifraGrafica  *  Editor / Conversor de Músicas Cifradas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
