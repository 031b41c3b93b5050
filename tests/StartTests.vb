Imports System.IO

Module StartTests

    Sub Registrar()
        Teste("start: three text windows with the sample, the dictionary, trial counter, serial and recent list", AddressOf Inicio)
    End Sub

    Sub Inicio()
        Igual(3, Janela.MdiChildren.Length, "text windows")
        Igual("original", frmTextoOriginal.Tag, "original text window")
        Verdade(frmTitulo.rchTexto.Text.Contains("EU QUERIA TER UMA BOMBA"), "title sample")
        Igual("E          D         F#m                    B4/7   B7", frmTexto.rchTexto.Lines(0).Trim, "text to convert sample")
        Verdade(frmTextoOriginal.rchTexto.Text.Contains("Solidão a dois de dia"), "original sample")
        Igual(File.ReadAllLines(Pasta & "/CGChords.txt").Length, arrCifraCodificada.Length, "dictionary entries")
        Igual("0", strCliqueConverter, "trial counter")
        Verdade(File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "guthor.dll")), "guthor.dll")
        Igual(strSerialStandard, strNumeroSerial, "no serial yet")
        Igual(False, serialValido, "serial")
        Igual(6, strNumeroInstalacaoGuthor.Length, "installation number")
        Igual(9, mdiCifra.NewArquivosRecentes.MenuItems.Count, "recent files")
        Igual(False, textoOriginalAlterado, "the sample is no change")
    End Sub

End Module
