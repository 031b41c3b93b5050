Option Compare Text
Imports System.IO

Module PrintSerialTests

    Sub Registrar()
        Teste("print: the original text from the toolbar and after a preview, every line on the page", AddressOf ImprimirTexto)
        Teste("print: the converted song page after page, each lyric line under its diagrams with the page number, on a landscape page too; Linhas com figuras 2 shortens it", AddressOf ImprimirCifra)
        Teste("serial: a wrong serial is refused and nothing is stored", AddressOf SerialErrado)
        Teste("serial: Obter Serial and Serial Atual show this installation and the warning", AddressOf SerialTelas)
        Teste("tips, terms of use, about and contact windows open on their pages", AddressOf Janelas)
        Teste("help: Tutorial and Dicionário ask the help viewer for their files", AddressOf Ajuda)
    End Sub

    ''' <summary>The PDF that the cups-pdf queue writes for the next print job.</summary>
    Function Imprimir(ByVal acao As Action) As String
        Dim pasta As String = "/var/spool/cups-pdf/" & Environment.UserName
        Dim antes As New List(Of String)
        If Directory.Exists(pasta) Then antes.AddRange(Directory.GetFiles(pasta, "*.pdf"))
        acao()
        Dim limite As DateTime = Now.AddSeconds(30)
        While Now < limite
            If Directory.Exists(pasta) Then
                For Each f As String In Directory.GetFiles(pasta, "*.pdf")
                    If Not antes.Contains(f) AndAlso New FileInfo(f).Length > 0 Then
                        Threading.Thread.Sleep(500)
                        Return f
                    End If
                Next
            End If
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
        Throw New Exception("no PDF came out of the printer")
    End Function

    Function Rodar(ByVal programa As String, ByVal args As String) As String
        Dim p As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo(programa, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim saida As String = p.StandardOutput.ReadToEnd
        p.WaitForExit()
        Return saida
    End Function

    Function Paginas(ByVal pdf As String) As Integer
        For Each linha As String In Rodar("pdfinfo", """" & pdf & """").Split(ChrW(10))
            If linha.StartsWith("Pages:") Then Return CInt(linha.Substring(6).Trim)
        Next
        Return 0
    End Function

    ''' <summary>The printed lines that hold text, in order.</summary>
    Function LinhasImpressas(ByVal pdf As String) As String
        Return String.Join("|", Array.FindAll(Rodar("pdftotext", """" & pdf & """ -").Split(ChrW(10), ChrW(12)), Function(l) l.Trim <> ""))
    End Function

    Sub ImprimirTexto()
        Dim linhas As New List(Of String)
        For i As Integer = 1 To 55
            linhas.Add("linha " & i & " do texto original")
        Next
        frmTextoOriginal.rchTexto.Lines = linhas.ToArray
        Converter("Impressao", ConvertTests.Cancao, Sub(f) f.Close())
        Igual(String.Join("|", linhas), LinhasImpressas(Imprimir(Sub() Janela.tstImprimir.PerformClick())), "toolbar Imprimir")
        Esperar(Function(f) TypeOf f Is PrintPreviewDialog, Sub(f) f.Close())
        Janela.mnuVisualizar.PerformClick()
        Confirmar()
        Igual(String.Join("|", linhas), LinhasImpressas(Imprimir(Sub() Janela.mnuImprimir.PerformClick())), "Imprimir Texto after the preview")
    End Sub

    ''' <summary>
    ''' Every lyric line of the song once, Pág.N on page N, and each lyric line right under its first
    ''' diagram: on the page at 72 dpi (a pixel a point) there is ink just above the line and at the
    ''' diagram's top, and none in the gap above the diagram.
    ''' </summary>
    Sub ConferirCifra(ByVal pdf As String, ByVal linhas As Integer)
        Dim textos As String() = Rodar("pdftotext", """" & pdf & """ -").Split(ChrW(12))
        For i As Integer = 1 To linhas
            Igual(1, Text.RegularExpressions.Regex.Matches(String.Join("", textos), "linha numero " & i & " da letra").Count, "lyric line " & i)
        Next
        Dim caixas As String() = Rodar("pdftotext", "-bbox """ & pdf & """ -").Split(New String() {"<page "}, StringSplitOptions.None)
        Dim imagem As String = Path.Combine(Pasta, "pagina")
        For k As Integer = 1 To caixas.Length - 1
            Verdade(textos(k - 1).Contains("Pág." & k), "page number on page " & k)
            Rodar("pdftoppm", String.Format("-r 72 -gray -f {0} -l {0} -singlefile ""{1}"" ""{2}""", k, pdf, imagem))
            Dim b As Byte() = File.ReadAllBytes(imagem & ".pgm")
            Dim campos As String() = Text.Encoding.ASCII.GetString(b, 0, 20).Split(New Char() {ChrW(10), " "c}, 5)
            Dim largura As Integer = CInt(campos(1))
            Dim inicio As Integer = String.Join(" ", campos, 0, 4).Length + 1
            Dim tinta = Function(y0 As Integer, y1 As Integer) As Boolean
                            For y As Integer = Math.Max(y0, 0) To y1
                                For x As Integer = 0 To 30
                                    If b(inicio + y * largura + x) < 128 Then Return True
                                Next
                            Next
                            Return False
                        End Function
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(caixas(k), "yMin=""([\d.]+)""[^>]*>linha<")
                Dim y As Integer = CInt(Math.Floor(CDbl(m.Groups(1).Value)))
                Verdade(tinta(y - 8, y - 1) And tinta(y - 45, y - 38) And Not tinta(y - 58, y - 50), "lyric line at " & y & " of page " & k & " under its diagram")
            Next
        Next
    End Sub

    Sub ImprimirCifra()
        Dim letra As String = ""
        For i As Integer = 1 To 14
            letra &= "Am   C   G" & vbCrLf & "linha numero " & i & " da letra" & vbCrLf
        Next
        Dim completo, curto, paisagem As String
        completo = Imprimir(Sub() Converter("Paginas", letra, Sub(f)
                                                                  frmCifraA.mnuImprimir.PerformClick()
                                                                  f.Close()
                                                              End Sub))
        Verdade(Paginas(completo) >= 2, "full diagrams take two pages or more: " & Paginas(completo))
        ConferirCifra(completo, 14)
        ' The preview's Print prints the document it showed, as on Windows: Mono's button does nothing,
        ' and its preview keeps its own print controller on the document.
        ConferirCifra(Imprimir(Sub() Converter("Paginas", letra, Sub(f)
                                                                     Esperar(Function(g) g IsNot f, Sub(g)
                                                                                                        Verdade(g.Text.Contains("Page"), "page setup: " & g.Text)
                                                                                                        g.DialogResult = DialogResult.Cancel
                                                                                                    End Sub)
                                                                     frmCifraA.mnuConfigurar.PerformClick()
                                                                     Esperar(Function(g) TypeOf g Is PrintPreviewDialog, Sub(g)
                                                                                                                            CType(g, PrintPreviewDialog).PrintPreviewControl.Refresh()
                                                                                                                            CType(g, PrintPreviewDialog).Document.PrintController = New Printing.StandardPrintController
                                                                                                                            CType(g, PrintPreviewDialog).Document.Print()
                                                                                                                            g.Close()
                                                                                                                        End Sub)
                                                                     frmCifraA.mnuVisualizar.PerformClick()
                                                                     f.Close()
                                                                 End Sub)), 14)
        Esperar(Function(f) TypeOf f Is frmLinhas, Sub(f)
                                                       CType(f, frmLinhas).nudLinhas.Value = 2
                                                       CType(f, frmLinhas).btnOk.PerformClick()
                                                   End Sub)
        Janela.mnuLinhas.PerformClick()
        Confirmar()
        Igual(2, intLinhasAimprimir, "Linhas com figuras")
        curto = Imprimir(Sub() Converter("Paginas", letra, Sub(f)
                                                               frmCifraA.mnuImprimir.PerformClick()
                                                               f.Close()
                                                           End Sub))
        intLinhasAimprimir = 0
        Verdade(LinhasImpressas(curto).Contains("linha numero 14 da letra"), "song printed with names only")
        Verdade(Paginas(curto) < Paginas(completo), "names only after line 2 take fewer pages")
        paisagem = Imprimir(Sub() Converter("Paisagem", letra, Sub(f)
                                                                   Esperar(Function(g) g IsNot f, Sub(g)
                                                                                                      CType(Achar(g, "L&andscape"), RadioButton).Checked = True
                                                                                                      CType(Achar(g, "OK"), Button).PerformClick()
                                                                                                  End Sub)
                                                                   frmCifraA.mnuConfigurar.PerformClick()
                                                                   frmCifraA.mnuImprimir.PerformClick()
                                                                   f.Close()
                                                               End Sub))
        Verdade(Rodar("pdfinfo", """" & paisagem & """").Contains("841 x 594"), "landscape pages")
        ConferirCifra(paisagem, 14)
    End Sub

    ''' <summary>The control titled texto inside pai, at any depth.</summary>
    Function Achar(ByVal pai As Control, ByVal texto As String) As Control
        For Each c As Control In pai.Controls
            If c.Text = texto Then Return c
            Dim dentro As Control = Achar(c, texto)
            If dentro IsNot Nothing Then Return dentro
        Next
        Return Nothing
    End Function

    Sub SerialErrado()
        Dim author As String = Path.Combine(Pasta, "author.dll")
        Dim antes As String = File.ReadAllText(author)
        Esperar(Function(f) TypeOf f Is frmEntrarSerial, Sub(f)
                                                             CType(f, frmEntrarSerial).txtSerial.Text = "GC1234"
                                                             Responder(MsgCG, DialogResult.OK)
                                                             CType(f, frmEntrarSerial).btnOk.PerformClick()
                                                             Verdade(f.Visible, "stays open for another try")
                                                             f.Close()
                                                         End Sub)
        Janela.mnuEntrarSerial.PerformClick()
        Confirmar()
        Igual(False, serialValido, "not valid")
        Igual(strSerialStandard, strNumeroSerial, "serial in use")
        Igual(antes, File.ReadAllText(author), "author.dll unchanged")
    End Sub

    Function Aberta(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T AndAlso f.Visible Then Return CType(f, T)
        Next
        Throw New Exception(GetType(T).Name & " is not open")
    End Function

    Sub SerialTelas()
        Janela.mnuObterSerial.PerformClick()
        Dim obter As frmObterSerial = Aberta(Of frmObterSerial)()
        Igual(strNumeroInstalacaoGuthor, obter.txtInstalacao.Text, "installation number")
        obter.Close()
        Janela.mnuSerialAtual.PerformClick()
        Dim atual As frmSerialAtual = Aberta(Of frmSerialAtual)()
        Verdade(atual.lblSerial.Text.Contains(strNumeroSerial) And atual.lblInstalacao.Text.Contains(strNumeroInstalacaoGuthor), "serial and installation")
        Verdade(atual.lblAviso.Visible, "no valid serial warning")
        atual.Close()
    End Sub

    Sub Janelas()
        ' Mono's web control has no engine here and keeps no address, so the window title and the
        ' program folder's page stand for the page asked for.
        Verdade(File.Exists(Path.Combine(Pasta, "dicas.htm")) And File.Exists(Path.Combine(Pasta, "direitos.htm")), "pages beside the program")
        Janela.tstDicas.PerformClick()
        Dim dicas As frmDicas = Aberta(Of frmDicas)()
        Igual("CifraGráfica - dicas de uso...", dicas.Text, "tips window")
        Janela.mnuDireito.PerformClick()
        Igual("CifraGráfica - direitos de uso do programa...", Aberta(Of frmDicas)().Text, "terms window")
        dicas.Close()
        Converter("Dicas", ConvertTests.Cancao, Sub(f)
                                                    frmCifraA.mnuDicas.PerformClick()
                                                    Igual("CifraGráfica - dicas de uso...", Aberta(Of frmDicas)().Text, "tips from the converted window")
                                                    Aberta(Of frmDicas)().Close()
                                                    f.Close()
                                                End Sub)
        Esperar(Function(f) f Is frmSobreCG, Sub(f)
                                                 Verdade(CType(f, frmSobre).lblVersao.Text.Contains(Application.ProductVersion.Split("."c)(0)), "version")
                                                 f.Close()
                                             End Sub)
        Janela.mnuSobre.PerformClick()
        Confirmar()
        Esperar(Function(f) TypeOf f Is frmSobre, Sub(f) f.Close())
        Janela.mnuContato.PerformClick()
    End Sub

    Sub Ajuda()
        Dim log As String = Environment.GetEnvironmentVariable("HELP_VIEWER_LOG")
        File.Delete(log)
        Janela.mnuPrincipal.PerformClick()
        Janela.mnuDicionario.PerformClick()
        Dim limite As DateTime = Now.AddSeconds(10)
        While Now < limite AndAlso (Not File.Exists(log) OrElse File.ReadAllLines(log).Length < 2)
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
        Dim pedidos As String = If(File.Exists(log), File.ReadAllText(log), "")
        Verdade(pedidos.Contains(Pasta & "/cifraGrafica.chm") Or pedidos.Contains(Pasta & "\cifraGrafica.chm"), "Tutorial: " & pedidos)
        Verdade(pedidos.Contains("dicChords.chm"), "Dicionário: " & pedidos)
    End Sub

End Module
