Option Compare Text
Imports System.IO

''' <summary>
''' Each test drives the real forms through the shared lists arrCifra, arrPosicaoX, arrPosicaoY,
''' arrTopFigura and arrTextoCifra and through strCliqueConverter. After each action it checks these
''' values, so state carries from one test to the next.
''' </summary>
Module ConvertTests

    ''' <summary>
    ''' The song has three chord lines, each followed by its lyric line, with Bis, Coro: and a blank
    ''' line in between. Converting it yields seven chords, and Cmaj13 is the one expected to be
    ''' drawn as missing.
    ''' </summary>
    Public Const Cancao As String = "Am      F#m" & vbCrLf & "Primeira linha da letra" & vbCrLf & "Bis" & vbCrLf & _
        "E7    Cmaj13" & vbCrLf & "Segunda linha" & vbCrLf & "Coro:" & vbCrLf & vbCrLf & _
        "Dm G C" & vbCrLf & "Terceira linha"
    ''' <summary>
    ''' This is arrCifra after converting Cancao, joined with |, holding one dictionary entry per
    ''' chord. F#m's entry carries its second name. Cmaj13 keeps its name behind a code with no
    ''' fingering.
    ''' </summary>
    Public Const Acordes As String = "x02210xxAm|24422202F#m,Gbm|020100xxE7|xxxxxxxxCmaj13|xx0231xxDm|320003xxG|x32010xxC"

    ''' <summary>
    ''' The tests run in the order listed here. Converte counts on one more trial click, and Limites
    ''' resets strCliqueConverter in its Finally, so moving a test changes what the others see.
    ''' </summary>
    Sub Registrar()
        ' First, so that its conversion and its drag are the first ones of the process.
        Teste("converted window, first of the process: diagrams over their columns as in the next conversion, the first drag leaves nothing behind, the search window hides", AddressOf Primeira)
        Teste("convert: each chord drawn over its lyric line at its column, a missing one kept, one trial click", AddressOf Converte)
        Teste("convert: an empty text to convert gives the message and opens nothing", AddressOf TextoVazio)
        Teste("convert in another key: E to G moves every chord three semitones, Cancel keeps the key", AddressOf AlteraOTom)
        Teste("converted window: drag moves, Ctrl+drag copies, Excluir Acorde deletes, the lists stay in step", AddressOf MoverCopiarExcluir)
        Teste("converted window: a drop on a diagram asks, and No replaces only that one", AddressOf Substituir)
        Teste("converted window: Acordes Semelhantes shows the same name and close fingerings", AddressOf Semelhantes)
        Teste("converted window: PageDown and arrows scroll, Space and letters toggle the auto-scroll", AddressOf Teclas)
        Teste("malformed dictionary code: Parar stops the drawing, do-not-show draws the rest without asking", AddressOf CodigoInvalido)
        Teste("typing in the text to convert enables the convert commands", AddressOf DigitarTexto)
        Teste("chord names: minus, parentheses, flats and s for sus find the dictionary entry", AddressOf Nomes)
        Teste("trial: a warning past 50 conversions, a refusal past 70", AddressOf Limites)
    End Sub

    ''' <summary>
    ''' CStr turns each item to text, so the numeric position lists compare as strings. An empty
    ''' list gives an empty string, and an empty item shows as two bars in a row, as in the expected
    ''' lyrics.
    ''' </summary>
    Public Function Juntar(ByVal lista As ArrayList) As String
        Dim partes As New List(Of String)
        For Each o As Object In lista
            partes.Add(CStr(o))
        Next
        Return String.Join("|", partes)
    End Function

    ''' <summary>
    ''' The texts of a diagram's child controls, joined with |. The tests only look for a substring
    ''' in the result, so the order of the controls does not matter to them.
    ''' </summary>
    Public Function Rotulos(ByVal pic As Control) As String
        Dim partes As New List(Of String)
        For Each c As Control In pic.Controls
            partes.Add(c.Text)
        Next
        Return String.Join("|", partes)
    End Function

    Sub Converte()
        ' strCliqueConverter holds the count as text, and one conversion must add exactly one to
        ' it.
        Dim antes As Integer = CInt(strCliqueConverter)
        Converter("Minha Canção", Cancao, Sub(f)
                                              Igual(Acordes, Juntar(arrCifra), "chords")
                                              Igual("0|8|0|6|0|6|12", Juntar(arrPosicaoX), "columns")
                                              Igual("0|0|2|2|4|4|4", Juntar(arrPosicaoY), "lines")
                                              Igual("|Primeira linha da letra||Segunda linha||Terceira linha", Juntar(arrTextoCifra), "lyrics")
                                              ' Each of the seven chords must have a diagram whose
                                              ' Top equals its stored arrTopFigura entry.
                                              For i As Integer = 0 To 6
                                                  Dim pic As PictureBox = Figura(i)
                                                  Verdade(pic IsNot Nothing, "diagram " & i)
                                                  Igual(CInt(arrTopFigura(i)), pic.Top, "top of " & i)
                                              Next
                                              Igual(arrTopFigura(0), arrTopFigura(1), "same line")
                                              ' Chords 0, 2 and 4 open their lines at column 0, so
                                              ' their diagrams share one Left.
                                              Igual("0|0|0", Figura(0).Left & "|" & Figura(2).Left & "|" & Figura(4).Left, "column 0")
                                              ' Chords 3 and 5 both sit at column 6 but on
                                              ' different lines, so Left must depend on the column
                                              ' alone. Only relative checks follow, since pixel
                                              ' values vary with the font.
                                              Igual(Figura(3).Left, Figura(5).Left, "column 6 on two lines")
                                              Verdade(Figura(1).Left > 0 And Figura(6).Left > Figura(5).Left, "columns go right")
                                              Verdade(CInt(arrTopFigura(2)) > CInt(arrTopFigura(1)) And CInt(arrTopFigura(4)) > CInt(arrTopFigura(2)), "lines go down")
                                              Verdade(Rotulos(Figura(3)).Contains("Cmaj13"), "the missing chord keeps its name")
                                              f.Close()
                                          End Sub)
        Verdade(Janela.Enabled, "the main window is usable again")
        Igual(antes + 1, CInt(strCliqueConverter), "trial clicks")
        ' The second line of guthor.dll in the application data folder holds the hex of the
        ' count's character code. With antes = 5 the stored text is Hex(Asc("6")) = "36". Asc
        ' reads only the first character, so a two-digit count is compared by its first digit
        ' alone.
        Dim guthor As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "guthor.dll")
        Igual(Hex(Asc(CStr(antes + 1))), File.ReadAllLines(guthor)(1), "click stored")
    End Sub

    ''' <summary>Left, top and width of every diagram of the song.</summary>
    Function Lugares() As String
        ' Each chord gives one "left,top,width" group, and the groups are joined with spaces, so
        ' two conversions compare as a single string.
        Dim partes As New List(Of String)
        For i As Integer = 0 To arrCifra.Count - 1
            partes.Add(Figura(i).Left & "," & Figura(i).Top & "," & Figura(i).Width)
        Next
        Return String.Join(" ", partes)
    End Function

    ''' <summary>
    ''' The first conversion of the process is checked in several steps. Each diagram must be within
    ''' 4 pixels of its column in its lyric box and be 48 wide. The search window must hide, and a
    ''' first drag must leave only diagram boxes. A second conversion must then place every diagram
    ''' as the first did.
    ''' </summary>
    Sub Primeira()
        Dim primeiros As String = ""
        Dim proc As Diagnostics.Process = Nothing
        Converter("Primeira", Cancao, Sub(f)
                                          primeiros = Lugares()
                                          For i As Integer = 0 To 6
                                              Dim letra As String = CStr(arrTextoCifra(CInt(arrPosicaoY(i)) + 1))
                                              For Each c As Control In f.Controls
                                                  If TypeOf c Is TextBox AndAlso c.Text = letra Then
                                                      ' The textbox showing that lyric gives the column's
                                                      ' pixel x: its Left plus GetPositionFromCharIndex at
                                                      ' the chord's column.
                                                      Dim x As Integer = c.Left + CType(c, TextBox).GetPositionFromCharIndex(CInt(arrPosicaoX(i))).X
                                                      Verdade(Math.Abs(Figura(i).Left - x) <= 4, "diagram " & i & " at " & Figura(i).Left & " over column " & CStr(arrPosicaoX(i)) & " at " & x)
                                                  End If
                                              Next
                                              Igual(48, Figura(i).Width, "width of " & i)
                                          Next
                                          frmCifraA.mnuPesquisar.PerformClick()
                                          frmSearchCifra.txtNome.Text = "G"
                                          frmSearchCifra.rdbMesmo.Checked = True
                                          ' The converted window keeps the keyboard focus, as under a window manager.
                                          XdoEsperar("windowfocus " & f.Handle.ToInt64)
                                          frmSearchCifra.btnSearch.PerformClick()
                                          Verdade(Not frmSearchCifra.Visible, "the search window hides on Pesquisar")
                                          frmCifraA.mnuPesquisar.PerformClick()
                                          frmSearchCifra.btnCancelar.PerformClick()
                                          Verdade(Not frmSearchCifra.Visible, "and on Cancelar")
                                          XdoEsperar("windowfocus 1") ' the focus follows the pointer again
                                          ' The search for G with rdbMesmo must list exactly one
                                          ' code, G's own.
                                          Igual("320003xxG", String.Join(" ", EditTests.Resultado("Resultado da pesquisa...")), "found")
                                          ' C, on the third lyric line, moved to the right
                                          proc = Arrastar(Figura(6), 200, 0)
                                          Esperar(Function(g) g Is frmCifraA AndAlso proc.HasExited, Sub(g)
                                                                                                        Dim figuras As Integer = 0
                                                                                                        For Each c As Control In g.Controls
                                                                                                            If TypeOf c Is PictureBox Then
                                                                                                                Verdade(IsNumeric(c.Tag), "a box that is no diagram at " & c.Location.ToString)
                                                                                                                If c.Visible Then figuras += 1
                                                                                                            End If
                                                                                                        Next
                                                                                                        Igual(7, figuras, "the song's diagrams")
                                                                                                        Igual("x32010xxC|4", arrCifra(7) & "|" & CStr(arrPosicaoY(7)), "moved")
                                                                                                        g.Close()
                                                                                                    End Sub)
                                      End Sub)
        Converter("Primeira", Cancao, Sub(f)
                                          ' The second conversion of the same text must match the
                                          ' first one's placement of every diagram exactly.
                                          Igual(primeiros, Lugares(), "diagrams of the second conversion")
                                          f.Close()
                                      End Sub)
    End Sub

    Sub TextoVazio()
        Dim antes As String = strCliqueConverter
        frmTexto.rchTexto.Text = ""
        ' The answer is set up before the click because the message box appears while PerformClick
        ' runs. No conversion runs, so the click counter must not change.
        Responder("Converter Cifras...", DialogResult.OK)
        Janela.mnuConverter.PerformClick()
        Confirmar()
        Igual(antes, strCliqueConverter, "no click counted")
    End Sub

    Sub AlteraOTom()
        frmTitulo.rchTexto.Text = "Tom"
        frmTexto.rchTexto.Text = "E   A   B7  F#m  Bb" & vbCrLf & "letra"
        ' The handlers for the key dialog and the converted window are set up first, and
        ' mnuAumentar is clicked at the end of the block, since both windows open during that
        ' click.
        Esperar(Function(f) f Is frmAlteraTom, Sub(f)
                                                   frmAlteraTom.lstTomOriginal.SelectedIndex = 7
                                                   ' These indexes pick E and G, as Registrar's
                                                   ' description states. E to G is three semitones up,
                                                   ' so E→G, A→C, B7→D7, F#m→Am and Bb→C#.
                                                   frmAlteraTom.lstNovoTom.SelectedIndex = 10
                                                   frmAlteraTom.btnOk.PerformClick()
                                               End Sub)
        Esperar(Function(f) f Is frmCifraA, Sub(f)
                                                Igual("320003xxG|x32010xxC|xx0212xxD7|x02210xxAm|x4666414C#,Db", Juntar(arrCifra), "chords in G")
                                                f.Close()
                                            End Sub)
        Janela.mnuAumentar.PerformClick()
        Confirmar()
        ' Cancelar keeps the original key. The same text then converts to its own chords, with Bb
        ' found under its A#,Bb entry.
        Esperar(Function(f) f Is frmAlteraTom, Sub(f) frmAlteraTom.btnCancelar.PerformClick())
        Esperar(Function(f) f Is frmCifraA, Sub(f)
                                                Igual("022100xxE|x02220xxA|x21202xxB7|24422202F#m,Gbm|x133311xA#,Bb", Juntar(arrCifra), "chords in E")
                                                f.Close()
                                            End Sub)
        Janela.mnuAumentar.PerformClick()
    End Sub

    ''' <summary>Lists in step: every index of arrCifra has its column, line and top.</summary>
    Sub EmPasso(ByVal n As Integer)
        Igual(n, arrCifra.Count, "chords")
        Igual(n, arrPosicaoX.Count, "columns")
        Igual(n, arrPosicaoY.Count, "lines")
        Igual(n, arrTopFigura.Count, "tops")
    End Sub

    ''' <summary>
    ''' Three nested edits run on one converted window: a move, a Ctrl copy and a delete from the
    ''' context menu. Each edit waits for its process to end before EmPasso confirms that the four
    ''' lists still have equal length.
    ''' </summary>
    Sub MoverCopiarExcluir()
        Dim proc As Diagnostics.Process = Nothing
        Dim passo As Integer
        ' pronto reads proc when it runs, and each step reassigns proc, so the same predicate
        ' always waits for the latest process.
        Dim pronto As Func(Of Form, Boolean) = Function(f) f Is frmCifraA AndAlso proc.HasExited
        Converter("Mover", Cancao, Sub(f)
                                       ' The window is given a fixed size so that drops 320 pixels
                                       ' to the right still land inside it.
                                       f.Size = New Size(900, 600)
                                       Dim linha As Integer = CInt(arrTopFigura(2)) - CInt(arrTopFigura(0))
                                       passo = linha
                                       ' Am, line 0, moved one lyric line down into an empty column
                                       proc = Arrastar(Figura(0), 320, linha)
                                       Esperar(pronto, Sub(g)
                                                           EmPasso(8)
                                                           ' A move leaves its old slot in place as NC, with
                                                           ' column and line -1, and appends the chord as a new
                                                           ' entry. No index shifts.
                                                           Igual("xxxxxxxxNC|-1|-1", arrCifra(0) & "|" & CStr(arrPosicaoX(0)) & "|" & CStr(arrPosicaoY(0)), "the moved slot")
                                                           Igual("x02210xxAm|2|" & CStr(arrTopFigura(2)), arrCifra(7) & "|" & CStr(arrPosicaoY(7)) & "|" & CStr(arrTopFigura(7)), "the moved chord")
                                                           Verdade(CInt(arrPosicaoX(7)) > 30, "dropped column " & CStr(arrPosicaoX(7)))
                                                           Igual(CInt(arrTopFigura(2)), Figura(7).Top, "dropped top")
                                                           ' F#m, line 0, copied two lyric lines down
                                                           proc = Arrastar(Figura(1), 320, 2 * passo, "ctrl")
                                                           Esperar(pronto, Sub(h)
                                                                               EmPasso(9)
                                                                               Igual("24422202F#m,Gbm|8|0", arrCifra(1) & "|" & CStr(arrPosicaoX(1)) & "|" & CStr(arrPosicaoY(1)), "the original stays")
                                                                               Igual("24422202F#m,Gbm|4", arrCifra(8) & "|" & CStr(arrPosicaoY(8)), "the copy")
                                                                               Dim g5 As Point = Figura(5).PointToScreen(New Point(24, 40))
                                                                               ' A right-click at the middle of G's diagram, then
                                                                               ' two Downs and Return, chooses the menu item that
                                                                               ' deletes the chord.
                                                                               proc = Xdo(String.Format("mousemove {0} {1} sleep 0.2 click 3 sleep 0.5 key Down sleep 0.2 key Down sleep 0.2 key Return sleep 0.5", g5.X, g5.Y))
                                                                               Esperar(pronto, Sub(k)
                                                                                                   EmPasso(9)
                                                                                                   ' A delete also keeps the index: the slot becomes NC
                                                                                                   ' with column and line -1 and top 10000, and the
                                                                                                   ' count stays 9.
                                                                                                   Igual("xxxxxxxxNC|-1|-1|10000", arrCifra(5) & "|" & CStr(arrPosicaoX(5)) & "|" & CStr(arrPosicaoY(5)) & "|" & CStr(arrTopFigura(5)), "the deleted G")
                                                                                                   Verdade(Figura(5) Is Nothing, "G hidden")
                                                                                                   k.Close()
                                                                                               End Sub)
                                                                           End Sub)
                                                       End Sub)
                                   End Sub)
    End Sub

    ''' <summary>
    ''' Dropping onto another diagram asks "Figuras coincidentes...". No replaces only the target,
    ''' while Yes turns every chord named like the target into the dragged one. In both cases the
    ''' dragged chord's own slot becomes NC, and no entry is added.
    ''' </summary>
    Sub Substituir()
        Dim proc As Diagnostics.Process = Nothing
        Converter("Substituir", Cancao, Sub(f)
                                            f.Size = New Size(900, 600)
                                            ' E7 (line 1) dropped on Dm (line 2, same column)
                                            proc = Arrastar(Figura(2), 0, CInt(arrTopFigura(4)) - CInt(arrTopFigura(2)))
                                            ' The answer is set up before the wait, since the
                                            ' question appears while the drag process is still
                                            ' running.
                                            Responder("Figuras coincidentes...", DialogResult.No)
                                            Esperar(Function(g) g Is frmCifraA AndAlso proc.HasExited, Sub(g)
                                                                                                          Igual("020100xxE7", arrCifra(4), "Dm replaced")
                                                                                                          Igual("xxxxxxxxNC", arrCifra(2), "the moved E7")
                                                                                                          Igual(7, arrCifra.Count, "no entry added")
                                                                                                          Igual(CStr(arrTopFigura(4)), CStr(Figura(4).Top), "in Dm's place")
                                                                                                          g.Close()
                                                                                                      End Sub)
                                        End Sub)
        ' G dropped on the second Am, Yes: every Am becomes G and keeps its index
        Converter("Todas", "Am" & vbCrLf & "um" & vbCrLf & "Am    G" & vbCrLf & "dois", Sub(f)
                                                                                        ' Index 0 is the first Am, index 1 the second Am and
                                                                                        ' index 2 the G. The x offset lines G's left up with
                                                                                        ' the second Am's.
                                                                                        proc = Arrastar(Figura(2), Figura(1).Left - Figura(2).Left, 0)
                                                                                        Responder("Figuras coincidentes...", DialogResult.Yes)
                                                                                        Esperar(Function(g) g Is frmCifraA AndAlso proc.HasExited, Sub(g)
                                                                                                                                                      Igual("320003xxG|320003xxG|xxxxxxxxNC", Juntar(arrCifra), "all replaced")
                                                                                                                                                      Verdade(Figura(0) IsNot Nothing And Figura(1) IsNot Nothing, "each G has its index")
                                                                                                                                                      g.Close()
                                                                                                                                                  End Sub)
                                                                                    End Sub)
    End Sub

    ''' <summary>
    ''' Am's Acordes Semelhantes list is opened through the context menu, one Down away. The Tags of
    ''' the list window's controls must include Am, Am7, A and the line appended to the dictionary
    ''' file, but not C.
    ''' </summary>
    Sub Semelhantes()
        Dim proc As Diagnostics.Process = Nothing
        Dim arquivo As String = Path.Combine(Pasta, "CGChords.txt")
        ' The file is saved as raw bytes, so that Finally writes back exactly the original
        ' content, whatever happens in between.
        Dim dicionario As Byte() = File.ReadAllBytes(arquivo)
        ' An Am that only the file's last line holds
        File.AppendAllText(arquivo, "x0x210xxAm" & vbCrLf)
        Try
            Converter("Semelhantes", Cancao, Sub(f)
                                             Dim a As Point = Figura(0).PointToScreen(New Point(24, 40))
                                             proc = Xdo(String.Format("mousemove {0} {1} sleep 0.2 click 3 sleep 0.5 key Down sleep 0.2 key Return sleep 0.5", a.X, a.Y))
                                             Esperar(Function(g) g Is frmCifraA AndAlso proc.HasExited, Sub(g)
                                                                                                           Dim lista As Form = Nothing
                                                                                                           For Each o As Form In Application.OpenForms
                                                                                                               ' The list window is found by its title among the
                                                                                                               ' open forms, and only a visible one counts.
                                                                                                               If o.Text = "Acordes Semelhantes" And o.Visible Then lista = o
                                                                                                           Next
                                                                                                           Verdade(lista IsNot Nothing, "list window")
                                                                                                           Dim codigos As New List(Of String)
                                                                                                           For Each c As Control In lista.Controls
                                                                                                               codigos.Add(CStr(c.Tag))
                                                                                                           Next
                                                                                                           Verdade(codigos.Contains("x02210xxAm") And codigos.Contains("x02010xxAm7") And codigos.Contains("x02220xxA"), "Am, Am7 and A in " & String.Join(" ", codigos))
                                                                                                           Verdade(codigos.Contains("x0x210xxAm"), "the file's last line in " & String.Join(" ", codigos))
                                                                                                           Verdade(Not codigos.Contains("x32010xxC"), "C is not close")
                                                                                                           lista.Close()
                                                                                                           g.Close()
                                                                                                       End Sub)
                                         End Sub)
        Finally
            File.WriteAllBytes(arquivo, dicionario)
        End Try
    End Sub

    Sub Teclas()
        Converter("Teclas", Cancao, Sub(f)
                                        ' The small size makes the song overflow the window, so it
                                        ' can scroll.
                                        f.Size = New Size(600, 250)
                                        ' Chamar invokes the form's OnKeyDown directly with each
                                        ' key, without going through the keyboard.
                                        Chamar(f, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
                                        ' AutoScrollPosition.Y is negative once the window has
                                        ' scrolled down, so it is negated to get the distance.
                                        Dim desceu As Integer = -f.AutoScrollPosition.Y
                                        Verdade(desceu > 0, "PageDown scrolls")
                                        Chamar(f, "OnKeyDown", New KeyEventArgs(Keys.Up))
                                        Verdade(-f.AutoScrollPosition.Y < desceu, "Up scrolls back")
                                        Chamar(f, "OnKeyDown", New KeyEventArgs(Keys.Space))
                                        Verdade(frmCifraA.Timer1.Enabled, "Space starts the auto-scroll")
                                        Chamar(f, "OnKeyDown", New KeyEventArgs(Keys.Space))
                                        Verdade(Not frmCifraA.Timer1.Enabled, "Space stops it")
                                        Chamar(f, "OnKeyDown", New KeyEventArgs(Keys.R))
                                        Verdade(frmCifraA.Timer1.Enabled, "a letter starts it")
                                        f.Close()
                                        ' Closing the window must also disable Timer1, so that the
                                        ' auto-scroll does not outlive the window.
                                        Verdade(Not frmCifraA.Timer1.Enabled, "closing stops it")
                                    End Sub)
    End Sub

    ''' <summary>
    ''' A malformed code for the invented chord Q7 goes into the in-memory dictionary. The first
    ''' conversion is halted with Parar. In the second, do-not-show is ticked at the first message,
    ''' so the second Q7 draws without asking, and all three chords get diagrams.
    ''' </summary>
    Sub CodigoInvalido()
        Dim dicionario As String() = arrCifraCodificada
        Try
            ' ReDim Preserve grows the array by one and keeps its entries, so the new last index
            ' equals the old length.
            ReDim Preserve arrCifraCodificada(dicionario.Length)
            arrCifraCodificada(dicionario.Length) = "x3z232xxQ7"
            frmTitulo.rchTexto.Text = "Invalido"
            frmTexto.rchTexto.Text = "Q7   Am   Q7" & vbCrLf & "letra"
            ' This handler for the first message is set up before tstConverter is clicked, since
            ' the message opens during the click.
            Esperar(Function(f) TypeOf f Is frmMsgErro, Sub(f)
                                                            Igual("x3z232xxQ7", CType(f, frmMsgErro).lblCodigo.Text, "code shown")
                                                            CType(f, frmMsgErro).btnParar.PerformClick()
                                                        End Sub)
            Janela.tstConverter.PerformClick()
            Confirmar()
            ' There is only one handler for the second conversion, because after do-not-show the
            ' second Q7 must not raise the message again.
            Esperar(Function(f) TypeOf f Is frmMsgErro, Sub(f)
                                                            CType(f, frmMsgErro).chkNoMore.Checked = True
                                                            CType(f, frmMsgErro).btnContinuar.PerformClick()
                                                        End Sub)
            Esperar(Function(f) f Is frmCifraA, Sub(f)
                                                    Verdade(Figura(0) IsNot Nothing And Figura(1) IsNot Nothing And Figura(2) IsNot Nothing, "all three drawn")
                                                    Verdade(Rotulos(Figura(2)).Contains("x3z232xxQ7"), "the bad code as a missing chord")
                                                    f.Close()
                                                End Sub)
            Janela.tstConverter.PerformClick()
        Finally
            ' The dictionary is reloaded instead of restored from dicionario, so the grown array
            ' is replaced in every case.
            LerCifrasCodificadas()
        End Try
    End Sub

    Sub DigitarTexto()
        ' Both commands are disabled first, so the check proves that typing one character through
        ' SelectedText turns them back on.
        Janela.mnuConverter.Enabled = False
        Janela.mnuAumentar.Enabled = False
        frmTexto.Activate()
        frmTexto.rchTexto.SelectedText = "x"
        Verdade(Janela.mnuConverter.Enabled And Janela.mnuAumentar.Enabled, "convert commands enabled")
    End Sub

    Sub Nomes()
        ' With intAlteraTom at 0 the lookup applies no key change, so each name maps to its own
        ' entry.
        intAlteraTom = 0
        Igual("022030xxEm7", APesquisarCifraCodificada("E-7"), "E-7")
        Igual("022100xxE", APesquisarCifraCodificada("(E"), "(E")
        Igual("x21202xxB7", APesquisarCifraCodificada("B7)"), "B7)")
        Igual("24422202F#m,Gbm", APesquisarCifraCodificada("Gbm"), "Gbm")
        ' "s4" must match the entry named B7sus4, found through that entry's second name. An
        ' unknown name like Q9 returns an empty string.
        Igual("x2425212B4/7,B7sus4", APesquisarCifraCodificada("B7s4"), "B7s4")
        Igual("", APesquisarCifraCodificada("Q9"), "Q9")
        Dim dicionario As String() = arrCifraCodificada
        Try
            ' A temporary entry is added to check that 9/7 finds 7/9 even inside a parenthesis.
            ' The original array is put back in Finally.
            arrCifraCodificada = dicionario.Concat({"x4x3x2xxF#7/9"}).ToArray
            Igual("x4x3x2xxF#7/9", APesquisarCifraCodificada("(F#9/7"), "(F#9/7, inverted and out of its parenthesis")
        Finally
            arrCifraCodificada = dicionario
        End Try
    End Sub

    Sub Limites()
        Try
            ' At 50 conversions the conversion still opens, but it is preceded by a message titled
            ' MsgCG, which is answered OK.
            strCliqueConverter = "50"
            Responder(MsgCG, DialogResult.OK)
            Converter("Limite", Cancao, Sub(f) f.Close())
            ' At 70 the conversion is refused after the message, yet the click still counts and
            ' becomes 71. Finally leaves the counter at 5 for whatever runs next.
            strCliqueConverter = "70"
            Responder(MsgCG, DialogResult.OK)
            Janela.tstConverter.PerformClick()
            Confirmar()
            Igual("71", strCliqueConverter, "counted")
        Finally
            strCliqueConverter = "5"
        End Try
    End Sub

End Module
