Option Compare Text
Imports System.IO

''' <summary>
''' The program started again in the same folder: once the other tests are done, the test program
''' runs a second time with "reinicio", after setting the trial counter past 30 in guthor.dll.
''' </summary>
Module ReinicioTests

    Private recentes As String()
    Private tituloInicial As String

    Sub Registrar()
        recentes = File.ReadAllLines(Path.Combine(Pasta, "CGUlt.txt"))
        Esperar(Function(f) TypeOf f Is frmSplash, Sub(f)
                                                       Verdade(CType(f, frmSplash).lblCliques.Text.Contains("31"), "conversions shown")
                                                       CType(f, frmSplash).btnOk.PerformClick()
                                                   End Sub)
        Esperar(Function(f) f Is frmCifraA, Sub(f)
                                                tituloInicial = ConvertTests.Juntar(arrTitulo)
                                                f.Close()
                                            End Sub)
        Teste("restart: the trial notice past 30 conversions, the start-up song and the recent list come back", AddressOf Reinicio)
    End Sub

    Sub Reinicio()
        Igual("31", strCliqueConverter, "trial counter read")
        Igual("  Minha Canção|  (autor)", tituloInicial, "start-up song converted")
        Verdade(frmTitulo.rchTexto.Text.Contains("Minha Canção") And frmTexto.rchTexto.Text.Contains("Primeira linha da letra"), "start-up song in the text windows")
        Igual("&1  " & Pasta & "\CGInicial.cfr", mdiCifra.NewArquivosRecentes.MenuItems(0).Text, "the start-up song opened first")
        For i As Integer = 1 To 8
            Igual("&" & (i + 1) & "  " & recentes(i - 1), mdiCifra.NewArquivosRecentes.MenuItems(i).Text, "recent file " & (i + 1))
        Next
    End Sub

    Sub Reiniciar(ByRef passou As Integer, ByRef falhou As Integer)
        Dim guthor As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "guthor.dll")
        Dim linhas As String() = File.ReadAllLines(guthor)
        File.WriteAllLines(guthor, New String() {linhas(0), Hex(Asc("3")) & Hex(Asc("1"))})
        Dim p As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", """" & Reflection.Assembly.GetExecutingAssembly.Location & """ reinicio") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim linha As String = p.StandardOutput.ReadLine
        While linha IsNot Nothing
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(linha, "^(\d+) passed, (\d+) failed$")
            If m.Success Then
                passou += CInt(m.Groups(1).Value)
                falhou += CInt(m.Groups(2).Value)
            Else
                Console.WriteLine(linha)
            End If
            linha = p.StandardOutput.ReadLine
        End While
        p.WaitForExit()
        If p.ExitCode <> 0 And falhou = 0 Then falhou = 1
    End Sub

End Module
