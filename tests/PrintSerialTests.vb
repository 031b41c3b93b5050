Option Compare Text
Imports System.IO

Module PrintSerialTests

    Sub Registrar()
        Teste("print: the original text goes to the printer and to the preview", AddressOf ImprimirTexto)
        Teste("print: the converted song's page setup, preview and print page after page, Linhas com figuras 2 shortens it", AddressOf ImprimirCifra)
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

    Sub ImprimirTexto()
        frmTextoOriginal.rchTexto.Text = "Texto para a impressora" & vbCrLf & "segunda linha impressa"
        Converter("Impressao", ConvertTests.Cancao, Sub(f) f.Close())
        Dim pdf As String = Imprimir(Sub() Janela.mnuImprimir.PerformClick())
        Dim texto As String = Rodar("pdftotext", """" & pdf & """ -")
        Verdade(texto.Contains("Texto para a impressora") And texto.Contains("segunda linha impressa"), "printed text: " & texto)
        Esperar(Function(f) TypeOf f Is PrintPreviewDialog, Sub(f) f.Close())
        Janela.mnuVisualizar.PerformClick()
    End Sub

    Sub ImprimirCifra()
        Dim letra As String = ""
        For i As Integer = 1 To 14
            letra &= "Am   C   G" & vbCrLf & "linha numero " & i & " da letra" & vbCrLf
        Next
        Dim completo, curto As String
        completo = Imprimir(Sub() Converter("Paginas", letra, Sub(f)
                                                                  frmCifraA.mnuImprimir.PerformClick()
                                                                  f.Close()
                                                              End Sub))
        Converter("Paginas", letra, Sub(f)
                                        Esperar(Function(g) g IsNot f, Sub(g)
                                                                           Verdade(g.Text.Contains("Page"), "page setup: " & g.Text)
                                                                           g.DialogResult = DialogResult.Cancel
                                                                       End Sub)
                                        frmCifraA.mnuConfigurar.PerformClick()
                                        Esperar(Function(g) TypeOf g Is PrintPreviewDialog, Sub(g) g.Close())
                                        frmCifraA.mnuVisualizar.PerformClick()
                                        f.Close()
                                    End Sub)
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
        Dim texto As String = Rodar("pdftotext", """" & completo & """ -")
        Verdade(texto.Contains("linha numero 1 da letra") And texto.Contains("linha numero 14 da letra"), "song printed")
        Verdade(Paginas(completo) >= 2, "full diagrams take two pages or more: " & Paginas(completo))
        Verdade(Paginas(curto) < Paginas(completo), "names only after line 2 take fewer pages")
    End Sub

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
