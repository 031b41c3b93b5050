' Runs the main MDI window of a chord-chart editor: on load it defers to a running copy, or checks
' the serial and click counter, lays out the original, title and convert windows and fills them
' from CGInicial.cfr or a sample. Converting reads the title and convert windows into shared
' arrays, taking non-blank lines as alternating chord and lyric lines, then calls
' AMostrarCifraGrafica. Opening reads .cfr files section by section or .txt files whole, and opens
' and saves update the nine-entry recent list. Methods pass data through module-level state such
' as strTemp and intTemp, so assignment order before a call matters.
Option Compare Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO

Public Class mdiCifra
    ''' <summary>
    ''' Shared, so the class has one recent-files submenu. Load adds it to mnuArquivo at index 9 and
    ''' fills it with the nine handlers mnuUm_Click to mnuNove_Click, each of which opens the
    ''' arrUltimo entry at its own index.
    ''' </summary>
    Public Shared NewArquivosRecentes As New MenuItem

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Declaração de Variáveis"

    'linhas acumuladas de cifra e texto (linha inteira)
    Private strCifraAcumulada As String
    ''' <summary>
    ''' Hold the chord and lyric rows that AddLinhaInteiraAoTextoAConverter is still building
    ''' between calls. They start as Nothing, which VB compares equal to an empty string. The
    ''' closing call, with finalTexto True, writes them out and resets them to empty.
    ''' </summary>
    Private strTextoAcumulado As String
    'linhas acumuladas de cifra e texto (largura A4)
    Private strCifraQuebrada As String
    ''' <summary>
    ''' Accumulators of AddLinhaInteiraLinhaQuebrada. Each call pads the chord piece and the lyric
    ''' piece to one length and appends both with a trailing space, so the two strings always have
    ''' equal length. The break search relies on this when it cuts both at the same index.
    ''' </summary>
    Private strTextoQuebrado As String
#End Region

#Region "Funções"
    ''' <summary>
    ''' Runs on every activation, so the main window goes back to maximized whenever it regains
    ''' focus after being restored or resized.
    ''' </summary>
    Private Sub mdiCifra_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub mdiCifra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.EnableVisualStyles()

        ' Single-instance check. When more than one process named CifraGrafica is running, the
        ' other copy is brought forward and this window closes, and all the setup below is
        ' skipped.
        Dim thisProc As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess
        Dim idThisProc, idOtherProc, i As Integer

        idThisProc = thisProc.Id

        Dim p() As System.Diagnostics.Process

        'procura proceso cuyo nombre es CifraGrafica.exe
        p = System.Diagnostics.Process.GetProcessesByName("CifraGrafica")

        If p.Length > 1 Then

            ' The loop body does not use i, so every pass picks the same id: p(1) when this
            ' process is listed first, otherwise p(0).
            For i = 0 To p.Length - 1
                If idThisProc = p(0).Id Then
                    idOtherProc = p(1).Id
                Else
                    idOtherProc = p(0).Id
                End If
            Next

            ' AppActivate takes the process id. Close then ends Load before any child window or
            ' menu is built.
            AppActivate(idOtherProc)
            Me.Close()
        Else
            'verifica se as dlls autorizacao e contador estão em seu lugar
            Dim gdll, adll As Boolean
            Dim q, countClique As Integer

            ' ValidaKeyGC runs only when both file checks pass. If either fails, serialValido
            ' stays False from the assignment below, and the Enter Serial menu is enabled.
            gdll = VerificarGuthorDll()
            ' The stored count is parsed here without a Try, so a value that is not a whole number
            ' raises an exception out of Load. AConverterTxtParaCfr parses the same string inside
            ' a Try.
            countClique = Integer.Parse(strCliqueConverter)

            adll = VerificarAuthorDll()
            serialValido = False


            If gdll And adll Then
                'ler chave e limpar, se for possível.
                serialValido = ValidaKeyGC()
            End If

            If serialValido Then
            Else
                mnuEntrarSerial.Enabled = True
            End If

            ' The splash dialog is modal. It appears only when the serial is not valid and the
            ' counter is above cliquesParciais30, and Load continues after it closes.
            If Not serialValido And countClique > cliquesParciais30 Then
                frmSplash.ShowDialog()
            End If

            ' strPathApp is set before LerCifrasCodificadas runs. It is also the base path for
            ' CGInicial.cfr below.
            strPathApp = Application.StartupPath
            LerCifrasCodificadas()

            ' The submenu goes in at index 9 of the File menu. Its nine items get placeholder
            ' captions here, and the loop after MenuArquivosRecentes replaces them with paths from
            ' arrUltimo.
            mnuArquivo.MenuItems.Add(NewArquivosRecentes)
            NewArquivosRecentes.Index = 9
            NewArquivosRecentes.Text = "Arquivos Recentes"

            'setting
            NewArquivosRecentes.MenuItems.Add("&1 ", AddressOf Me.mnuUm_Click)
            NewArquivosRecentes.MenuItems.Add("&2 ", AddressOf Me.mnuDois_Click)
            NewArquivosRecentes.MenuItems.Add("&3 ", AddressOf Me.mnuTres_Click)
            NewArquivosRecentes.MenuItems.Add("&4 ", AddressOf Me.mnuQuatro_Click)
            NewArquivosRecentes.MenuItems.Add("&5 ", AddressOf Me.mnuCinco_Click)
            NewArquivosRecentes.MenuItems.Add("&6 ", AddressOf Me.mnuSeis_Click)
            NewArquivosRecentes.MenuItems.Add("&7 ", AddressOf Me.mnuSete_Click)
            NewArquivosRecentes.MenuItems.Add("&8 ", AddressOf Me.mnuOito_Click)
            NewArquivosRecentes.MenuItems.Add("&9 ", AddressOf Me.mnuNove_Click)

            ' Resets shared state that later code reads: the printed-line counter, the last folder
            ' used, and fimOk, which Closing sets to True just before it closes the children.
            intLinhasAimprimir = 0
            strUltimoPathUsado = strPathApp
            fimOk = False

            tstSalvar.Enabled = True
            mnuSalvarTexto.Enabled = True

            frmTextoOriginal.MdiParent = Me
            frmTextoOriginal.Show()

            textoOriginalAlterado = False
            frmTextoOriginal.Text = "Texto Original  *  nova música..."
            frmTextoOriginal.Tag = "original"
            frmTexto.Tag = "texto"
            ' The original window is maximized with the toolstrip hidden, to read the full client
            ' area. It is then restored and sized to that height minus the toolstrip, and to 70%
            ' of that width. Example: a 1000 by 600 area with a 25-pixel toolstrip gives a 700 by
            ' 575 window, with the title and convert windows 300 wide beside it.
            tStrip.Visible = False

            frmTextoOriginal.WindowState = FormWindowState.Maximized
            Dim l1, L2 As Integer

            l1 = frmTextoOriginal.ClientSize.Height
            L2 = frmTextoOriginal.ClientSize.Width

            tStrip.Visible = True
            frmTextoOriginal.WindowState = FormWindowState.Normal

            frmTextoOriginal.Height = l1 - tStrip.Height
            ' 0.7 * L2 is a Double, and assigning it to Width rounds it to a whole number. For
            ' example, 0.7 * 1001 = 700.7 gives 701.
            frmTextoOriginal.Width = 0.7 * L2

            frmTitulo.MdiParent = Me
            frmTitulo.Show()

            frmTexto.MdiParent = Me
            frmTexto.Show()

            frmTitulo.Text = "Título da música..."
            ' The title window takes 20% of the main form's full height (not its client area), to
            ' the right of the original window. The convert window fills that column below it, so
            ' its bottom edge sits at frmTextoOriginal.Height.
            frmTitulo.Left = frmTextoOriginal.Left + frmTextoOriginal.Width
            frmTitulo.Top = 0
            frmTitulo.Height = Me.Height * 0.2
            frmTitulo.Width = L2 - frmTextoOriginal.Width

            frmTexto.Text = "Texto a ser convertido..."
            frmTexto.Left = frmTextoOriginal.Width
            frmTexto.Top = frmTitulo.Height
            frmTexto.Width = frmTitulo.Width
            frmTexto.Height = frmTextoOriginal.Height - frmTitulo.Height

            Dim criado, exist As Boolean

            'ler CifraGrafica.ult (arrCgUlt com os resto)
            criado = LerCriarCGUlt()

            If criado Then
                'todos os 9 já vão aparecer no load
            Else

            End If

            'mostrar os últimos 9 usados(arrUltimo)
            'inserir um a um, começando com o mais antigo, inserindo à tope,
            'e ás 9 entradas possíveis limitar.

            MenuArquivosRecentes()

            ' Captions are rebuilt as "&n  path", so Alt plus the digit picks an entry. arrUltimo
            ' must hold at least nine entries here, or GetValue throws. An empty entry shows only
            ' its digit, and clicking it opens nothing, because AbreArquivoRecente returns on an
            ' empty path.
            For i = 0 To 8
                NewArquivosRecentes.MenuItems(i).Text = "&" & CStr(i + 1) & "  " & CStr(arrUltimo.GetValue(i))
            Next i

            Dim strPathHelp As String = Application.StartupPath
            ' The same CifraGrafica.chm in the program folder that mnuPrincipal_Click opens
            ' through Help.ShowHelp.
            HelpProvider1.HelpNamespace = strPathHelp & "\CifraGrafica.chm"

            textoOriginalAlterado = False


            ' Minhas Musicas is created on first run so it can be the starting folder of the open
            ' and save dialogs, through strUltimoPathUsado.
            If Not My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\Minhas Musicas") Then
                My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Minhas Musicas")
            End If

            strTemp = strPathApp + "\CGInicial.cfr"
            Dim fiInicial As System.IO.FileInfo = New System.IO.FileInfo(strTemp)

            ' A saved starting song (see mnuMusicaInicial_Click) replaces the built-in sample. It
            ' is opened like any recent file, so it also goes to the top of the recent list when
            ' CifraGrafica.ult can be read or created. Either way, the dialogs then start in
            ' Minhas Musicas.
            If fiInicial.Exists Then
                AbreArquivoRecente(strTemp)
                strUltimoPathUsado = Application.StartupPath & "\Minhas Musicas"
            Else
                strUltimoPathUsado = Application.StartupPath & "\Minhas Musicas"

                '****** primeiro texto fixo

                frmTextoOriginal.rchTexto.Text = "Aqui deste lado fica a música completa em formato texto." & vbCr & vbLf & _
                "Na janela ""Título da Música"" ao lado, em cima, colar o título da música, cantor, tom, etc..." & vbCr & vbLf & _
                "Na janela ""Texto a ser convertido"" ao lado, embaixo, colar apenas o texto a ser convertido." & vbCr & vbLf & _
                "Aperte o botão ""Converter"" para ver o resultado." & vbCr & vbLf & vbCr & vbLf


                ' The sample is used three ways: the full text with instructions goes to the
                ' original window, the heading lines to the title window, and the chord and lyric
                ' lines to the convert window, ready for Converter.
                strTemp = "  EU QUERIA TER UMA BOMBA" & vbCrLf & "  (Cazuza)" & vbCrLf & "  Tom : E" & vbCrLf & "  Intr.: (E D F#m B4/7 B7)" & vbCrLf & vbCrLf
                '---------------------------------------------------------------------

                frmTextoOriginal.rchTexto.Text = frmTextoOriginal.rchTexto.Text & strTemp

                '--------------------------------------------------------------------

                strTemp = "  E          D         F#m                    B4/7   B7" & vbCrLf & _
                "  Solidão a dois de dia    Faz calor, depois faz frio" & vbCrLf & _
                "  E          D                         F#m" & vbCrLf & _
                "  Você diz : já foi  Eu concordo contigo" & vbCrLf & _
                "                   B4/7   B7         E    D" & vbCrLf & _
                "  Você sai de perto  Eu penso em suicídio " & vbCrLf & _
                "            F#m         B4/7 B7" & vbCrLf & _
                "  Mas no fundo eu nem ligo" & vbCrLf & _
                "  A           B                       C#m  " & vbCrLf & _
                "  Você sempre volta   Com as mesmas notícias" & vbCrLf & _
                "  A                   B   A                      B" & vbCrLf & _
                "  Eu queria ter uma bomba  Um flit paralisante qualquer" & vbCrLf & _
                "  A                G#m              F#m" & vbCrLf & _
                "  Pra poder me livrar  Do prático efeito" & vbCrLf & _
                "  A               B     A                    E   D    E  " & vbCrLf & _
                "  Das tuas frases feitas  Das tuas noites perfeitas, perfeitas."

                frmTextoOriginal.rchTexto.Text = frmTextoOriginal.rchTexto.Text & strTemp

                ' Colors the three window names in the instructions blue. The offsets count each
                ' line break as one character. Line one is 56 characters plus a break, so line two
                ' starts at 57, and "Na janela " plus the opening quote puts "Título da Música"
                ' (16 characters) at 68. Lines two and three are 92 and 91 characters long, which
                ' gives 161 and 258 for the other two names.
                frmTextoOriginal.rchTexto.SelectionStart = 68
                frmTextoOriginal.rchTexto.SelectionLength = 16
                frmTextoOriginal.rchTexto.SelectionColor = Color.Blue

                frmTextoOriginal.rchTexto.SelectionStart = 161
                frmTextoOriginal.rchTexto.SelectionLength = 22
                frmTextoOriginal.rchTexto.SelectionColor = Color.Blue

                frmTextoOriginal.rchTexto.SelectionStart = 258
                frmTextoOriginal.rchTexto.SelectionLength = 9
                frmTextoOriginal.rchTexto.SelectionColor = Color.Blue

                ' Collapses the selection to the start, so the last colored name does not stay
                ' selected.
                frmTextoOriginal.rchTexto.SelectionStart = 0
                frmTextoOriginal.rchTexto.SelectionLength = 0


                '---------------------------------------------------------------------------
                strTemp = "  EU QUERIA TER UMA BOMBA" & vbCrLf & "  (Cazuza)" & vbCrLf & _
                    "  Tom : E" & vbCrLf & "  Intr.: (E D F#m B4/7 B7)" & vbCrLf & vbCrLf

                frmTitulo.rchTexto.Text = strTemp

                strTemp = "  E          D         F#m                    B4/7   B7" & vbCrLf & _
                    "  Solidão a dois de dia    Faz calor, depois faz frio" & vbCrLf & _
                    "  E          D                         F#m" & vbCrLf & _
                    "  Você diz : já foi  Eu concordo contigo" & vbCrLf & _
                    "                   B4/7   B7         E    D" & vbCrLf & _
                    "  Você sai de perto  Eu penso em suicídio " & vbCrLf & _
                    "            F#m         B4/7 B7" & vbCrLf & _
                    "  Mas no fundo eu nem ligo" & vbCrLf & _
                    "  A           B                       C#m  " & vbCrLf & _
                    "  Você sempre volta   Com as mesmas notícias" & vbCrLf & _
                    "  A                   B   A                      B" & vbCrLf & _
                    "  Eu queria ter uma bomba  Um flit paralisante qualquer" & vbCrLf & _
                    "  A                G#m              F#m" & vbCrLf & _
                    "  Pra poder me livrar  Do prático efeito" & vbCrLf & _
                    "  A               B     A                    E   D    E  " & vbCrLf & _
                    "  Das tuas frases feitas  Das tuas noites perfeitas, perfeitas."

                '----------------------------------------------------------------------

                frmTexto.rchTexto.Text = strTemp

                '--------------------------------------------------------------------

                frmTextoOriginal.Focus()
                ' Cleared after all the boxes are filled, so the sample is not treated as unsaved
                ' work by Closing, Novo or Abrir.
                textoOriginalAlterado = False
            End If

        End If

    End Sub
    Private Sub mnuNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNovo.Click
        'Novo Texto
        NovoTextoOriginal()

    End Sub
    ''' <summary>
    ''' Empties all three windows and the file and song names, and takes the windows out of the
    ''' maximized or minimized state. It asks nothing, so callers must deal with unsaved text first,
    ''' as AbrirTextoCifra does before calling it.
    ''' </summary>
    Public Sub LimparInterface()

        frmTextoOriginal.rchTexto.Text = ""
        textoOriginalAlterado = False
        frmTextoOriginal.Text = "Texto Original  *  nova música..."
        strPathNome = ""
        fimOk = False

        frmTexto.rchTexto.Text = ""
        frmTitulo.rchTexto.Text = ""

        strNomeArquivo = ""
        strNomeMusica = ""
        textoOriginalAlterado = False

        'tamanho das tres janelas
        frmTextoOriginal.WindowState = FormWindowState.Normal
        frmTitulo.WindowState = FormWindowState.Normal
        frmTexto.WindowState = FormWindowState.Normal


    End Sub
    ''' <summary>
    ''' Starts a new song. If the original window holds fewer than two visible characters, there is
    ''' nothing to keep and it just clears. Otherwise, if the text was changed, the user picks save,
    ''' discard or stay. A failed or cancelled save returns here and keeps the text.
    ''' </summary>
    Public Sub NovoTextoOriginal()
        'Novo Texto
        If RichTextIsNihil(frmTextoOriginal.rchTexto) Then
            LimparInterface()
        Else
            If textoOriginalAlterado Then
                ' Information (64) Or OkCancel (1) Or AbortRetryIgnore (2) gives 67. Its button
                ' part is 3, which is YesNoCancel, so the answers are tested as Yes, No and
                ' Cancel.
                Dim resp As MsgBoxResult = MsgBox( _
                "O Texto Original foi modificado!" & vbCrLf & "Salva?????", MsgBoxStyle.Information Or MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore, _
                "Texto Original Modificado...")
                If resp = MsgBoxResult.Yes Then
                    'Acção salva antes de abrir...
                    If Not SalvarTextoOriginal() Then Exit Sub
                ElseIf resp = MsgBoxResult.No Then
                    textoOriginalAlterado = False
                ElseIf resp = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' Repeats the clearing done by LimparInterface, then gives focus back to the original
            ' window.
            frmTextoOriginal.rchTexto.Text = ""
            frmTextoOriginal.Text = "Texto Original  *  nova música..."
            strPathNome = ""
            fimOk = False

            frmTexto.rchTexto.Text = ""
            frmTitulo.rchTexto.Text = ""

            strNomeArquivo = ""
            strNomeMusica = ""
            textoOriginalAlterado = False

            'tamanho das tres janelas
            frmTextoOriginal.WindowState = FormWindowState.Normal
            frmTitulo.WindowState = FormWindowState.Normal
            frmTexto.WindowState = FormWindowState.Normal

            frmTextoOriginal.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Convert pipeline. An empty convert window stops with a message. Otherwise the click is
    ''' counted (only without a valid serial), all shared arrays are emptied and refilled from the
    ''' three windows, and the count decides whether to refuse, warn, or go on to
    ''' AMostrarCifraGrafica.
    ''' </summary>
    Private Sub AConverterTxtParaCfr()

        If Trim(frmTexto.rchTexto.Text).Length = 0 Then

            MsgBox("A janela -Texto a ser convertido-, a direita, está vazia." & vbCrLf & _
                "Antes de CONVERTER, preencher com as linhas de cifras " & _
                " e linhas de texto, alternadamente.", MsgBoxStyle.Information, "Converter Cifras...")
            frmTexto.Focus()
            Exit Sub
        End If

        ' The click is recorded before the limit is checked, so a conversion that is then refused
        ' still raises the stored count.
        If Not serialValido Then
            AddClique_GuthorDll()
        End If

        ' Resets the error-dialog state, so its messages can show again during this conversion.
        noMoreShow = False
        stopCifra = False
        frmMsgErro.chkNoMore.Checked = False
        ' All arrays are cleared together, so chord, position and text entries from an earlier
        ' song or file never mix with the new ones. AConverterTituloParaArray also clears
        ' arrTitulo itself.
        arrTitulo.Clear()
        arrTextoCifra.Clear()
        arrTextoOriginal.Clear()

        arrCifra.Clear()
        arrPosicaoX.Clear()
        arrPosicaoY.Clear()
        arrTopFigura.Clear()

        ' Each call fills its own array: title lines, then chord names with positions and lyric
        ' rows, then every original line, which PrintPage prints.
        AConverterTituloParaArray()
        AConverterTextoCifraParaArray()
        AConverterTextoOriginalParaArray()
        frmPesquisarCifra.Close()
        Dim cliquesClique As Integer
        cliquesClique = 0
        ' If the count cannot be parsed, cliquesClique stays 0, and both limit checks below pass.
        Try
            cliquesClique = Integer.Parse(strCliqueConverter)

        Catch ex As Exception

        End Try

        ' Above intCliquesPermitidos the conversion is refused and the chart is not shown. Above
        ' cliquesParciais50 it only warns and goes on. With a valid serial neither branch applies.
        If Not serialValido And cliquesClique > intCliquesPermitidos Then
            Cursor = Cursors.Default
            MsgBox(MsgSerial70, MsgBoxStyle.Critical, MsgCG)
            Exit Sub
        ElseIf Not serialValido And cliquesClique > cliquesParciais50 Then
            Cursor = Cursors.Default
            MsgBox(MsgSerial50, MsgBoxStyle.Information, MsgCG)

        End If

        AMostrarCifraGrafica()

    End Sub
    Private Sub AConverterTextoCifraParaArray()
        ' All text is reset to black first, so color added elsewhere, such as the blue in the
        ' sample, does not stay.
        frmTexto.rchTexto.SelectionStart = 0
        frmTexto.rchTexto.SelectionLength = frmTexto.rchTexto.TextLength
        frmTexto.rchTexto.SelectionColor = Color.Black

        frmTexto.rchTexto.SelectionStart = 0
        frmTexto.rchTexto.SelectionLength = 0

        frmTexto.rchTexto.ForeColor = Color.Black

        Dim arrLinha() As String, x As Integer
        arrLinha = frmTexto.rchTexto.Lines
        intContaLinha = 0
        intPosicaoXAnterior = 0

        For x = 0 To arrLinha.GetUpperBound(0)

            strTemp = arrLinha.GetValue(x)

            ' Option Compare Text makes these matches case-insensitive, so "coro" or "BIS" is
            ' skipped too. Only a whole trimmed line that equals a label matches.
            If Trim(strTemp) = "" Or Trim(strTemp) = "Bis" Or Trim(strTemp) = "Bis:" _
                Or Trim(strTemp) = "(Bis)" Or Trim(strTemp) = "Coro" Or _
                Trim(strTemp) = "Coro:" Or Trim(strTemp) = "(Coro)" Or _
                Trim(strTemp) = "Chorus" Or Trim(strTemp) = "Chorus:" Or _
                Trim(strTemp) = "(Chorus)" Or Trim(strTemp) = "Repete" Or _
                Trim(strTemp) = "Repete:" Or Trim(strTemp) = "(Repete)" Or _
                Trim(strTemp) = "Estribilho" Or Trim(strTemp) = "Estribilho:" Or _
                Trim(strTemp) = "(Estribilho)" Then
            Else

                ' Even counts are chord lines and odd counts are lyric lines. Each lyric adds two
                ' entries to arrTextoCifra, so the lyric with count 2k+1 lands at index 2k+1, and
                ' its chords get Y = 2k, the empty slot just before it. intPosicaoXAnterior is
                ' reset so chord spacing starts fresh on each chord line.
                If intContaLinha Mod 2 = 0 Then
                    intPosicaoXAnterior = 0

                    AAnalisarLinhaIsolarCifra()
                    intContaLinha += 1
                Else
                    AConverteLinhaTextoParaArray()
                    intContaLinha += 1
                End If

            End If

        Next x
    End Sub
    ''' <summary>
    ''' Same pairing as AConverterTextoCifraParaArray, but only blank lines are skipped, so a label
    ''' such as Bis counts as a chord or lyric line. The non-A helpers do the work, and they add no
    ''' arrTopFigura entries.
    ''' </summary>
    Private Sub ConverterTextoCifraParaArray()
        frmTexto.rchTexto.SelectionStart = 0
        frmTexto.rchTexto.SelectionLength = frmTexto.rchTexto.TextLength
        frmTexto.rchTexto.SelectionColor = Color.Black

        frmTexto.rchTexto.SelectionStart = 0
        frmTexto.rchTexto.SelectionLength = 0

        Dim arrLinha() As String, x As Integer
        arrLinha = frmTexto.rchTexto.Lines
        intContaLinha = 0
        intPosicaoXAnterior = 0

        For x = 0 To arrLinha.GetUpperBound(0)

            strTemp = arrLinha.GetValue(x)

            If Trim(strTemp) = "" Then
            Else

                If intContaLinha Mod 2 = 0 Then
                    intPosicaoXAnterior = 0
                    AnalisarLinhaIsolarCifra()
                    intContaLinha += 1
                Else
                    ConverteLinhaTextoParaArray()
                    intContaLinha += 1
                End If

            End If

        Next x
    End Sub
    ''' <summary>
    ''' The empty entry before each lyric keeps the lyric at an odd index. ArquivoCfr builds
    ''' arrTextoCifra with the same two-entry layout. Leading blanks are kept so the lyric columns
    ''' still line up with the chord columns.
    ''' </summary>
    Private Sub AConverteLinhaTextoParaArray()
        Dim strUnicoEspaco As String
        strUnicoEspaco = RTrim(strTemp)
        arrTextoCifra.Add("")
        arrTextoCifra.Add(strUnicoEspaco)

    End Sub
    ''' <summary>
    ''' Identical to AConverteLinhaTextoParaArray.
    ''' </summary>
    Private Sub ConverteLinhaTextoParaArray()
        Dim strUnicoEspaco As String
        strUnicoEspaco = RTrim(strTemp)
        arrTextoCifra.Add("")
        arrTextoCifra.Add(strUnicoEspaco)
    End Sub
    ''' <summary>
    ''' Chords on one line are kept at least 6 columns apart. Example: "  E D" gives E at 2, and
    ''' D at max(4, 2 + 6) = 8. A chord that is not the first one but follows a chord in column
    ''' 0 still goes through the zero branch. It gets at least column 6 there, because
    ''' primeiraCifraDaLinha is already False.
    ''' </summary>
    Private Sub AAtualizaArrayCifraPosicao()
        Dim strNomeCifra As String, intPosXtoAdicionar As Integer

        ' Takes the chord text from strTemp, which AAnalisarLinhaIsolarCifra sets to the current
        ' token just before the call, and its column from intTemp. A name that
        ' APesquisarCifraCodificada does not find is stored with the prefix "xxxxxxxx". Each chord
        ' still adds one entry to each of arrCifra, arrPosicaoX, arrPosicaoY and arrTopFigura, so
        ' the four stay index-aligned.
        strNomeCifra = APesquisarCifraCodificada(Trim(strTemp))

        If strNomeCifra = "" Then
            arrCifra.Add("xxxxxxxx" & Trim(strTemp))
        Else
            arrCifra.Add(Trim(strNomeCifra))
        End If

        arrPosicaoY.Add(intContaLinha)
        ' Conversion stores -100 as each chord's arrTopFigura entry. ArquivoCfr stores an empty
        ' string there instead.
        arrTopFigura.Add(-100)

        If intPosicaoXAnterior = 0 Then

            If primeiraCifraDaLinha Then
                primeiraCifraDaLinha = False
            Else
                If intTemp < 6 Then intTemp = 6
            End If

        Else

            intPosXtoAdicionar = intPosicaoXAnterior + 6

            If intTemp < intPosXtoAdicionar Then intTemp = intPosXtoAdicionar


        End If

        arrPosicaoX.Add(intTemp)

        ' The stored column, after any shift, is the reference for the next chord, so shifts add
        ' up. Example: "  E D G" puts E at 2, D at 8 and G at 14.
        intPosicaoXAnterior = intTemp

    End Sub
    ''' <summary>
    ''' Same placement as AAtualizaArrayCifraPosicao, but the lookup uses PesquisarCifraCodificada.
    ''' No arrTopFigura entry is added, so only arrCifra, arrPosicaoX and arrPosicaoY grow here.
    ''' </summary>
    Private Sub AtualizaArrayCifraPosicao()
        Dim strNomeCifra As String, intPosXtoAdicionar As Integer

        strNomeCifra = PesquisarCifraCodificada(Trim(strTemp))

        If strNomeCifra = "" Then
            arrCifra.Add("xxxxxxxx" & Trim(strTemp))
        Else
            arrCifra.Add(Trim(strNomeCifra))
        End If

        arrPosicaoY.Add(intContaLinha)

        If intPosicaoXAnterior = 0 Then

            If primeiraCifraDaLinha Then
                primeiraCifraDaLinha = False
            Else
                If intTemp < 6 Then intTemp = 6

            End If

        Else

            intPosXtoAdicionar = intPosicaoXAnterior + 6

            If intTemp < intPosXtoAdicionar Then intTemp = intPosXtoAdicionar

        End If

        arrPosicaoX.Add(intTemp)

        intPosicaoXAnterior = intTemp

    End Sub
    ''' <summary>
    ''' Splits a chord line into tokens at spaces and tabs, and records each token with its 0-based
    ''' start column. x runs over 1-based positions, and a token ends at the blank after it or at
    ''' the last character. Example: "  Am  G7" (length 8) gives Am at x=5, column 5-2-1 = 2, and G7
    ''' at the last character, column 8-2 = 6.
    ''' </summary>
    Private Sub AAnalisarLinhaIsolarCifra()
        Dim strVarredura As String, intLenghtTexto As Integer,
        x, intPosXtoAdicionar As Integer
        Dim letra, strTempoD As String

        strVarredura = RTrim(strTemp)
        intLenghtTexto = Len(RTrim(strVarredura))

        strTempoD = String.Empty
        ' primeiraCifraDaLinha lets only the first chord of a line keep column 0. It is set again
        ' for every chord line.
        primeiraCifraDaLinha = True

        For x = 1 To intLenghtTexto

            letra = Mid(strVarredura, x, 1)
            ' VB Trim removes spaces only, so a tab survives it and is matched here. Turning the
            ' tab into "" makes it a separator that still takes one column.
            Select Case Trim(letra)
                Case vbTab
                    letra = ""
                Case Else
            End Select

            If Trim(letra) = "" Or x = intLenghtTexto Then

                If x = intLenghtTexto Then
                    strTempoD += Trim(letra)
                End If

                If Trim(strTempoD) = "" Then
                Else
                    ' strTemp and intTemp are the inputs that AAtualizaArrayCifraPosicao reads.
                    ' Overwriting strTemp here causes no harm, because the caller loads it again
                    ' from the next line.
                    strTemp = Trim(strTempoD)

                    If x = intLenghtTexto Then
                        intTemp = (x - Len(RTrim(strTempoD)))
                    Else
                        intTemp = (x - Len(RTrim(strTempoD))) - 1
                    End If

                    AAtualizaArrayCifraPosicao()
                    strTempoD = ""

                End If

            Else
                strTempoD += Trim(letra)

            End If

        Next
    End Sub
    ''' <summary>
    ''' Same tokenizer as AAnalisarLinhaIsolarCifra, feeding AtualizaArrayCifraPosicao. The cases
    ''' for #, slashes and the dot do nothing, so those characters stay inside the token like any
    ''' other character. Besides spaces, only tabs act as separators. strTempoD starts as Nothing
    ''' and is reset to "" after each token.
    ''' </summary>
    Private Sub AnalisarLinhaIsolarCifra()
        Dim strVarredura As String, intLenghtTexto As Integer,
        x, intPosXtoAdicionar As Integer
        Dim letra, strTempoD As String

        strVarredura = RTrim(strTemp)
        intLenghtTexto = Len(RTrim(strVarredura))

        primeiraCifraDaLinha = True

        For x = 1 To intLenghtTexto

            letra = Mid(strVarredura, x, 1)


            Select Case Trim(letra)
                Case "#"
                Case "/", "\"
                Case "."
                Case vbTab
                    letra = ""
                Case Else
            End Select

            If Trim(letra) = "" Or x = intLenghtTexto Then

                If x = intLenghtTexto Then
                    strTempoD += Trim(letra)
                End If

                If Trim(strTempoD) = "" Then
                Else
                    strTemp = strTempoD

                    If x = intLenghtTexto Then
                        intTemp = (x - Len(RTrim(strTempoD)))
                    Else
                        intTemp = (x - Len(RTrim(strTempoD))) - 1
                    End If

                    AtualizaArrayCifraPosicao()
                    strTempoD = ""

                End If

            Else
                strTempoD += Trim(letra)

            End If

        Next
    End Sub
    ''' <summary>
    ''' Keeps each non-blank title line as typed, leading spaces included. Blank lines are dropped.
    ''' </summary>
    Private Sub AConverterTituloParaArray()
        Dim arrLinha() As String, x As Integer
        Dim strTexto As String

        arrTitulo.Clear()
        arrLinha = frmTitulo.rchTexto.Lines

        For x = 0 To arrLinha.GetUpperBound(0)
            strTexto = arrLinha.GetValue(x)
            strTexto = Trim(strTexto)

            If strTexto = "" Then
            Else
                arrTitulo.Add(arrLinha.GetValue(x))
            End If

        Next x
    End Sub
    ''' <summary>
    ''' Identical to AConverterTituloParaArray.
    ''' </summary>
    Private Sub ConverterTituloParaArray()
        Dim arrLinha() As String, x As Integer
        Dim strTexto As String

        arrTitulo.Clear()
        arrLinha = frmTitulo.rchTexto.Lines

        For x = 0 To arrLinha.GetUpperBound(0)
            strTexto = arrLinha.GetValue(x)
            strTexto = Trim(strTexto)

            If strTexto = "" Then
            Else
                arrTitulo.Add(arrLinha.GetValue(x))
            End If

        Next x
    End Sub
    ''' <summary>
    ''' Copies every original line, blank ones too, without clearing first. AConverterTxtParaCfr
    ''' clears arrTextoOriginal before calling it. PrintPage later prints exactly these lines.
    ''' </summary>
    Private Sub AConverterTextoOriginalParaArray()
        Dim arrLinha() As String, x As Integer

        arrLinha = frmTextoOriginal.rchTexto.Lines

        For x = 0 To arrLinha.GetUpperBound(0)
            arrTextoOriginal.Add(arrLinha.GetValue(x))
        Next x

    End Sub
    Private Sub ConverterTextoOriginalParaArray()
        Dim arrLinha() As String, x As Integer

        arrLinha = frmTextoOriginal.rchTexto.Lines

        For x = 0 To arrLinha.GetUpperBound(0)
            arrTextoOriginal.Add(arrLinha.GetValue(x))
        Next x

    End Sub

    Private Sub tlbMdi_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    End Sub
    ''' <summary>
    ''' Writes a box's text to FilePath, asking first if the file exists; No is the default button.
    ''' On success strPathNome becomes FilePath and True is returned. A declined overwrite or an
    ''' IOException returns False and leaves strPathNome as it was.
    ''' </summary>
    Public Function SalvarRichToFile(ByVal RichName As RichTextBox, ByVal FilePath As String) As Boolean
        'salvar o nome do arquivo como Strpathnome
        Dim fi As System.IO.FileInfo = New System.IO.FileInfo(FilePath)

        If fi.Exists Then

            Dim strFile As String
            ' The prompt names strUltimoPathUsado, which SalvarTextoOriginal sets to this same
            ' FilePath just before the call.
            strFile = strUltimoPathUsado & vbCrLf & " já existe!!!" & vbCrLf & "Sobreescrever...?"
            Dim resp As MsgBoxResult = MsgBox(strFile, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2, "O Arquivo já existe...")
            If resp = MsgBoxResult.Yes Then
                'grava e sai
            Else
                'sem gravar sai da Function
                Return False
            End If
        End If

        Try
            ' Only IOException is caught. Other exceptions from the write reach the caller.
            ' Written in the encoding LoadFile reads back (ArquivoTxt): Mono's SaveFile writes
            ' PlainText as ASCII and loses every accented letter.
            System.IO.File.WriteAllText(FilePath, RichName.Text, System.Text.Encoding.Default)
            'gravou sem problemas
        Catch IOe As System.IO.IOException
            MsgBox("ERRO ao Gravar o arquivo: " & vbCrLf & FilePath & vbCrLf & IOe.Message, MsgBoxStyle.Critical, "Erro de Gravação...")
            Return False
        Finally
        End Try

        strPathNome = FilePath

        Return True

    End Function
    ''' <summary>
    ''' Save As loop for the original text. A dialog closed with an empty name opens again. Cancel
    ''' returns False and re-enables the save controls. A chosen name ends in True or False
    ''' depending on SalvarRichToFile. The dialog's own overwrite prompt is off because
    ''' SalvarRichToFile asks itself.
    ''' </summary>
    Public Function SalvarTextoOriginal() As Boolean

        Dim FileOK As Boolean = False

        While Not FileOK
            Dim SaveFileDialog1 As New SaveFileDialog

            SaveFileDialog1.DefaultExt = "*.txt"
            SaveFileDialog1.Filter = "Todos os arquivos(*.*)|*.*|Arquivos de texto(*.txt)|*.txt"
            SaveFileDialog1.FilterIndex = 2
            SaveFileDialog1.Title = "Salvar o TextoOriginal..."
            SaveFileDialog1.InitialDirectory = strUltimoPathUsado
            SaveFileDialog1.OverwritePrompt = False

            Dim UltimoCriado As Boolean
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                If SaveFileDialog1.FileName.Length > 0 Then
                    strUltimoPathUsado = SaveFileDialog1.FileName

                    ' strUltimoPathUsado keeps the full file name. The next dialogs get it as
                    ' InitialDirectory, and the recent list gets it below.
                    retornoSalvarRichToFile = SalvarRichToFile(frmTextoOriginal.rchTexto, strUltimoPathUsado)

                    If retornoSalvarRichToFile Then
                        textoOriginalAlterado = False

                        ' The file is already written at this point, so the save succeeded. The
                        ' recent list is updated only if CifraGrafica.ult can be read or created.
                        UltimoCriado = LerCriarCGUlt()
                        If UltimoCriado Then
                        Else
                            Return True
                        End If

                        'Acrescenta o path acima...
                        AddUltimoPath(strUltimoPathUsado)
                        'Retira o mais antigo e acrescenta o mais recente no topo
                        MenuArquivosRecentes()
                        'Grava o cfrUltCG com arrUltimos.
                        SalvarCGUlt()

                        Return True
                    Else
                        Return False
                    End If

                Else
                    ' With an empty name there is nothing to save, so the While shows the dialog
                    ' again.
                    FileOK = False
                End If

            Else
                tstSalvar.Enabled = True
                mnuSalvarTexto.Enabled = True
                FileOK = True
                Return False

            End If
        End While


    End Function
    Private Sub mnuSalvarTexto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalvarTexto.Click
        SalvarTextoOriginal()

    End Sub
    ''' <summary>
    ''' Closing first asks about unsaved changes. Cancel or a failed save sets e.Cancel, keeps the
    ''' program open and leaves saving available. Otherwise fimOk is set to True and every MDI child
    ''' is closed before the main form closes.
    ''' </summary>
    Private Sub mdiCifra_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If SalvarTextoOriginalAlterado(textoOriginalAlterado) Then

        Else
            e.Cancel = True
            tstSalvar.Enabled = True
            mnuSalvarTexto.Enabled = True
            Exit Sub
        End If

        For Each ChildForm As Form In Me.MdiChildren
            ' fimOk is set before each child's Close. The new, load and open paths set it back to
            ' False.
            fimOk = True
            ChildForm.Close()
        Next

        e.Cancel = False

    End Sub
    Private Sub mnuSair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each recent-entry handler passes its own index of arrUltimo through the shared strTemp.
    ''' Index 0 is the top entry.
    ''' </summary>
    Private Sub mnuUm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(0)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuAbrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbrir.Click
        'subrotina AbrirTextoCifra
        AbrirTextoCifra()

    End Sub
    ''' <summary>
    ''' Open flow: offer to save unsaved changes, loop the open dialog until an existing file is
    ''' chosen or the user cancels, then clear the windows and load the file by its extension.
    ''' Cancelling at any point leaves the current text untouched.
    ''' </summary>
    Public Sub AbrirTextoCifra()

        ' A box with fewer than two visible characters counts as empty. Its change flag is
        ' dropped, and no save prompt appears.
        If RichTextIsNihil(frmTextoOriginal.rchTexto) Then textoOriginalAlterado = False

        If textoOriginalAlterado Then
            ' Same combined style as in NovoTextoOriginal: the buttons come out as YesNoCancel.
            Dim resp As MsgBoxResult = MsgBox( _
            "O Texto Original foi modificado!" & vbCrLf & "Salva?????", MsgBoxStyle.Information Or MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore, _
            "Texto Original Modificado...")

            If resp = MsgBoxResult.Yes Then
                'Acção salva antes de abrir...
                If Not SalvarTextoOriginal() Then Exit Sub

            ElseIf resp = MsgBoxResult.No Then
                textoOriginalAlterado = False

            ElseIf resp = MsgBoxResult.Cancel Then
                Exit Sub

            End If

        End If

        noMoreShow = False
        stopCifra = False
        frmMsgErro.chkNoMore.Checked = False

        Dim strExtensao As String = String.Empty
        Dim myVez, valorCheckRadio As Boolean

        myVez = False
        Dim isLiberado As Boolean = False

        While Not myVez
            Dim openFileDialog1 As New OpenFileDialog

            openFileDialog1.Filter = "Arquivos CifraGrafica(*.cfr)|*.cfr|Arquivos de texto(*.txt)|*.txt|Todos os Arquivos(*.*)|*.*"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.Title = "Abrir Arquivo..."
            openFileDialog1.InitialDirectory = strUltimoPathUsado
            ' The dialog does not check whether the file exists; the code does. A typed name that
            ' does not exist gives a message, and the dialog opens again.
            openFileDialog1.CheckFileExists = False

            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If openFileDialog1.FileName.Length > 0 Then
                    strTemp = openFileDialog1.FileName
                    Dim swExist As Boolean = System.IO.File.Exists(strTemp)

                    If Not swExist Then
                        MsgBox("Arquivo não existe!!!", MsgBoxStyle.Critical, "Arquivo inválido...")
                        myVez = False
                    Else
                        strUltimoPathUsado = openFileDialog1.FileName

                        ' The extension is the last three characters, compared case-insensitively
                        ' under Option Compare Text. Example: "Song.CFR" gives "CFR", which
                        ' matches "cfr", and "song.htm" gives "htm" and is read as plain text.
                        ' Both branches end the loop.
                        strExtensao = openFileDialog1.FileName.Substring(openFileDialog1.FileName.Length - 3)

                        If strExtensao = "cfr" Or strExtensao = "txt" Then
                            myVez = True
                        Else

                            myVez = True
                        End If
                    End If
                Else
                    myVez = False
                End If
            Else
                myVez = True
                Exit Sub
            End If
        End While


        ' Clearing happens only once a file has been chosen, just before loading.
        LimparInterface()

        If strExtensao = "txt" Then
            ArquivoTxt(strUltimoPathUsado)
        Else
            If strExtensao = "cfr" Then
                ArquivoCfr(strUltimoPathUsado)
            Else
                ArquivoTxt(strUltimoPathUsado)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reads a .cfr file, in this order: a "cifrac" line; title lines between begintitulo and
    ''' endtitulo; lyric lines between begintextocifra and endtextocifra; chord records between
    ''' begincifra and endcifra, each a "fig" line followed by local, left and top lines; and the
    ''' original text between begintextooriginal and endtextooriginal. A missing marker or an early
    ''' end of file shows the incomplete-file message and stops, leaving the windows partly filled.
    ''' </summary>
    Public Function ArquivoCfr(ByVal PathTxt As String) As Boolean
        strPathNome = PathTxt

        Dim myStr As System.IO.StreamReader
        Dim Flag As Boolean, strTempStream As String, contaLinhas As Integer
        Dim msgTemp As String = "O Arquivo está incompleto." & vbCrLf & "Tente abrir o arquivo texto original(.txt) " _
           & vbCrLf & "e fazer nova conversão, salvando-o em seguida."
        Dim MsgBoxStyle As MsgBoxStyle = MsgBoxStyle.Critical
        Dim MsgBoxTitle As String = "Arquivo Incompleto..."

        ArquivoCfr = False

        Try
            ' Reads in the system default encoding, the one SalvarRichToFile writes. The final
            ' False turns off byte-order-mark detection.
            myStr = New StreamReader(PathTxt, System.Text.Encoding.Default, False)
        Catch e As Exception
            MsgBox("Arquivo não localizado!", MsgBoxStyle.Information, "Arquivo não encontrado...")
            Return False

        End Try

        strTempStream = myStr.ReadLine
        'check magic word 'cifrac' 
        If myStr.Peek = -1 Or Not Trim(strTempStream) = "cifrac" Then
            MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
            myStr.Close()
            Exit Function
        End If

        strTempStream = myStr.ReadLine
        ' Windows and arrays are emptied only after "cifrac" is found, so a file without it leaves
        ' the current song on screen.
        frmTitulo.rchTexto.Text = ""
        frmTexto.rchTexto.Text = ""
        frmTextoOriginal.rchTexto.Text = ""

        arrTitulo.Clear()
        'check magic word 'begintitulo' 
        If myStr.Peek = -1 Or Not Trim(strTempStream) = "begintitulo" Then
            MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
            myStr.Close()
            Exit Function
        End If

        strTempStream = myStr.ReadLine

        Flag = False
        'loop reading 'endtitulo', enquanto strTemp<> 'endtitulo', stream<> null
        While Not Flag
            'End of file will occur first ?
            If myStr.Peek = -1 Then
                MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
                myStr.Close()
                Exit Function
            ElseIf Trim(strTempStream) = "endtitulo" Then
                'titulo terminou
                Flag = True
            Else
                'titulo continua sendo lido (3 espaços em branco)
                strTempStream = strTempStream.Substring(3)
                ' Each title line loses its first three characters, the indent the format puts
                ' before content. A line shorter than three characters makes Substring throw. Each
                ' line is appended after a line break, so the title window text begins with an
                ' empty line.
                arrTitulo.Add(strTempStream)
                frmTitulo.rchTexto.Text = frmTitulo.rchTexto.Text & vbCrLf & strTempStream
                strTempStream = myStr.ReadLine

            End If

        End While

        arrTextoCifra.Clear()
        strTempStream = myStr.ReadLine

        'check magic word 'begintextocifra' 
        If myStr.Peek = -1 Or Not Trim(strTempStream) = "begintextocifra" Then
            MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
            myStr.Close()
            Exit Function
        End If

        strTempStream = myStr.ReadLine

        Flag = False
        'loop reading 'endtextocifra', enquanto strTemp<> 'endtextocifra', stream<> null
        While Not Flag
            'End of file will occur first ?
            If myStr.Peek = -1 Then
                MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
                myStr.Close()
                Exit Function

            ElseIf Trim(strTempStream) = "endtextocifra" Then
                'texto da cifra terminou
                Flag = True
            Else
                'extrair 3 caractares...
                strTempStream = strTempStream.Substring(3)
                '3 espaços em branco

                arrTextoCifra.Add("")
                ' The same empty-then-lyric pair as AConverteLinhaTextoParaArray, so chord Y
                ' values read from the file point at the empty slot just before their lyric.
                arrTextoCifra.Add(strTempStream)

                strTempStream = myStr.ReadLine

            End If

        End While

        arrCifra.Clear()
        arrPosicaoX.Clear()
        arrPosicaoY.Clear()
        arrTopFigura.Clear()

        'check magic word 'begincifra' 
        strTempStream = myStr.ReadLine
        If myStr.Peek = -1 Or Not Trim(strTempStream) = "begincifra" Then
            MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
            myStr.Close()
            Exit Function

        End If

        strTempStream = myStr.ReadLine

        Flag = False
        'loop reading 'endcifra', enquanto strTemp<> 'endcifra', stream<> null
        While Not Flag
            ' The end marker is tested before the fig check, so an empty chord section (begincifra
            ' directly followed by endcifra) is accepted.
            If Trim(strTempStream) = "endcifra" Then
                'cifra terminou
                Flag = True

            Else
                'ainda com cifra...
                If myStr.Peek = -1 Or Not Trim(strTempStream) = "fig" Then
                    'arquivo terminou inesperadamente
                    MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
                    myStr.Close()
                    Exit Function
                End If

                'check magic word 'fig' 
                strTempStream = myStr.ReadLine
                ' Each "fig" is followed by three lines: local, left and top. Each has its key
                ' in characters 7 to 11 (0-based) and its value from index 15 on. A shorter
                ' line gives a shorter key, and the file is reported incomplete.
                strTemp = Mid(strTempStream, 8, 5)

                ' Peek is checked after each record line is read, so a record line may never be
                ' the last content of the file.
                If myStr.Peek = -1 Or Not Trim(strTemp) = "local" Then
                    'arquivo terminou inesperadamente
                    MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
                    myStr.Close()
                    Exit Function
                End If

                strTempStream = strTempStream.Substring(15, strTempStream.Length - 15)

                ' The trimmed chord name is added both to arrCifra and to arrCifraOriginal.
                arrCifra.Add(Trim(strTempStream))
                arrCifraOriginal.Add(Trim(strTempStream))

                strTempStream = myStr.ReadLine
                strTemp = Mid(strTempStream, 8, 5)

                If myStr.Peek = -1 Or Not Trim(strTemp) = "left" Then
                    'arquivo terminou inesperadamente
                    MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
                    myStr.Close()
                    Exit Function
                End If

                strTempStream = strTempStream.Substring(15, strTempStream.Length - 15)

                ' Positions are stored as the trimmed strings read from the file, not as numbers
                ' as in conversion.
                arrPosicaoX.Add(Trim(strTempStream))

                strTempStream = myStr.ReadLine
                strTemp = Mid(strTempStream, 8, 5)

                If myStr.Peek = -1 Or Not Trim(strTemp) = "top" Then
                    'arquivo terminou inesperadamente
                    MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
                    myStr.Close()
                    Exit Function
                End If

                strTempStream = strTempStream.Substring(15, strTempStream.Length - 15)
                arrPosicaoY.Add(Trim(strTempStream))

                ' One empty arrTopFigura entry per chord keeps that list index-aligned with
                ' arrCifra and the two position lists.
                arrTopFigura.Add("")

                ' The line after top must be either the next "fig" or "endcifra".
                strTempStream = myStr.ReadLine

            End If

        End While

        arrTextoOriginal.Clear()
        strTempStream = myStr.ReadLine
        'check magic word 'begintextooriginal' 
        If myStr.Peek = -1 Or Not Trim(strTempStream) = "begintextooriginal" Then
            MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
            myStr.Close()
            Exit Function

        End If

        strTempStream = myStr.ReadLine

        Flag = False
        frmTextoOriginal.Text = "Texto Original * " & strPathNome
        'loop reading 'endtextooriginal', enquanto strTemp<> 'endtextooriginal', stream<> null
        While Not Flag
            ' Original lines are kept as read, blank ones included, and each is added to the
            ' window followed by a line break.
            If Trim(strTempStream) = "endtextooriginal" Then
                'texto original terminou
                Flag = True
            Else
                'End of file will occur first ?
                If myStr.Peek = -1 Then
                    MsgBox(msgTemp, MsgBoxStyle, MsgBoxTitle)
                    myStr.Close()
                    Exit Function
                End If

                arrTextoOriginal.Add(strTempStream)
                frmTextoOriginal.rchTexto.Text &= (strTempStream) _
                & vbCrLf
                strTempStream = myStr.ReadLine

            End If

        End While

        myStr.Close()

        Dim localizador, strLinha As String
        ' The first lyric row (index 1, after its empty slot) is searched for among the original
        ' lines, comparing trimmed text. If arrTextoCifra has fewer than two entries, localizador
        ' stays Nothing and no line matches. When the loop ends without a match, transporte stays
        ' False.
        If arrTextoCifra.Count > 1 Then localizador = arrTextoCifra(1).ToString
        Dim transporte As Boolean = False
        Dim contador As Integer

        For contador = 0 To arrTextoOriginal.Count - 1

            strLinha = arrTextoOriginal(contador).ToString

            If localizador IsNot Nothing AndAlso Trim(strLinha) = Trim(localizador) Then

                transporte = True
                Exit For

            End If

        Next

        If transporte Then
            ' Starts one line before the match, so the chord line above the first lyric is
            ' also copied, or at the first line when the lyric is first. Blank lines are
            ' dropped. If no line matches, or there is no lyric, the convert window stays empty.
            For x As Integer = Math.Max(contador - 1, 0) To arrTextoOriginal.Count - 1

                strLinha = arrTextoOriginal(x).ToString

                If Trim(strLinha) = "" Then
                Else
                    frmTexto.rchTexto.Text &= (strLinha) _
                    & vbCrLf
                End If

            Next
        End If

        ' Clears the song and file names and enables the edit, print and convert commands, as
        ' ArquivoTxt also does.
        fimOk = False
        strNomeArquivo = ""
        strNomeMusica = ""

        mnuSalvarTexto.Enabled = True
        mnuImprimir.Enabled = True
        mnuDesfazer.Enabled = True
        mnuCopiar.Enabled = True
        mnuColar.Enabled = True
        mnuCortar.Enabled = True
        mnuLocalizar.Enabled = True
        mnuConverter.Enabled = True
        mnuAumentar.Enabled = True

        tstSalvar.Enabled = True
        tstImprimir.Enabled = True
        tstConverter.Enabled = True

        textoOriginalAlterado = False
        strUltimoPathUsado = PathTxt

        frmTextoOriginal.WindowState = FormWindowState.Normal
        frmTitulo.WindowState = FormWindowState.Normal
        frmTexto.WindowState = FormWindowState.Normal


        Dim criado As Boolean
        ' If CifraGrafica.ult can be neither read nor created, the function leaves here and the
        ' chart is not shown. Otherwise the path goes to the top of the recent list, the menu and
        ' file are updated, and AMostrarCifraGrafica then shows the arrays read above.
        criado = LerCriarCGUlt()

        If criado Then
            'Acrescenta o path acima...
            AddUltimoPath(PathTxt)
            'Retira o mais antigo e acrescenta o mais recente no topo
            MenuArquivosRecentes()
            'Grava o cfrUltCG com arrUltimos.
            SalvarCGUlt()
        Else
            Exit Function
        End If

        AMostrarCifraGrafica()

    End Function
    ''' <summary>
    ''' Loads any file as plain text into the original window only. The title and convert windows
    ''' are emptied and no arrays are filled, so the user pastes the parts in and converts. A load
    ''' error shows a message and returns False. True is returned only after the recent list is
    ''' updated.
    ''' </summary>
    Public Function ArquivoTxt(ByVal PathTxt As String) As Boolean


        Try
            frmTextoOriginal.rchTexto.LoadFile(PathTxt, RichTextBoxStreamType.PlainText)

        Catch ex As Exception
            MsgBox("Arquivo não pode ser aberto por este programa...", MsgBoxStyle.Critical, "Arquivo não reconhecido...")
            Return False
        End Try

        frmTextoOriginal.Text = "Texto Original * " & PathTxt
        strPathNome = PathTxt
        ' strPathNome ends up as "cifras convertidas de " plus the path, a label rather than a
        ' file name. The window title keeps the bare path.
        strPathNome = "cifras convertidas de " & PathTxt
        textoOriginalAlterado = False
        fimOk = False

        frmTexto.rchTexto.Text = ""
        frmTitulo.rchTexto.Text = ""

        strNomeArquivo = ""
        strNomeMusica = ""

        mnuSalvarTexto.Enabled = True
        mnuImprimir.Enabled = True
        mnuDesfazer.Enabled = True
        mnuCopiar.Enabled = True
        mnuColar.Enabled = True
        mnuCortar.Enabled = True
        mnuLocalizar.Enabled = True
        mnuConverter.Enabled = True
        mnuAumentar.Enabled = True

        tstSalvar.Enabled = True
        tstImprimir.Enabled = True
        tstConverter.Enabled = True

        textoOriginalAlterado = False
        strUltimoPathUsado = PathTxt

        'tamanho das tres janelas
        frmTextoOriginal.WindowState = FormWindowState.Normal
        frmTitulo.WindowState = FormWindowState.Normal
        frmTexto.WindowState = FormWindowState.Normal

        Dim criado As Boolean

        criado = LerCriarCGUlt()
        If criado Then

        Else
            Exit Function
        End If

        'Acrescenta o path acima...
        AddUltimoPath(PathTxt)
        'Retira o mais antigo e acrescenta o mais recente no topo
        MenuArquivosRecentes()
        'Grava o cfrUltCG com arrUltimos.
        SalvarCGUlt()
        Return True
    End Function
    ''' <summary>
    ''' Opens a file by its last three characters, like AbrirTextoCifra, but without the save prompt
    ''' or the clearing step: both loaders empty and refill the windows themselves. Anything not
    ''' ending in cfr is read as text, and a missing file ends in the loader's own error message.
    ''' </summary>
    Public Sub AbreArquivoRecente(ByVal PathText As String)
        Dim Extensao As String

        ' An entry that holds no file yet opens nothing.
        If PathText = "" Then Exit Sub
        ' A path shorter than three characters makes Substring throw. An empty path never reaches
        ' this line.
        Extensao = PathText.Substring(PathText.Length - 3)

        If Extensao = "cfr" Or Extensao = "txt" Then
        Else
        End If

        If Extensao = "txt" Then
            ArquivoTxt(PathText)
        Else
            If Extensao = "cfr" Then
                ArquivoCfr(PathText)
            Else
                ArquivoTxt(PathText)
            End If
        End If
    End Sub
    Public Sub ArquivosRecentes(ByVal PathTxt As String)
    End Sub
    Public Function ZZCodigoEliminado() As Boolean
    End Function
    Private Sub mnuDois_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(1)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuTres_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(2)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuQuatro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(3)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuCinco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(4)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuSeis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(5)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuSete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(6)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuOito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(7)
        AbreArquivoRecente(strTemp)
    End Sub
    Private Sub mnuNove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        strTemp = arrUltimo.GetValue(8)
        AbreArquivoRecente(strTemp)
    End Sub
    ''' <summary>
    ''' Returns True while the box holds fewer than two visible characters in total, counted over
    ''' trimmed lines. Example: "a" alone counts as empty, but "a" on one line and "b" on another
    ''' does not. Callers use this to skip save prompts when there is nothing to keep.
    ''' </summary>
    Public Function RichTextIsNihil(ByVal rich As RichTextBox) As Boolean
        Dim linhasAcople() As String, x, ContaLinhas As Integer, tempRecebido As String

        linhasAcople = rich.Lines

        For x = 0 To linhasAcople.Length - 1

            tempRecebido = Convert.ToString(linhasAcople.GetValue(x))
            tempRecebido = Trim(tempRecebido)
            ContaLinhas += tempRecebido.Length

            If ContaLinhas >= 2 Then
                Return False
            End If

        Next x

        Return True

    End Function
    Public Function SalvarTextoOriginalAlterado(ByVal txtOrigAlt As Boolean) As Boolean
        'subrotina para salvar caso alterado
        'se TextoOriginal em branco, retorna true
        'se 'txtOrigAlt' False, retorna true
        'se 'txtOrigAlt' True, pergunta se quer salvar:
        ' Yes -> retorna o resultado de SalvarTextoOriginal
        ' No -> retorna true
        ' Cancel -> retorna false
        Dim BrancoOrig As Boolean

        BrancoOrig = RichTextIsNihil(frmTextoOriginal.rchTexto)

        If BrancoOrig Then
            Return True
        ElseIf txtOrigAlt Then
            Dim strFile, strTitle As String

            strFile = "O Texto Original foi modificado!" & vbCrLf & "Salva?????"
            strTitle = "Texto Original Modificado..."

            ' Critical (16) Or 1 Or 2 gives 19. Its button part is 3, which is YesNoCancel,
            ' matching the three answers tested below.
            Dim resp As MsgBoxResult = MsgBox(strFile, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore, strTitle)
            If resp = MsgBoxResult.Yes Then
                'Ação salva antes de... 
                retornoSalvarTextoOriginal = SalvarTextoOriginal()
                If retornoSalvarTextoOriginal Then
                    Return True
                Else
                    Return False
                End If

            ElseIf resp = MsgBoxResult.No Then
                ' No also clears the shared change flag, so later prompts do not ask again about
                ' the same text.
                textoOriginalAlterado = False
                Return True

            ElseIf resp = MsgBoxResult.Cancel Then
                Return False

            End If
        Else : Return True
        End If


    End Function
    ''' <summary>
    ''' A conversion from the menu always starts with no key change, so intAlteraTom and tomAlterado
    ''' from an earlier run do not carry over.
    ''' </summary>
    Private Sub mnuConverter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConverter.Click
        intAlteraTom = 0
        tomAlterado = False

        AConverterTxtParaCfr()
    End Sub
    Private Sub mnuPrincipal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrincipal.Click
        Help.ShowHelp(Me, strPathApp & "\cifraGrafica.chm")
    End Sub
    ''' <summary>
    ''' The modal frmAlteraTom dialog opens after the reset, and conversion runs once it closes,
    ''' whatever the user chose in it.
    ''' </summary>
    Private Sub mnuAumentar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAumentar.Click

        intAlteraTom = 0
        tomAlterado = False
        frmAlteraTom.ShowDialog()


        AConverterTxtParaCfr()
    End Sub
    Private Sub mnuDiminuir_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        intAlteraTom = 0
        tomAlterado = False
        frmAlteraTom.ShowDialog()

        AConverterTxtParaCfr()
    End Sub
    Private Sub mnuSobre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSobre.Click
        frmSobreCG.Text = "CifraGrafica  *  Editor/Conversor de Cifras"
        Me.StartPosition = FormStartPosition.CenterScreen
        frmSobreCG.ShowDialog()
    End Sub
    ''' <summary>
    ''' The chord dictionary is a separate help file, dicChords.chm, in the program folder.
    ''' </summary>
    Private Sub mnuDicionario_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDicionario.Click
        Help.ShowHelp(Me, strPathApp & "\dicChords.chm")
    End Sub
    Private Sub MenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem32.Click

    End Sub
    ''' <summary>
    ''' Lists the stored chords whose names start with A by passing the pattern "A*" to
    ''' APesquisarAcordesIguaisArrayArquivo. Nothing is shown when it finds none. mnuB to mnuG do
    ''' the same for their letters.
    ''' </summary>
    Private Sub mnuA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuA.Click
        Dim Searchword As String = "A*", cifrasEncontrados As ArrayList
        cifrasEncontrados = APesquisarAcordesIguaisArrayArquivo(Searchword)

        If cifrasEncontrados.Count > 0 Then
            AMostrarCifrasPesquisadas(cifrasEncontrados, "A - Acordes de Lá")
        End If
    End Sub
    Private Sub mnuB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuB.Click
        Dim Searchword As String = "B*", cifrasEncontrados As ArrayList
        cifrasEncontrados = ModuleCifra.APesquisarAcordesIguaisArrayArquivo(Searchword)

        If cifrasEncontrados.Count > 0 Then
            AMostrarCifrasPesquisadas(cifrasEncontrados, "B - Acordes de Si")
        End If

    End Sub
    Private Sub mnuC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuC.Click

        Dim Searchword As String = "C*", cifrasEncontrados As ArrayList
        cifrasEncontrados = APesquisarAcordesIguaisArrayArquivo(Searchword)

        If cifrasEncontrados.Count > 0 Then
            AMostrarCifrasPesquisadas(cifrasEncontrados, "C - Acordes de Dó")
        End If

    End Sub
    Private Sub mnuD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuD.Click

        Dim Searchword As String = "D*", cifrasEncontrados As ArrayList
        cifrasEncontrados = APesquisarAcordesIguaisArrayArquivo(Searchword)

        If cifrasEncontrados.Count > 0 Then
            AMostrarCifrasPesquisadas(cifrasEncontrados, "D - Acordes de Ré")
        End If

    End Sub
    Private Sub mnuE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuE.Click
        Dim Searchword As String = "E*", cifrasEncontrados As ArrayList
        cifrasEncontrados = APesquisarAcordesIguaisArrayArquivo(Searchword)

        If cifrasEncontrados.Count > 0 Then
            AMostrarCifrasPesquisadas(cifrasEncontrados, "E - Acordes de Mi")
        End If

    End Sub
    Private Sub mnuF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuF.Click

        Dim Searchword As String = "F*", cifrasEncontrados As ArrayList
        cifrasEncontrados = APesquisarAcordesIguaisArrayArquivo(Searchword)

        If cifrasEncontrados.Count > 0 Then
            AMostrarCifrasPesquisadas(cifrasEncontrados, "F - Acordes de Fá")
        End If

    End Sub
    Private Sub mnuG_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuG.Click

        Dim Searchword As String = "G*", cifrasEncontrados As ArrayList
        cifrasEncontrados = APesquisarAcordesIguaisArrayArquivo(Searchword)

        If cifrasEncontrados.Count > 0 Then
            AMostrarCifrasPesquisadas(cifrasEncontrados, "G - Acordes de Sol")
        End If

    End Sub
    ''' <summary>
    ''' Whenever the main window gets focus, the cursor goes back to the default arrow.
    ''' </summary>
    Private Sub mdiCifra_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills the find-and-replace form from the focused control of the active child. The shared
    ''' rchTemp is pointed at that control, so a rewrap (mnuLarguraA4, mnuLinhaInteira) must replace
    ''' rchTemp before writing to it. If the focused control is not a RichTextBox, the implicit cast
    ''' throws, the empty Catch takes it, and the command does nothing.
    ''' </summary>
    Private Sub mnuLocalizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLocalizar.Click
        Dim frmAtivoSubst As Form = ActiveMdiChild

        If Not frmAtivoSubst Is Nothing Then
            With frmAtivoSubst
                Try
                    rchTemp = .ActiveControl
                    If Not rchTemp Is Nothing Then
                        frmTemp.txtLocalizar.Text = rchTemp.SelectedText
                        frmTemp.txtSubstituir.Text = ""
                        frmTemp.Show()
                    End If
                Catch
                End Try
            End With
        End If
    End Sub
    ''' <summary>
    ''' The edit commands act on the focused control of the active child through an implicit cast to
    ''' RichTextBox. With no child, no focused control, or a control of another type (the cast
    ''' throws into the empty Catch), they do nothing.
    ''' </summary>
    Private Sub mnuCopiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopiar.Click

        Dim frmAtivoSubst As Form = ActiveMdiChild
        Dim rchAtivo As RichTextBox

        If Not frmAtivoSubst Is Nothing Then
            With frmAtivoSubst
                Try
                    rchAtivo = .ActiveControl
                    If Not rchAtivo Is Nothing Then
                        Clipboard.SetDataObject(rchAtivo.SelectedText)
                    End If
                Catch
                End Try
            End With
        End If

    End Sub
    ''' <summary>
    ''' Pastes plain text only, replacing the current selection. Formatting on the clipboard is not
    ''' used.
    ''' </summary>
    Private Sub mnuColar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColar.Click

        Dim frmAtivoSubst As Form = ActiveMdiChild
        Dim rchAtivo As RichTextBox

        If Not frmAtivoSubst Is Nothing Then
            With frmAtivoSubst
                Try
                    rchAtivo = .ActiveControl
                    If Not rchAtivo Is Nothing Then
                        Dim ObjDataTemp As System.Windows.Forms.IDataObject

                        ObjDataTemp = Clipboard.GetDataObject()
                        If (ObjDataTemp.GetDataPresent(DataFormats.Text)) Then
                            rchAtivo.SelectedText = ObjDataTemp.GetData(DataFormats.Text).ToString
                        End If

                    End If
                Catch
                End Try
            End With
        End If
    End Sub
    Private Sub mnuCortar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCortar.Click

        Dim frmAtivoSubst As Form = ActiveMdiChild
        Dim rchAtivo As RichTextBox

        If Not frmAtivoSubst Is Nothing Then
            With frmAtivoSubst
                Try
                    rchAtivo = .ActiveControl
                    If Not rchAtivo Is Nothing Then
                        Clipboard.SetDataObject(rchAtivo.SelectedText)
                        rchAtivo.SelectedText = ""
                    End If
                Catch
                End Try
            End With
        End If
    End Sub
    Private Sub mnuDesfazer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDesfazer.Click

        Dim frmAtivoSubst As Form = ActiveMdiChild
        Dim rchAtivo As RichTextBox

        If Not frmAtivoSubst Is Nothing Then
            With frmAtivoSubst
                Try
                    rchAtivo = .ActiveControl
                    If Not rchAtivo Is Nothing Then
                        If rchAtivo.CanUndo Then
                            rchAtivo.Undo()
                        End If
                    End If
                Catch
                End Try
            End With
        End If
    End Sub
    Private Sub mnuSelecionar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelecionar.Click
        Dim frmAtivoSubst As Form = ActiveMdiChild
        Dim rchAtivo As RichTextBox

        If Not frmAtivoSubst Is Nothing Then
            With frmAtivoSubst
                Try
                    rchAtivo = .ActiveControl
                    If Not rchAtivo Is Nothing Then
                        rchAtivo.SelectAll()
                    End If
                Catch
                End Try
            End With
        End If
    End Sub
    ''' <summary>
    ''' Joins chord/lyric pairs side by side into rows of up to 80 columns. Non-blank lines are
    ''' paired in order, the first as chord and the second as lyric. A last unpaired chord line goes
    ''' to the closing call with an empty lyric. The lines as they were before the change are kept
    ''' in arrDesfazerLinha for mnuDesfazerLargura.
    ''' </summary>
    Private Sub mnuLinhaInteira_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Primeiro, Integra As Boolean
        Dim strLinhaCifra, strLinhaTexto As String, xc As Integer

        arrDesfazerLinha = frmTexto.rchTexto.Lines
        mnuDesfazerLargura.Enabled = True

        ' A new empty scratch box, as in mnuLarguraA4_Click: Localizar may point rchTemp at a text window.
        rchTemp = New RichTextBox

        Primeiro = True

        For xc = arrDesfazerLinha.GetLowerBound(0) To arrDesfazerLinha.GetUpperBound(0)
            ' Lines are right-trimmed and blank ones skipped, so pairing follows non-blank lines
            ' only. A blank line between a chord line and its lyric does not break the pair.
            strTemp = RTrim(arrDesfazerLinha.GetValue(xc))
            If strTemp = "" Then
                Continue For
            End If

            If Primeiro Then
                Primeiro = False
                strLinhaTexto = ""
                strLinhaCifra = strTemp
            Else
                Primeiro = True
                strLinhaTexto = strTemp
                AddLinhaInteiraAoTextoAConverter(strLinhaCifra, strLinhaTexto, False)
                strLinhaCifra = ""
                strLinhaTexto = ""
            End If

        Next

        ' The closing call writes out the pending row and empties the accumulators, so the next
        ' rewrap starts clean.
        AddLinhaInteiraAoTextoAConverter(strLinhaCifra, strLinhaTexto, True)

        frmTexto.rchTexto.Text = rchTemp.Text

    End Sub
    ''' <summary>
    ''' Adds one chord/lyric pair to the row held in strCifraAcumulada and strTextoAcumulado. When
    ''' the pair no longer fits in 80 columns, the row is written to rchTemp and a new one starts.
    ''' Every block written begins with a line break, so the first line of the result is empty.
    ''' </summary>
    Private Sub AddLinhaInteiraAoTextoAConverter(ByVal strLinhaCifra As String, ByVal strLinhaTexto As String, ByVal finalTexto As Boolean)
        Dim strCifraAjustada, strTextoAjustado As String, comprimento, comprimentoText As Integer

        ' An empty pair adds nothing. On the closing call it still outputs what was collected.
        If Trim(strLinhaCifra) = "" And Trim(strLinhaTexto) = "" Then
            If finalTexto And Not strCifraAcumulada = "" Then GoTo Finalizar
            Exit Sub
        End If

        strCifraAjustada = RTrim(strLinhaCifra)
        strTextoAjustado = RTrim(strLinhaTexto)
        comprimento = strCifraAjustada.Length
        comprimentoText = strTextoAjustado.Length

        Dim larguraMax, espacos2, m As Integer

        larguraMax = 80

        ' The padding after the chord line depends on its last chord. Example: a last chord "D"
        ' gets 6 - 1 = 5 spaces, and "B4/7" gets 2. A chord of 6 or more characters, such as
        ' "C#m7b5", is padded by its own length, 6. A line under 2 characters counts as a
        ' 1-character chord, so it also gets 5.
        If strCifraAjustada.Length < 2 Then
            espacos2 = 1
        Else
            espacos2 = LenghtUltimaCifra(strCifraAjustada)
        End If

        If espacos2 < 6 Then
            espacos2 = 6 - espacos2
        End If

        strCifraAjustada = strCifraAjustada.PadRight(comprimento + espacos2)
        comprimento = strCifraAjustada.Length

        ' Both lines are then padded to the longer of the two, so the chord and lyric columns stay
        ' aligned.
        If comprimento > comprimentoText Then
            strTextoAjustado = strTextoAjustado.PadRight(comprimento)
            comprimentoText = strTextoAjustado.Length
        Else
            strCifraAjustada = strCifraAjustada.PadRight(comprimentoText)
            comprimento = strCifraAjustada.Length
        End If

        comprimento = comprimentoText

        ' m is the current row width. While nothing is accumulated it stays 0, and the pair is
        ' joined after one space, so the first row of each rewrap starts with a blank column.
        ' Example: a 50-column row and a 35-column pair give 50 + 1 + 35 = 86 > 80, so the row is
        ' written and the pair starts the next row.
        If Not strCifraAcumulada = "" Then m = strCifraAcumulada.Length

        If m + 1 + comprimento > larguraMax Then
            rchTemp.Text = rchTemp.Text & vbCrLf & strCifraAcumulada & vbCrLf & strTextoAcumulado
            strCifraAcumulada = strCifraAjustada
            strTextoAcumulado = strTextoAjustado
        Else
            strCifraAcumulada = strCifraAcumulada & " " & strCifraAjustada
            strTextoAcumulado = strTextoAcumulado & " " & strTextoAjustado
        End If

' Also reached by GoTo from the empty-pair test, so a closing call with no new pair still writes
' out the row.
Finalizar:
        If finalTexto Then
            rchTemp.Text = rchTemp.Text & vbCrLf & strCifraAcumulada & vbCrLf & strTextoAcumulado
            strCifraAcumulada = ""
            strTextoAcumulado = ""
        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' A4 variant. Pairs are appended to one long chord string and one long lyric string, which are
    ''' written out in pieces of about 70 to 80 columns. A piece is written as soon as the strings
    ''' reach 70 columns. Past 80, they are cut at a column that is blank in both lines.
    ''' </summary>
    Private Sub AddLinhaInteiraLinhaQuebrada(ByVal strLinhaCifra As String, ByVal strLinhaTexto As String, ByVal finalTexto As Boolean)
        Dim strCifraAjustada, strTextoAjustado As String, comprimento, comprimentoText As Integer

        ' Closing call with an empty pair: writes out whatever is pending and clears both strings.
        ' The recursive call further down also lands here.
        If Trim(strLinhaCifra) = "" And Trim(strLinhaTexto) = "" And finalTexto Then
            If Not (strCifraQuebrada = "" And strTextoQuebrado = "") Then
                'cifra e texto
                rchTemp.Text = rchTemp.Text & vbCrLf & strCifraQuebrada & vbCrLf & strTextoQuebrado
            End If
            strCifraQuebrada = ""
            strTextoQuebrado = ""
            Exit Sub
        End If

        strCifraAjustada = RTrim(strLinhaCifra)
        strTextoAjustado = RTrim(strLinhaTexto)
        comprimento = strCifraAjustada.Length
        comprimentoText = strTextoAjustado.Length

        Dim larguraMax As Integer

        larguraMax = 80

        ' A chord line longer than its lyric gets 5 extra spaces, and the lyric is padded to
        ' match. Otherwise the chord line is padded to the lyric's length. Example: chord 12 and
        ' lyric 8 give both 17; chord 8 and lyric 30 give both 30.
        If comprimento > comprimentoText Then
            comprimento = comprimento + 5
            strCifraAjustada = strCifraAjustada & Space(5)
            strTextoAjustado = strTextoAjustado.PadRight(comprimento)
            comprimentoText = strTextoAjustado.Length
        Else
            strCifraAjustada = strCifraAjustada.PadRight(comprimentoText)
            comprimento = strCifraAjustada.Length
        End If

        strTextoQuebrado &= strTextoAjustado & " "
        strCifraQuebrada &= strCifraAjustada & " "

        Dim m As Integer = strTextoQuebrado.Length

        ' Past 80 columns, the code searches backwards from column 79 for a column that is
        ' blank in both the lyric and the chord line, so no word or chord is cut. Example:
        ' with a blank at column 74, columns 0 to 73 are output and the rest carries over. If
        ' no such column exists, nothing is output and the text keeps growing until the closing
        ' call.
        If m > 80 Then
            Dim n As Integer = strTextoQuebrado.Length
            Dim intColunaQuebra As Integer = 79
            Dim caracter As String
            Do
                caracter = strTextoQuebrado.Substring(intColunaQuebra, 1)

                If Trim(caracter) = "" Or Trim(caracter) = vbTab Then
                    Dim caracterC As String = strCifraQuebrada.Substring(intColunaQuebra, 1)
                    If Trim(caracterC) = "" Or Trim(caracterC) = vbTab Then
                        Dim strBreak1, strBreak2 As String
                        strBreak1 = strTextoQuebrado.Substring(0, intColunaQuebra)
                        strBreak2 = strCifraQuebrada.Substring(0, intColunaQuebra)
                        rchTemp.Text = rchTemp.Text & vbCrLf & strBreak2 & vbCrLf & strBreak1
                        ' The remainder starts at the blank break column itself. n, the lyric
                        ' length, also serves for the chord string, because both strings always
                        ' have equal length.
                        strTextoQuebrado = strTextoQuebrado.Substring(intColunaQuebra, n - intColunaQuebra)
                        strCifraQuebrada = strCifraQuebrada.Substring(intColunaQuebra, n - intColunaQuebra)
                        If finalTexto Then
                            rchTemp.Text = rchTemp.Text & vbCrLf & strCifraQuebrada & vbCrLf & strTextoQuebrado
                            strCifraQuebrada = ""
                            strTextoQuebrado = ""
                        End If
                        Exit Do
                    End If
                End If
                intColunaQuebra -= 1
            Loop Until intColunaQuebra < 0
            ' With no break found, the closing call still outputs the whole text and clears it.
            If finalTexto Then AddLinhaInteiraLinhaQuebrada("", "", True)
        ElseIf m >= 70 Then
            ' Between 70 and 80 columns, everything accumulated is written at once and both
            ' strings start again empty. Example: 41 pending columns plus a 35-column pair and its
            ' space give 77.
            rchTemp.Text = rchTemp.Text & vbCrLf & strCifraQuebrada & vbCrLf & strTextoQuebrado
            strCifraQuebrada = ""
            strTextoQuebrado = ""
        Else
            ' Under 70 columns the text waits for the next pair, unless this is the closing call.
            If finalTexto Then
                rchTemp.Text = rchTemp.Text & vbCrLf & strCifraQuebrada & vbCrLf & strTextoQuebrado
                strCifraQuebrada = ""
                strTextoQuebrado = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns the length of the trailing run of non-space characters, which is the last chord.
    ''' Example: "E    B4/7" gives 4, and a line with no spaces gives its whole length. Only the
    ''' space character separates here, not tabs. An empty string skips the loop and returns 0, but
    ''' the caller only passes lines of 2 or more characters.
    ''' </summary>
    Private Function LenghtUltimaCifra(ByVal strLinhaCifra As String) As Integer
        Dim strLinhaCifraTemp As String = "", caracter As String
        Dim num, cont, comprimentoCifra As Integer

        cont = 0
        comprimentoCifra = strLinhaCifra.Length

        For num = comprimentoCifra - 1 To 0 Step -1

            caracter = strLinhaCifra.Substring(num, 1)

            If caracter = " " Then
                Return strLinhaCifraTemp.Length
            Else
                strLinhaCifraTemp &= caracter

                If num = 0 Then
                    Return strLinhaCifraTemp.Length
                End If
            End If

        Next

    End Function
    Private Sub mnuLarguraA4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLarguraA4.Click

        Dim Primeiro, Integra As Boolean
        Dim strLinhaCifra, strLinhaTexto As String, xc As Integer
        Dim contalinhas, x, y As Integer

        ' Same pairing as mnuLinhaInteira_Click: the lines are saved for undo, non-blank lines
        ' alternate between chord and lyric, and each pair goes to AddLinhaInteiraLinhaQuebrada.
        ' The closing call writes out what is left.
        arrDesfazerLinha = frmTexto.rchTexto.Lines
        mnuDesfazerLargura.Enabled = True

        ' rchTemp is a shared scratch box, and Localizar points it at a text window, so a new empty
        ' one is taken for each rewrap, whose output is built by appending. Every appended block
        ' starts with a line break.
        rchTemp = New RichTextBox

        Primeiro = True

        For xc = arrDesfazerLinha.GetLowerBound(0) To arrDesfazerLinha.GetUpperBound(0)
            strTemp = RTrim(arrDesfazerLinha.GetValue(xc))
            If strTemp = "" Then
                Continue For
            End If

            If Primeiro Then
                Primeiro = False
                strLinhaTexto = ""
                strLinhaCifra = strTemp
            Else
                Primeiro = True
                strLinhaTexto = strTemp
                AddLinhaInteiraLinhaQuebrada(strLinhaCifra, strLinhaTexto, False)
                strLinhaCifra = ""
                strLinhaTexto = ""
            End If

        Next

        AddLinhaInteiraLinhaQuebrada(strLinhaCifra, strLinhaTexto, True)

        frmTexto.rchTexto.Text = rchTemp.Text

    End Sub
    ''' <summary>
    ''' Puts back the lines saved by the last rewrap and disables itself, so only one step can be
    ''' undone. A second rewrap overwrites the saved lines.
    ''' </summary>
    Private Sub mnuDesfazerLargura_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDesfazerLargura.Click
        frmTexto.rchTexto.Clear()
        frmTexto.rchTexto.Lines = arrDesfazerLinha
        mnuDesfazerLargura.Enabled = False

    End Sub
    ''' <summary>
    ''' frmSearchCifra opens without blocking, so the search stays open beside the editor.
    ''' tstPesquisar_Click does the same.
    ''' </summary>
    Private Sub mnuPesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPesquisar.Click
        frmSearchCifra.Text = "Pesquisar acorde..."
        frmSearchCifra.Show()
    End Sub
    ''' <summary>
    ''' Any exception from printing is shown as a message instead of leaving the handler.
    ''' </summary>
    Private Sub mnuImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImprimir.Click

        Try

            PrintDocumentTextoOriginal.Print()

        Catch excpt As Exception
            MsgBox("Falha na impressão. O sistema reportou:" & vbCrLf & excpt.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Prints arrTextoOriginal, the lines captured by the last conversion or .cfr load, not the
    ''' live window text. Lines start at the top-left (0, 0) in Courier New 10 and move down one
    ''' line height each. HasMorePages is left False, so all lines go on a single page.
    ''' </summary>
    Private Sub PrintDocumentTextoOriginal_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocumentTextoOriginal.PrintPage
        ' The actual printing is done here...
        ' First, create a font and brush to print with...
        Dim printFont As Font = New Font("Courier New", 10, FontStyle.Regular)
        Dim printBrush As Brush = New SolidBrush(Color.Black)

        intPosicaoX = 0
        intPosicaoY = 0
        Dim escala As Single = EscalaDaPagina(PrintDocumentTextoOriginal, e.Graphics)

        ' Print all of the text in the text box to the printer.

        Try
            'measure the number of chars to fit in 
            Dim intAltura As Integer = CInt(printFont.GetHeight(e.Graphics) / escala)

            Dim x As Integer

            'amount of lines
            For x = 0 To arrTextoOriginal.Count - 1

                strTemp = arrTextoOriginal(x).ToString
                e.Graphics.DrawString(strTemp, _
                    printFont, printBrush, intPosicaoX, intPosicaoY)
                intPosicaoX = 0
                intPosicaoY += intAltura

            Next x

            intPosicaoY += intAltura * 6

        Catch excpt As Exception
            'Okay
        End Try
        printFont.Dispose()
        printBrush.Dispose()

    End Sub
    Private Sub mnuVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVisualizar.Click
        'Invoke the Print preview nomeForm
        Try
            PrintPreviewDialogTextoOriginal.Document = PrintDocumentTextoOriginal
            ' The current controller is kept before the preview opens, so it can be put back after
            ' the dialog closes.
            Dim controlador As PrintController = PrintDocumentTextoOriginal.PrintController
            PrintPreviewDialogTextoOriginal.ShowDialog()
            ' Mono's preview leaves its own print controller on the document (.NET restores it).
            PrintDocumentTextoOriginal.PrintController = controlador
        Catch excpt As Exception
            MsgBox("The printing operation failed" & vbCrLf & excpt.Message)
        End Try


    End Sub
    Private Sub tstNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstNovo.Click
        NovoTextoOriginal()
    End Sub
    Private Sub tstAbrir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstAbrir.Click
        AbrirTextoCifra()

    End Sub
    Private Sub tstSalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstSalvar.Click
        SalvarTextoOriginal()
    End Sub
    Private Sub tstImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstImprimir.Click
        mnuImprimir_Click(sender, e)
    End Sub
    Private Sub tstConverter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstConverter.Click
        ' The wait cursor covers the conversion and is reset to the default afterwards, also when
        ' the conversion stops early with a message.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        intAlteraTom = 0
        tomAlterado = False
        AConverterTxtParaCfr()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub tstPesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstPesquisar.Click

        frmSearchCifra.Text = "Pesquisar acorde..."
        frmSearchCifra.Show()
    End Sub
    Private Sub tstSair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstSair.Click
        Me.Close()
    End Sub

    Private Sub mnuSerial_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmEntrarSerial.ShowDialog()
    End Sub
    Private Sub mnuContato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContato.Click

        frmSobre.ShowDialog()
    End Sub
    Private Sub mnuLinhas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinhas.Click
        frmLinhas.ShowDialog()
    End Sub
    ''' <summary>
    ''' The chosen song is copied to CGInicial.cfr in the program folder, which Load opens instead of
    ''' the sample. Cancel changes nothing.
    ''' </summary>
    Private Sub mnuMusicaInicial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicaInicial.Click
        Dim openFileDialog1 As New OpenFileDialog

        openFileDialog1.Filter = "Arquivos CifraGrafica(*.cfr)|*.cfr"
        openFileDialog1.Title = "Música Inicial..."
        openFileDialog1.InitialDirectory = strUltimoPathUsado

        If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' Copy overwrites any earlier CGInicial.cfr. A failure only shows a message and
                ' changes nothing else.
                System.IO.File.Copy(openFileDialog1.FileName, strPathApp & "\CGInicial.cfr", True)
            Catch ex As Exception
                MsgBox("ERRO ao Gravar o arquivo: " & vbCrLf & strPathApp & "\CGInicial.cfr" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Erro de Gravação...")
            End Try
        End If
    End Sub
    Private Sub mnuObterSerial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObterSerial.Click
        frmObterSerial.Show()
    End Sub
    Private Sub mnuEntrarSerial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEntrarSerial.Click
        frmEntrarSerial.ShowDialog()
    End Sub
    ''' <summary>
    ''' Only a valid serial hides the warning label, and this handler never shows it again.
    ''' </summary>
    Private Sub mnuSerialAtual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSerialAtual.Click
        If serialValido Then
            frmSerialAtual.lblAviso.Visible = False
        End If
        frmSerialAtual.Show()
    End Sub
    ''' <summary>
    ''' Adds one to the conversion counter and rewrites guthor.dll in the user's application-data
    ''' folder. The file is truncated when opened and gets two lines: the install number and the new
    ''' count, each character written as the hex of its character code. Example: the count "12"
    ''' becomes "3132".
    ''' </summary>
    Private Sub AddClique_GuthorDll()
        Dim strPathFile, strNumInstal, strCliques_Converter As String, z, s As Integer

        Dim pathUserData As String = System.IO.Path.GetFullPath _
        (System.Environment.GetFolderPath _
    (System.Environment.SpecialFolder.ApplicationData))

        pathUserData &= "\guthor.dll"

        Dim fsCreate As System.IO.FileStream = New System.IO.FileStream(pathUserData, System.IO.FileMode.Create, System.IO.FileAccess.Write)

        Dim arquivoUser As New System.IO.StreamWriter(fsCreate)
        strNumInstal = String.Empty

        For z = 1 To Len(strNumeroInstalacaoGuthor)
            strNumInstal &= Hex(Asc(Mid(strNumeroInstalacaoGuthor, z, 1)))
        Next

        ' This parse runs after the file was opened and truncated, and outside the Try, so a
        ' non-numeric count raises an exception to AConverterTxtParaCfr.
        s = Convert.ToInt32(strCliqueConverter)
        s += 1
        strCliqueConverter = Convert.ToString(s)

        strCliques_Converter = String.Empty
        For z = 1 To Len(strCliqueConverter)
            strCliques_Converter &= Hex(Asc(Mid(strCliqueConverter, z, 1)))
        Next

        Try
            arquivoUser.WriteLine(strNumInstal)
            arquivoUser.WriteLine(strCliques_Converter)
            arquivoUser.Close()
        Catch e As Exception
            ' If writing fails, the values in memory become the standard install number and a
            ' count one above intCliquesPermitidos. The limit check that follows in
            ' AConverterTxtParaCfr then refuses this conversion while the serial is not valid.
            strNumeroInstalacaoGuthor = strNumInstalacaoStandard
            strCliqueConverter = Convert.ToString(intCliquesPermitidos + 1)
        Finally
            arquivoUser.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the usage-tips page from the program folder in frmDicas and restores the window if it
    ''' was minimized. mnuDireito_Click does the same with direitos.htm.
    ''' </summary>
    Private Sub tstDicas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstDicas.Click
        Dim estaMinimizado As Boolean

        frmDicas.Text = "CifraGráfica - dicas de uso..."
        frmDicas.WebBrowser1.Navigate(Application.StartupPath & "\dicas.htm")
        frmDicas.Show()

        estaMinimizado = frmDicas.WindowState = FormWindowState.Minimized
        If estaMinimizado Then
            frmDicas.WindowState = FormWindowState.Normal
        Else

        End If

    End Sub
    Private Sub mnuDireito_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDireito.Click
        Dim estaMinimizado As Boolean

        frmDicas.Text = "CifraGráfica - direitos de uso do programa..."
        frmDicas.WebBrowser1.Navigate(Application.StartupPath & "\direitos.htm")
        frmDicas.Show()

        estaMinimizado = frmDicas.WindowState = FormWindowState.Minimized
        If estaMinimizado Then
            frmDicas.WindowState = FormWindowState.Normal
        Else

        End If

    End Sub
#End Region


End Class
