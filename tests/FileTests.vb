Option Compare Text
Imports System.IO

Module FileTests

    ''' <summary>
    ''' The three paths sit in the "Minhas Musicas" folder under the program's startup folder.
    ''' MusicaInicial reads the file that Cfr saves at CfrSalvo.
    ''' </summary>
    Public Musicas As String = Path.Combine(Application.StartupPath, "Minhas Musicas")
    Public CfrSalvo As String = Path.Combine(Musicas, "cancao.cfr")
    Public TxtSalvo As String = Path.Combine(Musicas, "cancao.txt")

    Sub Registrar()
        Teste("file: a converted song saved as .cfr and opened again keeps title, lyrics, chords and places", AddressOf Cfr)
        Teste("file: the original text saved as .txt with its accents, asked before overwriting, and opened again", AddressOf Txt)
        Teste("file: a missing file and a .cfr cut short give their messages, the program goes on", AddressOf Incompleto)
        Teste("file: the recent list puts the last file on top once, an entry reopens its file, an empty one nothing", AddressOf Recentes)
        Teste("file: Música Inicial copies the chosen song to CGInicial.cfr, Cancel changes nothing", AddressOf MusicaInicial)
        Teste("file: Novo, Abrir and closing ask to save a changed original text, Cancel there or in the save dialog keeps it", AddressOf PerguntaSalvar)
        Teste("file: saving a converted song is refused past 70 conversions without a serial", AddressOf SalvarLimite)
    End Sub

    ''' <summary>
    ''' Activating the window and setting SelectedText inserts at the caret, as typing would.
    ''' PerguntaSalvar uses it where the change must set textoOriginalAlterado, and checks the flag
    ''' right after.
    ''' </summary>
    Sub Digitar(ByVal janela As Form, ByVal rch As RichTextBox, ByVal texto As String)
        janela.Activate()
        rch.SelectedText = texto
    End Sub

    Sub Cfr()
        Dim titulo, letras, cifras, colunas, linhas As String
        ' Deleting first means the later reads come from the file this run saves.
        File.Delete(CfrSalvo)
        frmTextoOriginal.rchTexto.Text = "  Minha Canção" & vbCrLf & vbCrLf & ConvertTests.Cancao
        ' The title given is two lines, the name and "(autor)", both indented by two spaces.
        Converter("  Minha Canção" & vbCrLf & "  (autor)", ConvertTests.Cancao, Sub(f)
                                                                              ' The handler for the save dialog, which picks
                                                                              ' CfrSalvo, is registered before the click that
                                                                              ' opens the dialog.
                                                                              Esperar(Function(g) g.Text = "SALVAR Música com Cifra Grafica...", Arquivo(CfrSalvo))
                                                                              frmCifraA.mnuSalvar.PerformClick()
                                                                              f.Close()
                                                                          End Sub)
        ' The arrays are captured after saving so they can be compared once the file has been
        ' reopened.
        titulo = ConvertTests.Juntar(arrTitulo)
        letras = ConvertTests.Juntar(arrTextoCifra)
        cifras = ConvertTests.Juntar(arrCifra)
        colunas = ConvertTests.Juntar(arrPosicaoX)
        linhas = ConvertTests.Juntar(arrPosicaoY)
        ' The first line of a .cfr is the marker "cifrac", the same line the hand-written files in
        ' Incompleto begin with.
        Igual("cifrac", File.ReadAllLines(CfrSalvo)(0), "format")

        ' Clearing the interface and arrCifra means the reopened values must come from the file,
        ' not from what was left in memory.
        Janela.LimparInterface()
        arrCifra.Clear()
        Esperar(Function(g) g.Text = "Abrir Arquivo...", Arquivo(CfrSalvo))
        ' A second handler waits for the converted window that the opened .cfr shows. It compares
        ' each array with its snapshot, then closes the window.
        Esperar(Function(g) g Is frmCifraA, Sub(g)
                                                Igual(titulo, ConvertTests.Juntar(arrTitulo), "title")
                                                Igual(letras, ConvertTests.Juntar(arrTextoCifra), "lyrics")
                                                Igual(cifras, ConvertTests.Juntar(arrCifra), "chords")
                                                Igual(colunas, ConvertTests.Juntar(arrPosicaoX), "columns")
                                                Igual(linhas, ConvertTests.Juntar(arrPosicaoY), "lines")
                                                Verdade(Figura(6) IsNot Nothing, "diagrams drawn")
                                                g.Close()
                                            End Sub)
        Janela.tstAbrir.PerformClick()
        Confirmar()
        ' Opening the .cfr also fills the title window and the text-to-convert window, which start
        ' with the indented name and the song's first chord line.
        Verdade(frmTitulo.rchTexto.Text.Contains("  Minha Canção"), "title window")
        Verdade(frmTexto.rchTexto.Text.StartsWith("Am      F#m"), "text to convert window")
    End Sub

    Sub Txt()
        ' Text with ç, ã, é, ó and ô is saved and read back with File.ReadAllLines, which honours
        ' a byte-order mark and otherwise reads UTF-8. The accents must come back exactly.
        File.Delete(TxtSalvo)
        frmTextoOriginal.rchTexto.Text = "Am  E" & vbCrLf & "canção é só, avô"
        Esperar(Function(g) g.Text = "Salvar o TextoOriginal...", Arquivo(TxtSalvo))
        Janela.mnuSalvarTexto.PerformClick()
        Confirmar()
        Igual("Am  E|canção é só, avô", String.Join("|", File.ReadAllLines(TxtSalvo)), "saved text")
        Esperar(Function(g) g.Text = "Abrir Arquivo...", Arquivo(TxtSalvo))
        Janela.mnuAbrir.PerformClick()
        Confirmar()
        Igual("Am  E|canção é só, avô", String.Join("|", frmTextoOriginal.rchTexto.Lines), "opened again with its accents")

        frmTextoOriginal.rchTexto.Text = "outra"
        Esperar(Function(g) g.Text = "Salvar o TextoOriginal...", Arquivo(TxtSalvo))
        ' The overwrite question is answered No first, so the file must keep the accented text.
        ' The next round answers Yes, and "outra" replaces it.
        Responder("O Arquivo já existe...", DialogResult.No)
        Janela.tstSalvar.PerformClick()
        Confirmar()
        Igual("Am  E|canção é só, avô", String.Join("|", File.ReadAllLines(TxtSalvo)), "kept after No")
        Esperar(Function(g) g.Text = "Salvar o TextoOriginal...", Arquivo(TxtSalvo))
        Responder("O Arquivo já existe...", DialogResult.Yes)
        Janela.tstSalvar.PerformClick()
        Confirmar()
        Igual("outra", String.Join("|", File.ReadAllLines(TxtSalvo)), "overwritten after Yes")

        ' A file written by the test itself is opened. It replaces the original text, empties the
        ' text to convert and leaves textoOriginalAlterado False.
        File.WriteAllText(TxtSalvo, "Dm  G" & vbCrLf & "texto lido")
        Esperar(Function(g) g.Text = "Abrir Arquivo...", Arquivo(TxtSalvo))
        Janela.mnuAbrir.PerformClick()
        Confirmar()
        Igual("Dm  G|texto lido", String.Join("|", frmTextoOriginal.rchTexto.Lines), "opened text")
        Igual("", frmTexto.rchTexto.Text, "text to convert emptied")
        Igual(False, textoOriginalAlterado, "not changed")
    End Sub

    Sub Incompleto()
        ' The path points to a file that is not there. The "Arquivo inválido..." message is
        ' answered OK, and the following Abrir Arquivo... dialog is cancelled.
        Dim falta As String = Path.Combine(Musicas, "nao-existe.cfr")
        Esperar(Function(g) g.Text = "Abrir Arquivo...", Arquivo(falta))
        Responder("Arquivo inválido...", DialogResult.OK)
        Responder("Abrir Arquivo...", DialogResult.Cancel)
        Janela.mnuAbrir.PerformClick()
        Confirmar()

        Dim cortado As String = Path.Combine(Musicas, "cortado.cfr")
        ' The file stops inside the begintextocifra block, with no end marker and no later blocks,
        ' which gives the "Arquivo Incompleto..." message.
        File.WriteAllLines(cortado, New String() {"cifrac", "begintitulo", "   Titulo", "endtitulo", "begintextocifra", "   letra"})
        Esperar(Function(g) g.Text = "Abrir Arquivo...", Arquivo(cortado))
        Responder("Arquivo Incompleto...", DialogResult.OK)
        Janela.mnuAbrir.PerformClick()
        Confirmar()
        ' A normal conversion right afterwards, giving seven chords, shows that the bad files left
        ' the program able to go on.
        frmTexto.rchTexto.Text = ConvertTests.Cancao
        Converter("Depois", ConvertTests.Cancao, Sub(f) f.Close())
        Igual(7, arrCifra.Count, "converts after the bad file")

        ' The original text starting with the lyric, and a code too short to draw
        Dim letraPrimeiro As String = Path.Combine(Musicas, "letra-primeiro.cfr")
        ' The blocks run as title, lyric, one chord entry with local, left and top values, then
        ' the original text, whose only line equals the lyric.
        File.WriteAllLines(letraPrimeiro, New String() {"cifrac", "begintitulo", "   Titulo", "endtitulo", "begintextocifra", "   primeira letra", "endtextocifra", _
            "begincifra", "   fig", "       local = x0221", "       left  = 0", "       top   = 0", "endcifra", "begintextooriginal", "primeira letra", "endtextooriginal", ""})
        ' noMoreShow is reset so that the error form for the short code is shown. The handler
        ' below then clicks its Continuar button.
        noMoreShow = False
        Esperar(Function(g) g.Text = "Abrir Arquivo...", Arquivo(letraPrimeiro))
        Esperar(Function(g) TypeOf g Is frmMsgErro, Sub(g) CType(g, frmMsgErro).btnContinuar.PerformClick())
        Esperar(Function(g) g Is frmCifraA, Sub(g)
                                                ' The short code appears in Figura(0)'s labels as a
                                                ' missing chord, and the printed lines still include
                                                ' the lyric.
                                                Verdade(ConvertTests.Rotulos(Figura(0)).Contains("x0221"), "the short code as a missing chord")
                                                Verdade(PrintSerialTests.LinhasImpressas(PrintSerialTests.Imprimir(Sub() frmCifraA.mnuImprimir.PerformClick())).Contains("primeira letra"), "printed")
                                                g.Close()
                                            End Sub)
        ' The handlers are registered first and the open click sets them off. The lyric ends up as
        ' the text to convert.
        Janela.mnuAbrir.PerformClick()
        Confirmar()
        Igual("primeira letra", frmTexto.rchTexto.Text.Trim, "text to convert")

        ' A song of chords with no lyric
        Dim semLetra As String = Path.Combine(Musicas, "sem-letra.cfr")
        ' The textocifra block is empty, yet the chord must still be drawn, and the text to
        ' convert stays empty.
        File.WriteAllLines(semLetra, New String() {"cifrac", "begintitulo", "   Titulo", "endtitulo", "begintextocifra", "endtextocifra", _
            "begincifra", "   fig", "       local = x02210xxAm", "       left  = 0", "       top   = 0", "endcifra", "begintextooriginal", "Am", "endtextooriginal", ""})
        Esperar(Function(g) g.Text = "Abrir Arquivo...", Arquivo(semLetra))
        Esperar(Function(g) g Is frmCifraA, Sub(g)
                                                Verdade(Figura(0) IsNot Nothing, "the chord drawn")
                                                g.Close()
                                            End Sub)
        Janela.mnuAbrir.PerformClick()
        Confirmar()
        Igual("", frmTexto.rchTexto.Text, "no lyric, no text to convert")
    End Sub

    Sub Recentes()
        ' Opening a, b, then a again must move a back to the top without a second entry, in both
        ' the menu and CGUlt.txt.
        Dim a As String = Path.Combine(Musicas, "a.txt")
        Dim b As String = Path.Combine(Musicas, "b.txt")
        File.WriteAllText(a, "texto a")
        File.WriteAllText(b, "texto b")
        Janela.AbreArquivoRecente(a)
        Janela.AbreArquivoRecente(b)
        Janela.AbreArquivoRecente(a)
        ' Each menu entry reads "&", its position, two spaces, then the path. The ampersand makes
        ' the digit the item's access key.
        Igual("&1  " & a, mdiCifra.NewArquivosRecentes.MenuItems(0).Text, "last on top")
        Igual("&2  " & b, mdiCifra.NewArquivosRecentes.MenuItems(1).Text, "then the one before")
        Dim linhas As String() = File.ReadAllLines(Path.Combine(Pasta, "CGUlt.txt"))
        Igual(a & "|" & b, linhas(0) & "|" & linhas(1), "CGUlt.txt")
        ' With Option Compare Text this path comparison ignores case.
        Igual(1, Array.FindAll(linhas, Function(l) l = a).Length, "listed once")
        ' Entry 2 (index 1) reopens b and moves it to the top.
        mdiCifra.NewArquivosRecentes.MenuItems(1).PerformClick()
        Igual("texto b", frmTextoOriginal.rchTexto.Text.Trim, "entry 2 reopens b")
        Igual("&1  " & b, mdiCifra.NewArquivosRecentes.MenuItems(0).Text, "b now on top")
        ' Entry 9 holds only its prefix, and clicking it leaves the text from b in place.
        Igual("&9  ", mdiCifra.NewArquivosRecentes.MenuItems(8).Text, "entry 9 holds no file yet")
        mdiCifra.NewArquivosRecentes.MenuItems(8).PerformClick()
        Igual("texto b", frmTextoOriginal.rchTexto.Text.Trim, "an empty entry opens nothing")
    End Sub

    Sub MusicaInicial()
        ' Cancel is given by setting the dialog's DialogResult, so no file may appear. Choosing
        ' CfrSalvo next must give the same text in CGInicial.cfr.
        Dim inicial As String = Path.Combine(Pasta, "CGInicial.cfr")
        File.Delete(inicial)
        Esperar(Function(g) g.Text = "Música Inicial...", Sub(g) g.DialogResult = DialogResult.Cancel)
        Janela.mnuMusicaInicial.PerformClick()
        Confirmar()
        Verdade(Not File.Exists(inicial), "Cancel writes nothing")
        Esperar(Function(g) g.Text = "Música Inicial...", Arquivo(CfrSalvo))
        Janela.mnuMusicaInicial.PerformClick()
        Confirmar()
        Igual(File.ReadAllText(CfrSalvo), File.ReadAllText(inicial), "CGInicial.cfr")
    End Sub

    Sub PerguntaSalvar()
        ' Each case queues its answers before the click that asks. Cancel on the question keeps
        ' the text. Yes followed by Cancel in the save dialog keeps the text and leaves it flagged
        ' as changed, for Novo and Abrir alike.
        frmTextoOriginal.rchTexto.Text = "uma letra"
        Digitar(frmTextoOriginal, frmTextoOriginal.rchTexto, " nova")
        Verdade(textoOriginalAlterado, "typing changes the original")
        Responder("Texto Original Modificado...", DialogResult.Cancel)
        Janela.tstNovo.PerformClick()
        Confirmar()
        Verdade(frmTextoOriginal.rchTexto.Text.Contains("nova"), "Cancel keeps the text")
        Responder("Texto Original Modificado...", DialogResult.Yes)
        Responder("Salvar o TextoOriginal...", DialogResult.Cancel)
        Janela.tstNovo.PerformClick()
        Confirmar()
        Verdade(frmTextoOriginal.rchTexto.Text.Contains("nova") And textoOriginalAlterado, "Cancel in the save dialog keeps the changed text")
        Responder("Texto Original Modificado...", DialogResult.Yes)
        Responder("Salvar o TextoOriginal...", DialogResult.Cancel)
        Janela.mnuAbrir.PerformClick()
        Confirmar()
        Verdade(frmTextoOriginal.rchTexto.Text.Contains("nova"), "and no file is opened over it")

        ' Cancel on leaving must keep the main window shown and not disposed.
        Responder("Texto Original Modificado...", DialogResult.Cancel)
        Janela.tstSair.PerformClick()
        Confirmar()
        Verdade(Janela.Visible And Not Janela.IsDisposed, "Cancel keeps the program open")

        ' Yes with a file name saves the changed text to novo.txt and then starts a new, empty
        ' text.
        Dim salvo As String = Path.Combine(Musicas, "novo.txt")
        File.Delete(salvo)
        Responder("Texto Original Modificado...", DialogResult.Yes)
        Esperar(Function(g) g.Text = "Salvar o TextoOriginal...", Arquivo(salvo))
        Janela.mnuNovo.PerformClick()
        Confirmar()
        Verdade(File.ReadAllText(salvo).Contains("nova"), "Yes saves")
        Igual("", frmTextoOriginal.rchTexto.Text, "then a new text")

        frmTextoOriginal.rchTexto.Text = "outra letra"
        Digitar(frmTextoOriginal, frmTextoOriginal.rchTexto, " mudada")
        ' No discards the typed change without saving.
        Responder("Texto Original Modificado...", DialogResult.No)
        Janela.mnuNovo.PerformClick()
        Confirmar()
        Igual("", frmTextoOriginal.rchTexto.Text, "No discards")
    End Sub

    Sub SalvarLimite()
        ' strCliqueConverter is set to "71", one past the 70 in the test's description, while the
        ' converted window is open. The save dialog handler and the MsgCG answer are in place
        ' before the save click, and the value goes back to "5" before the window closes.
        Dim recusado As String = Path.Combine(Musicas, "recusado.cfr")
        File.Delete(recusado)
        Converter("Limite", ConvertTests.Cancao, Sub(f)
                                                     strCliqueConverter = "71"
                                                     Esperar(Function(g) g.Text = "SALVAR Música com Cifra Grafica...", Arquivo(recusado))
                                                     Responder(MsgCG, DialogResult.OK)
                                                     frmCifraA.mnuSalvar.PerformClick()
                                                     strCliqueConverter = "5"
                                                     f.Close()
                                                 End Sub)
        ' A file name was chosen in the dialog, yet no file may exist.
        Verdade(Not File.Exists(recusado), "not saved")
    End Sub

End Module
