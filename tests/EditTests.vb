Option Compare Text
Imports System.IO

Module EditTests

    ''' <summary>
    ''' Each Teste call pairs a description with the routine that checks it. The routines share the
    ''' program's open windows, the clipboard and module state, so each one sets the text it needs
    ''' before acting.
    ''' </summary>
    Sub Registrar()
        Teste("search: same name, starting with and containing, on names with # and -", AddressOf Pesquisar)
        Teste("search: an empty name and a name with no match give their messages", AddressOf PesquisarVazio)
        Teste("search: a result diagram dragged onto the converted window joins the song", AddressOf ArrastarResultado)
        Teste("search: A and G list every chord of the root, in both windows", AddressOf Raiz)
        Teste("edit: copy, paste, cut, undo and select all in the active text window", AddressOf Editar)
        Teste("edit: find, find next, case option, replace and replace all", AddressOf Localizar)
        Teste("edit: a right-click with nothing to paste opens the menu with Colar disabled, and Colar does nothing", AddressOf ColarVazio)
        Teste("edit: Ctrl+C copies the selection and Ctrl+L opens Localizar on the active window, as real keys", AddressOf TeclasEditar)
        Teste("edit: the original text's right-click sends the selection to the title or the text", AddressOf EnviarSelecao)
        Teste("A4 width: chord and lyric pairs joined to 80 columns, chords over their syllables, undone once", AddressOf LarguraA4)
    End Sub

    ''' <summary>The codes of the newest visible result window titled titulo, which is then closed.</summary>
    Function Resultado(ByVal titulo As String) As List(Of String)
        ' Every open form is scanned and the last match is kept. When several result windows share
        ' a title, the one latest in Application.OpenForms wins.
        Dim janelaResultado As Form = Nothing
        For Each f As Form In Application.OpenForms
            ' Option Compare Text makes this title comparison ignore case.
            If TypeOf f Is frmPesquisarA AndAlso f.Visible AndAlso f.Text = titulo Then janelaResultado = f
        Next
        Verdade(janelaResultado IsNot Nothing, "result window " & titulo)
        Dim codigos As New List(Of String)
        ' Each control's Tag is read as a chord code, in the order of the window's Controls
        ' collection. The Igual checks expect that order.
        For Each c As Control In janelaResultado.Controls
            codigos.Add(CStr(c.Tag))
        Next
        ' Closing it keeps a later search from finding this window again.
        janelaResultado.Close()
        Return codigos
    End Function

    ''' <summary>
    ''' Drives one search from start to finish. It opens the search window from the main menu, fills
    ''' the name, picks the match mode by its radio button and clicks search. The search window must
    ''' then hide, and the codes are read from the result window by Resultado, which also closes it.
    ''' </summary>
    Function Buscar(ByVal nome As String, ByVal modo As RadioButton) As List(Of String)
        Janela.mnuPesquisar.PerformClick()
        frmSearchCifra.txtNome.Text = nome
        modo.Checked = True
        frmSearchCifra.btnSearch.PerformClick()
        Verdade(Not frmSearchCifra.Visible, "the search window hides")
        Return Resultado("Resultado da pesquisa...")
    End Function

    Sub Pesquisar()
        Dim dicionario As String() = arrCifraCodificada
        ' The dictionary array is swapped only inside Try, and Finally puts the saved reference
        ' back. A failed check therefore still leaves later searches with the real dictionary.
        Try
            ' A blank and a short line in the dictionary hold no chord.
            arrCifraCodificada = {"", "x0221"}.Concat(dicionario).ToArray
            ' Only one code comes back in same-name mode, so the blank and short entries added
            ' above produce no result and no error.
            Igual("x4666414C#,Db", String.Join(" ", Buscar("C#", frmSearchCifra.rdbMesmo)), "same name")
            ' The song lookup runs while the two extra entries are still in place, which checks
            ' that they don't disturb it.
            Igual("x02210xxAm", APesquisarCifraCodificada("Am"), "a chord of the song")
        Finally
            arrCifraCodificada = dicionario
        End Try
        ' Starting-with returns C#, C#m, C#7 and C#m7 in dictionary order, each with its Db alias
        ' after the comma.
        Igual("x4666414C#,Db x4665414C#m,Dbm x4646414C#7,Db7 x4645414C#m7,Dbm7", String.Join(" ", Buscar("C#", frmSearchCifra.rdbIniciando)), "starting with")
        ' The parentheses and minus sign in "(5-)" are matched literally, so containing finds the
        ' one chord whose name holds them.
        Igual("x2323xxxBm7(5-),Bm7b5", String.Join(" ", Buscar("(5-)", frmSearchCifra.rdbQualquer)), "containing")
        Igual("x2323xxxBm7(5-),Bm7b5", String.Join(" ", Buscar("Bm7(5-)", frmSearchCifra.rdbMesmo)), "same name with -")
    End Sub

    ''' <summary>
    ''' A name of two spaces counts as empty: the "Digite um nome..." message is answered and the
    ''' window stays open. H9 then matches nothing and gives the "Resultado da pesquisa..." message
    ''' instead of a result window. This test opens the search from the toolbar button, not the
    ''' menu.
    ''' </summary>
    Sub PesquisarVazio()
        Janela.tstPesquisar.PerformClick()
        frmSearchCifra.txtNome.Text = "  "
        Responder("Digite um nome...", DialogResult.OK)
        frmSearchCifra.btnSearch.PerformClick()
        Confirmar()
        Verdade(frmSearchCifra.Visible, "stays open for a name")
        frmSearchCifra.txtNome.Text = "H9"
        frmSearchCifra.rdbMesmo.Checked = True
        Responder("Resultado da pesquisa...", DialogResult.OK)
        frmSearchCifra.btnSearch.PerformClick()
    End Sub

    Sub ArrastarResultado()
        ' Declared outside the lambdas so that the wait predicate below can test the drag process
        ' after the callback that started it.
        Dim proc As Diagnostics.Process = Nothing
        Converter("Arrastar", ConvertTests.Cancao, Sub(f)
                                                       ' The converted window is placed at (0, 330) and the
                                                       ' result window at (760, 0). The screen offsets
                                                       ' computed below depend on these places.
                                                       f.Location = New Point(0, 330)
                                                       f.Size = New Size(700, 500)
                                                       frmCifraA.mnuPesquisar.PerformClick()
                                                       frmSearchCifra.txtNome.Text = "Bm7b5"
                                                       frmSearchCifra.rdbMesmo.Checked = True
                                                       frmSearchCifra.btnSearch.PerformClick()
                                                       Dim resultado As Form = Nothing
                                                       ' The last visible result window is taken, as in
                                                       ' Resultado, but without matching a title.
                                                       For Each o As Form In Application.OpenForms
                                                           If TypeOf o Is frmPesquisarA AndAlso o.Visible Then resultado = o
                                                       Next
                                                       resultado.Location = New Point(760, 0)
                                                       Application.DoEvents()
                                                       Dim pic As Control = resultado.Controls(0)
                                                       ' Both points use the same (24, 40) offset inside
                                                       ' their controls, so their difference is the move
                                                       ' from the result diagram onto Figura(4). The extra
                                                       ' 300 pixels push the drop to the right.
                                                       Dim destino As Point = Figura(4).PointToScreen(New Point(24, 40))
                                                       Dim origem As Point = pic.PointToScreen(New Point(24, 40))
                                                       ' into the third lyric line, to the right of its chords
                                                       proc = Arrastar(pic, destino.X - origem.X + 300, destino.Y - origem.Y)
                                                       ' The wait's check passes only for frmCifraA once
                                                       ' the drag process has exited, so the drop has been
                                                       ' handled before the arrays are read.
                                                       Esperar(Function(g) g Is frmCifraA AndAlso proc.HasExited, Sub(g)
                                                                                                                      ConvertTests.EmPasso(8)
                                                                                                                      ' Index 7 is the slot after the seven chords the
                                                                                                                      ' song converts to, the count FileTests.Incompleto
                                                                                                                      ' checks. The dropped Bm7b5 is therefore appended
                                                                                                                      ' there, with its stored line value 4.
                                                                                                                      Igual("x2323xxxBm7(5-),Bm7b5|4", arrCifra(7) & "|" & CStr(arrPosicaoY(7)), "dropped chord")
                                                                                                                      Verdade(Figura(7) IsNot Nothing, "drawn")
                                                                                                                      ' Both windows are closed inside the callback,
                                                                                                                      ' because the result window is still open after the
                                                                                                                      ' drop.
                                                                                                                      resultado.Close()
                                                                                                                      g.Close()
                                                                                                                  End Sub)
                                                   End Sub)
    End Sub

    Sub Raiz()
        ' The expected A list is built from CGChords.txt itself. Substring(8) skips the first
        ' eight characters, so "x02220xxA" yields "A" and counts, and ",A" catches a line whose
        ' alias after a comma starts with A.
        Dim la As New List(Of String)
        For Each linha As String In File.ReadAllLines(Path.Combine(Pasta, "CGChords.txt"))
            If linha.Substring(8).StartsWith("A") Or linha.Contains(",A") Then la.Add(linha)
        Next
        Janela.mnuA.PerformClick()
        ' Both lists are joined in order, so the result window must list the chords in the file's
        ' order.
        Igual(String.Join(" ", la), String.Join(" ", Resultado("A - Acordes de Lá")), "A chords")
        Converter("Raiz", ConvertTests.Cancao, Sub(f)
                                                   frmCifraA.mnuG.PerformClick()
                                                   Dim sol As List(Of String) = Resultado("Acordes de Sol")
                                                   ' The G chords come from the converted window's own
                                                   ' menu. F#,Gb counts through its Gb alias, and
                                                   ' x02220xxA must be absent.
                                                   Verdade(sol.Contains("320003xxG") And sol.Contains("35533303Gm") And sol.Contains("24432202F#,Gb"), "G chords " & String.Join(" ", sol))
                                                   Verdade(Not sol.Contains("x02220xxA"), "no A")
                                                   f.Close()
                                               End Sub)
    End Sub

    ''' <summary>
    ''' The steps share one clipboard and the box's undo, so their order matters. Copy "abc" and
    ''' paste over "def" to get "abc abc", and undo restores "abc def". Cutting " def" from 3 leaves
    ''' "abc", and pasting at 0 gives " defabc". Cutting its first four characters leaves "abc", and
    ''' select all then copy puts "abc" on the clipboard.
    ''' </summary>
    Sub Editar()
        Dim rch As RichTextBox = frmTitulo.rchTexto
        frmTitulo.Activate()
        rch.Text = "abc def"
        rch.Select(0, 3)
        Janela.mnuCopiar.PerformClick()
        rch.Select(4, 3)
        Janela.mnuColar.PerformClick()
        Igual("abc abc", rch.Text, "copy and paste")
        Janela.mnuDesfazer.PerformClick()
        Igual("abc def", rch.Text, "undo")
        rch.Select(3, 4)
        Janela.mnuCortar.PerformClick()
        Igual("abc", rch.Text, "cut")
        rch.Select(0, 0)
        frmTitulo.mnuColar.PerformClick()
        Igual(" defabc", rch.Text, "paste from the right-click menu")
        Janela.mnuSelecionar.PerformClick()
        Igual(rch.TextLength, rch.SelectionLength, "select all")
        rch.Select(0, 4)
        frmTitulo.mnuCortar.PerformClick()
        Igual("abc", rch.Text, "cut from the right-click menu")
        frmTitulo.mnuSelecionar.PerformClick()
        frmTitulo.mnuCopiar.PerformClick()
        Igual("abc", Clipboard.GetText, "copy from the right-click menu")
    End Sub

    ''' <summary>
    ''' In "um dois um Um" the matches start at 0, 8 and 11. With the case option on, find next
    ''' after 8 skips "Um" and reports no new occurrence. With it off again, find returns to 0.
    ''' Replacing that "um" with the four-letter "três" shifts the next match from 8 to 10, where
    ''' the selection lands. Replace all then changes both the "um" and the "Um".
    ''' </summary>
    Sub Localizar()
        Dim rch As RichTextBox = frmTextoOriginal.rchTexto
        frmTextoOriginal.Activate()
        rch.Text = "um dois um Um"
        rch.Select(0, 2)
        Janela.mnuLocalizar.PerformClick()
        Igual("um", frmTemp.txtLocalizar.Text, "the selection is the text to find")
        frmTemp.btnLocalizar.PerformClick()
        Igual("0 2", rch.SelectionStart & " " & rch.SelectionLength, "first")
        frmTemp.btnLocalizarProxima.PerformClick()
        Igual(8, rch.SelectionStart, "next")
        frmTemp.chkDiferente.Checked = True
        Responder("Nenhuma Nova Ocorrência...", DialogResult.OK)
        frmTemp.btnLocalizarProxima.PerformClick()
        Confirmar()
        frmTemp.chkDiferente.Checked = False
        frmTemp.btnLocalizar.PerformClick()
        frmTemp.txtSubstituir.Text = "três"
        frmTemp.btnSubstituir.PerformClick()
        Igual("três dois um Um", rch.Text, "replace")
        Igual(10, rch.SelectionStart, "and on to the next")
        frmTemp.txtSubstituir.Text = "dez"
        frmTemp.btnSubstituirTodas.PerformClick()
        Igual("três dois dez dez", rch.Text, "replace all")
        frmTemp.btnSair.PerformClick()
        Verdade(Not frmTemp.Visible, "closed")
    End Sub

    Sub ColarVazio()
        ' Clearing the clipboard is what leaves Colar with nothing to paste.
        Clipboard.Clear()
        frmTexto.rchTexto.Text = "Am" & vbCrLf & "letra"
        frmTexto.Activate()
        Dim ponto As Point = frmTexto.rchTexto.PointToScreen(New Point(40, 8))
        ' The command string moves the pointer into the text box, clicks the right button to open
        ' the context menu, waits, and presses Escape to close it. The item states checked next
        ' are the ones set while the menu was open.
        XdoEsperar(String.Format("mousemove {0} {1} click 3 sleep 0.5 key Escape sleep 0.3", ponto.X, ponto.Y))
        Verdade(Not frmTexto.mnuColar.Enabled And frmTexto.mnuSelecionar.Enabled, "the menu opened with Colar disabled")
        frmTexto.mnuColar.PerformClick()
        ' Joining the lines shows the text is unchanged after clicking the disabled Colar.
        Igual("Am|letra", String.Join("|", frmTexto.rchTexto.Lines), "Colar with nothing to paste")
    End Sub

    Sub TeclasEditar()
        Dim rch As RichTextBox = frmTitulo.rchTexto
        rch.Text = "sol maior sol"
        frmTitulo.Activate()
        ' A real left click first puts keyboard focus in the box, so the keys sent by Teclar reach
        ' it. The selection is made after the click, which would otherwise move it.
        Dim ponto As Point = rch.PointToScreen(New Point(40, 8))
        XdoEsperar(String.Format("mousemove {0} {1} click 1 sleep 0.3", ponto.X, ponto.Y))
        rch.Select(0, 3)
        Teclar("ctrl+c")
        Igual("sol", Clipboard.GetText, "Ctrl+C")
        Teclar("ctrl+l")
        Verdade(frmTemp.Visible, "Ctrl+L opens Localizar")
        Igual("sol", frmTemp.txtLocalizar.Text, "the active window's selection to find")
        frmTemp.txtSubstituir.Text = "lá"
        frmTemp.btnLocalizar.PerformClick()
        frmTemp.btnSubstituirTodas.PerformClick()
        ' Ctrl+L took "sol" from the selection, and replace all changes both occurrences in
        ' frmTitulo, the window that was active.
        Igual("lá maior lá", rch.Text, "replace all in that window")
        frmTemp.btnSair.PerformClick()
    End Sub

    Sub EnviarSelecao()
        frmTitulo.rchTexto.Text = "Titulo"
        frmTexto.rchTexto.Text = "Am"
        frmTextoOriginal.rchTexto.Text = "uma linha escolhida"
        ' The flag and the Converter item are reset first. The checks below can then show that
        ' sending text leaves the original unflagged and that a text to convert enables Converter.
        textoOriginalAlterado = False
        Janela.mnuConverter.Enabled = False
        frmTextoOriginal.Activate()
        ' Select(4, 5) picks "linha" out of "uma linha escolhida".
        frmTextoOriginal.rchTexto.Select(4, 5)
        Dim ponto As Point = frmTextoOriginal.rchTexto.PointToScreen(New Point(40, 8))
        XdoEsperar(String.Format("mousemove {0} {1} click 3 sleep 0.5 key Escape sleep 0.3", ponto.X, ponto.Y))
        Verdade(frmTextoOriginal.mnuColarTitulo.Enabled And frmTextoOriginal.mnuColarTexto.Enabled, "send items enabled in the original text")
        ' The same word is selected again after the real right-click and Escape, before each send
        ' item is clicked.
        frmTextoOriginal.rchTexto.Select(4, 5)
        frmTextoOriginal.mnuColarTitulo.PerformClick()
        Igual(False, textoOriginalAlterado, "the original is not changed by the title")
        frmTextoOriginal.mnuColarTexto.PerformClick()
        ' The sent selection is appended to each window's text with no separator: "Titulo" becomes
        ' "Titulolinha" and "Am" becomes "Amlinha".
        Igual("Titulolinha", frmTitulo.rchTexto.Text, "title")
        Igual("Amlinha", frmTexto.rchTexto.Text, "text to convert")
        Igual(False, textoOriginalAlterado, "the original is not changed by it")
        Verdade(Janela.mnuConverter.Enabled, "a text to convert enables Converter")
    End Sub

    Sub LarguraA4()
        ' Eleven lines of chord lines over their lyric lines, with one blank line after the first
        ' pair. Each chord sits at the column of its word, as "A" at column 12 sits over "iota" in
        ' "omega aqui  iota".
        Dim original As String() = {"Am      G", "alfa    beta", "", "C             Dm", "gama          delta", _
                                    "E7      F", "epsilon fi", "Bb          A", "omega aqui  iota", "D     E", "rho   sigma tau"}
        frmTextoOriginal.rchTexto.Text = "o texto original fica"
        frmTexto.rchTexto.Lines = original
        Janela.mnuLarguraA4.PerformClick()
        Dim saida As String() = frmTexto.rchTexto.Lines
        Dim palavras As New List(Of String)
        Dim i As Integer = 0
        ' Blank lines are skipped. Any other line is taken as a chord line with its lyric line
        ' right after it, so i moves on by two.
        While i < saida.Length
            If saida(i).Trim = "" Then
                i += 1
                Continue While
            End If
            Verdade(saida(i).Length <= 80 And saida(i + 1).Length <= 80, "80 columns")
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(saida(i), "\S+")
                ' For each chord, the word is read from the lyric line starting at that chord's
                ' own column. A pair joined out of line would pair the chord with the wrong word.
                palavras.Add(m.Value & ":" & Text.RegularExpressions.Regex.Match(saida(i + 1).Substring(m.Index), "^\S+").Value)
            Next
            i += 2
        End While
        Igual("Am:alfa G:beta C:gama Dm:delta E7:epsilon F:fi Bb:omega A:iota D:rho E:sigma", String.Join(" ", palavras), "chords over their words")
        ' Five pairs and a blank make eleven lines. Fewer than ten lines in the output shows that
        ' the pairs were placed side by side rather than only copied.
        Verdade(saida.Length < 10, "joined side by side")
        Igual("o texto original fica", frmTextoOriginal.rchTexto.Text, "the original text is kept")
        Janela.mnuDesfazerLargura.PerformClick()
        Igual(String.Join("|", original), String.Join("|", frmTexto.rchTexto.Lines), "undone")
        Verdade(Not Janela.mnuDesfazerLargura.Enabled, "undo only once")
        ' A lone last chord line past 80 columns is output once, and nothing of it is left over.
        frmTexto.rchTexto.Lines = {"A", "x".PadRight(60, "x"c), "C".PadRight(24) & "D"}
        Janela.mnuLarguraA4.PerformClick()
        ' Only the last chord line holds a D, so a count of one shows that it is output once.
        Igual(1, Text.RegularExpressions.Regex.Matches(frmTexto.rchTexto.Text, "D").Count, "the last chord line")
        frmTexto.rchTexto.Lines = {"E", "fim"}
        Janela.mnuLarguraA4.PerformClick()
        ' The expected lines are an empty first line, then "E" and "fim", each padded to four
        ' columns. Nothing from the previous rewrap carries over.
        Igual("|E   |fim ", String.Join("|", frmTexto.rchTexto.Lines), "the next rewrap")
    End Sub

End Module
