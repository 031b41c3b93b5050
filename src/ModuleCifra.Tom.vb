Option Compare Text
Imports System.IO
Imports System.Text

Partial Module ModuleCifra

    'Aqui está o vetor completo com os bemois


    ''' <summary>
    ''' Tries the built-in flat-to-"s" pairs first, then the pairs in CGSimilar.txt. It returns True
    ''' only when the picture of a similar chord exists. The name passed in must be in the original
    ''' key, because CifraSimilarExiste transposes the match itself. Read errors are swallowed and
    ''' give False. A failure while creating the file shows a message and also gives False.
    ''' </summary>
    Private Function VerificarCifraCompativel(ByVal NomeDaCifraInexistente As String) As Boolean

        Dim arrCifraOriginal As Array = Array.CreateInstance(GetType(String), 10)
        Dim arrCifraPosterior As Array = Array.CreateInstance(GetType(String), 10)
        arrCifraOriginal.SetValue("Bbo", 0)
        arrCifraPosterior.SetValue("Aso", 0)

        arrCifraOriginal.SetValue("Dbo", 1)
        arrCifraPosterior.SetValue("Cso", 1)

        arrCifraOriginal.SetValue("Abo", 2)
        arrCifraPosterior.SetValue("Gso", 2)

        arrCifraOriginal.SetValue("Gbo", 3)
        arrCifraPosterior.SetValue("Fso", 3)

        arrCifraOriginal.SetValue("Ebo", 4)
        arrCifraPosterior.SetValue("Dso", 4)

        arrCifraOriginal.SetValue("Ab", 5)
        arrCifraPosterior.SetValue("Gs", 5)

        arrCifraOriginal.SetValue("Bb", 6)
        arrCifraPosterior.SetValue("As", 6)

        arrCifraOriginal.SetValue("Db", 7)
        arrCifraPosterior.SetValue("Cs", 7)

        arrCifraOriginal.SetValue("Eb", 8)
        arrCifraPosterior.SetValue("Ds", 8)

        arrCifraOriginal.SetValue("Gb", 9)
        arrCifraPosterior.SetValue("Fs", 9)

        Dim intContador As Integer = 0

        Do While intContador <= 9
            If (CType(arrCifraOriginal.GetValue(intContador), String) = NomeDaCifraInexistente) Then
                ' This holds the untransposed name. When CifraSimilarExiste finds the picture, it
                ' replaces it with the transposed name, so after True this global is the name to
                ' show.
                strCifraSimilarEncontrada = arrCifraPosterior.GetValue(intContador)
                'A variável global é setada dentro da função
                If CifraSimilarExiste(strCifraSimilarEncontrada) Then
                    VerificarCifraCompativel = True
                    Exit Function
                    'Não precisa procurar mais. A substituição já aconteceu
                End If
            End If
            intContador = intContador + 1
        Loop

        ' When the file is missing it is seeded with the same 10 pairs, so it can be edited or
        ' extended by hand. Those pairs were already tried in the loop above.
        Dim strCaminhoArquivoCriado As String = strPathApp & "\" & "CGSimilar.txt"
        Dim objTestarArquivo As New System.IO.FileInfo(strCaminhoArquivoCriado)


        If objTestarArquivo.Exists = False Then
            'Começa a criar o arquivo
            'Primeiro temos q criar o Arquivo CGSimilar se ele não existir
            Try
                Dim ObjArquivoCriado As New FileStream(strCaminhoArquivoCriado, FileMode.Create, FileAccess.Write)
                Try

                    Dim ArquivoCriado As New StreamWriter(ObjArquivoCriado, Encoding.Default)
                    Try
                        'Escreve a lista que vem das cifras compatíveis
                        Dim intIndArrCifras As Integer
                        Dim stCifraOrig As String
                        Dim stCifraSimilarOrig As String

                        For intIndArrCifras = 0 To 9 Step 1
                            stCifraOrig = CStr(arrCifraOriginal.GetValue(intIndArrCifras))
                            stCifraSimilarOrig = CStr(arrCifraPosterior.GetValue(intIndArrCifras))
                            intTemp = 10 - Len(stCifraOrig)
                            ' Layout is the name padded to 10 columns, "=" in column 11, two
                            ' spaces, then the similar name from column 14. Example: "Bbo" gets 7
                            ' spaces, giving "Bbo       =  Aso". The reader below depends on these
                            ' columns. A name longer than 10 characters would make Space get a
                            ' negative count, which throws.
                            ArquivoCriado.WriteLine(stCifraOrig & Space(intTemp) & "=" & Space(2) & stCifraSimilarOrig)
                        Next intIndArrCifras
                    Catch excErro As Exception
                        MsgBox("ERRO criando CGSimilar.txt " & vbCrLf & excErro.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
                        Return Nothing
                    Finally
                        ArquivoCriado.Close()
                        ObjArquivoCriado.Close()
                    End Try

                Catch Ex As Exception
                    MsgBox("ERRO criando CGSimilar.txt" & vbCrLf & Ex.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
                    VerificarCifraCompativel = Nothing
                    Exit Function
                End Try
            Catch ex2 As Exception
                MsgBox("ERRO criando CGSimilar.txt" & vbCrLf & ex2.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
                Return Nothing
            End Try
        End If
        Try
            Dim strLinha As String
            Dim strCifraLida As String
            ' Encoding.Default is used for both the write and the read, so both sides use the same
            ' code page.
            Dim ReadArquivoCriadoCompatibilidade As New System.IO.StreamReader(strCaminhoArquivoCriado, Encoding.Default, False)

            Try


                strLinha = ReadArquivoCriadoCompatibilidade.ReadLine
                Do Until strLinha Is Nothing
                    ' A line shorter than 14 characters cannot hold a name in column 14, so the
                    ' search ends there.
                    If Len(strLinha) < 14 Then Exit Do
                    strCifraLida = Mid(strLinha, 1, 10)
                    ' Option Compare Text makes this match case-insensitive. Only the first
                    ' matching line counts. If its similar chord has no picture, the search stops
                    ' without trying later lines.
                    If Trim(strCifraLida) = NomeDaCifraInexistente Then
                        strCifraLida = Mid(strLinha, 14)
                        strCifraLida = Trim(strCifraLida)
                        'Fazer a verificação agora de qual cifra é similar
                        Dim result As Boolean
                        result = CifraSimilarExiste(strCifraLida)
                        If result Then
                            'Se a cifra similar está encontrada e existir a gravura da similar,  substitui encontrada agora é similar
                            VerificarCifraCompativel = True
                            Exit Function
                            'Não precisa procurar mais. A substituição já aconteceu
                        Else
                            Exit Do
                        End If
                    End If
                    'Lê a próxima linha e vai continuar procurando até o fim do arquivo
                    strLinha = ReadArquivoCriadoCompatibilidade.ReadLine
                Loop
            Catch
            Finally
                ReadArquivoCriadoCompatibilidade.Close()
            End Try

        Catch
        End Try
        Return False

    End Function
    Public Function CifraSimilarExiste(ByVal NomeDaCifraEncontrada As String) As Boolean
        'Essa variável global diz se o tom deve ser alterado antes de procurar pela imagem
        If intAlteraTom Then
            Dim NomeCifraFinal As String
            NomeCifraFinal = AlteraTom(NomeDaCifraEncontrada)
            'Esta função é para alterar
            NomeDaCifraEncontrada = NomeCifraFinal
        End If
        'Vamos pegar o caminho do arquivo imagem
        Dim strCaminhoArquivoImagem As String
        ' The picture file is named after the chord itself. Example: "Am" looks for imagens\Am.gif
        ' under strPathApp.
        strCaminhoArquivoImagem = strPathApp & "\imagens\" & NomeDaCifraEncontrada & ".gif"

        Dim objVerificarImagem As System.IO.FileInfo
        objVerificarImagem = New System.IO.FileInfo(strCaminhoArquivoImagem)

        If objVerificarImagem.Exists Then
            strCifraSimilarEncontrada = NomeDaCifraEncontrada
            Return True
        Else
            'aqui a imagem da cifra não existe.
            'O resultado é falso. Guardamos o nome da cifra inexistente com o tom alterado
            strCifraInexistenteTomAlterado = NomeDaCifraEncontrada
            Return False
        End If

    End Function


    Private Sub pictopo_MMove(ByVal sender As Object, ByVal e As MouseEventArgs)

        'Tem que fazer isso Pois ele muda automaticamente. (Acho que é bug do VB.NET)
        Cursor.Current = Cursors.Hand


    End Sub
    Private Sub picTopo_MLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub picTopo_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Cursor.Current = Cursors.Default

        ' Both are reset together so the scroll bar and the picture it moves agree on the top
        ' position.
        frmCifra.VScrollC.Value = 0
        frmCifra.picBase.Top = 0

    End Sub
    ''' <summary>
    ''' Returns the height of NumLinhas lines in rchCifraModelo's font, with 8.7% added to each
    ''' line. Example: a font height of 16 gives 17.392 per line. Three lines give 52.176, which
    ''' CInt rounds to 52.
    ''' </summary>
    Public Function PosVertical(ByVal NumLinhas As Integer) As Integer
        strTemp = frmCifra.rchCifraModelo.Font.Name
        sglTemp = frmCifra.rchCifraModelo.Font.GetHeight()
        sglTemp = sglTemp + CSng(0.087 * sglTemp)
        sglTemp = NumLinhas * sglTemp
        intTemp = CInt(sglTemp)
        Return intTemp
    End Function
    ''' <summary>
    ''' Returns the width of NumLetras "A" characters, measured by setting lblC's text and reading
    ''' its Width. Zero returns 0 without touching the label. A negative count makes PadRight throw.
    ''' </summary>
    Public Function PosHorizontal(ByVal NumLetras As Integer) As Integer
        Dim intPos As Integer
        If NumLetras = 0 Then Return 0
        Dim Texto1 As String
        ' Example: 4 gives "AAAA".
        Texto1 = "A".PadRight(NumLetras, "A"c)
        frmCifraModeloA.lblC.Text = Texto1
        intPos = frmCifraModeloA.lblC.Width
        Return intPos
    End Function
    ''' <summary>
    ''' Makes sure CGUlt.txt exists in the startup folder, then loads up to 9 lines into arrUltimo.
    ''' Returns False when the file cannot be opened or read.
    ''' </summary>
    Public Function LerCriarCGUlt() As Boolean
        strTemp = Application.StartupPath & _
        "\" & "CGUlt.txt"
        Try
            ' OpenOrCreate followed by an immediate Close only creates an empty file when it is
            ' missing, so the reader below does not fail on a missing file.
            Dim ArquivoCGUlt As New System.IO.FileStream(strTemp, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            ArquivoCGUlt.Close()
        Catch Ex As Exception
            Return False
        Finally
            'Caso nunca precise criá lo na mão Esta condição estará aqui
        End Try
        Try
            Dim strPath As String
            strPath = Application.StartupPath
            Dim ultcg As New System.IO.StreamReader(strPath & _
            "\" & "CGUlt.txt")
            Dim strLinha As String = ""
            Dim intInd As Integer
            Try
                ' Stops at the end of the file. Slots past the last line read keep whatever they
                ' held before.
                For intInd = 0 To 8 Step 1
                    strLinha = ultcg.ReadLine
                    If strLinha IsNot Nothing Then
                        arrUltimo.SetValue(strLinha, intInd)
                    Else
                        Exit For
                    End If
                Next intInd
                ultcg.Close()
            Catch excLeitura As Exception
                MsgBox("ERRO ao ler o Disco(CGult.txt)." & vbCrLf & excLeitura.Message, MsgBoxStyle.Critical, "Erro de acesso...")
                Return False
            Finally
                ultcg.Close()
            End Try

        Catch ex2 As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Transposes using 12 names from A to Gs written twice, with sharps spelled "s". Because of
    ''' the repeat, index + shift stays inside the 24 entries. Example: a shift of 2 turns "Cm" (C
    ''' at 3) into "Dm" (index 5). The name must have at least one character.
    ''' </summary>
    Public Function AlteraTomOLDOLD(ByVal NomeDaCifra As String) As String


        arrTom = Array.CreateInstance(GetType(String), 24)
        arrTom.SetValue("A", 0)
        arrTom.SetValue("As", 1)
        arrTom.SetValue("B", 2)
        arrTom.SetValue("C", 3)
        arrTom.SetValue("Cs", 4)
        arrTom.SetValue("D", 5)
        arrTom.SetValue("Ds", 6)
        arrTom.SetValue("E", 7)
        arrTom.SetValue("F", 8)
        arrTom.SetValue("Fs", 9)
        arrTom.SetValue("G", 10)
        arrTom.SetValue("Gs", 11)

        arrTom.SetValue("A", 12)
        arrTom.SetValue("As", 13)
        arrTom.SetValue("B", 14)
        arrTom.SetValue("C", 15)
        arrTom.SetValue("Cs", 16)
        arrTom.SetValue("D", 17)
        arrTom.SetValue("Ds", 18)
        arrTom.SetValue("E", 19)
        arrTom.SetValue("F", 20)
        arrTom.SetValue("Fs", 21)
        arrTom.SetValue("G", 22)
        arrTom.SetValue("Gs", 23)
        Dim strTiraCifra As String
        Dim strNomeCifra As String

        Dim intContador As Integer

        strTiraCifra = String.Empty
        strNomeCifra = Trim(NomeDaCifra)

        If Len(strNomeCifra) > 1 Then
            strTemp = strNomeCifra.Substring(1, 1)
        Else
            strTemp = ""
        End If
        If strTemp = "s" Then
            'Pega os dois primeiros caracters da cifra
            strTemp = NomeDaCifra.Substring(0, 2)
            ' Only the first 12 entries are searched, so the index found is always 0 to 11.
            For intContador = 0 To 11 Step 1
                If (CType(arrTom.GetValue(intContador), String) = strTemp) Then
                    'Se tiver "s" no segundo caracter trocamos os dois primeiros caracters
                    strTemp = arrTom.GetValue(intContador + intAlteraTom)
                    strNomeCifra = strNomeCifra.Remove(0, 2)
                    strNomeCifra = strNomeCifra.Insert(0, strTemp)
                    Exit For
                End If
            Next
        Else
            strTemp = NomeDaCifra.Substring(0, 1)

            For intContador = 0 To 11 Step 1
                If (CType(arrTom.GetValue(intContador), String) = strTemp) Then
                    'Sem "s" no segundo caracter trocamos somente o primeiro caracter
                    strTemp = arrTom.GetValue(intContador + intAlteraTom)
                    strNomeCifra = strNomeCifra.Remove(0, 1)

                    strNomeCifra = strNomeCifra.Insert(0, strTemp)
                    'Aqui pegamos o alfabeto inteiro do período de uma oitava Não podemos deixar
                    'Isso se espalhar por todas as pequenas variações que podemos ter partir das cifras
                    'Como modelo poderiamos pegar o modelo que vem dessa oitava que começa de A à G
                    'Primeiro tratamos a primera letra Depois passamos para a letra variavel apos
                    'o caracter de sublinhado
                    Exit For
                End If
            Next

        End If


        ' A note after "_" is transposed as well. Under Option Compare Text, [a-g] also matches
        ' capitals. InStr is 1-based, so as a 0-based index it points just past the "_". Example:
        ' "Am_Gs" gives 3, and Substring(3, 2) is "Gs".
        If strNomeCifra Like "*_[a-g]s*" Then
            'Achamos outra letra notável
            'intTemp alterada variável global
            intTemp = (InStr(strNomeCifra, "_"))
            ' An underscore in the first position is left as it is.
            If intTemp < 2 Then
                'Retorna as Letras Normais
                Return strNomeCifra
            End If

            strTemp = strNomeCifra.Substring(intTemp, 2)
            For intContador = 0 To 11 Step 1
                If (CType(arrTom.GetValue(intContador), String) = strTemp) Then
                    'Removemos os dois caracters e inserimos os mudados do modelo Nessa sub string
                    strTemp = arrTom.GetValue(intContador + intAlteraTom)
                    strNomeCifra = strNomeCifra.Remove(intTemp, 2)
                    strNomeCifra = strNomeCifra.Insert(intTemp, strTemp)
                    Return strNomeCifra
                End If
            Next
            Return strNomeCifra
        ElseIf strNomeCifra Like "*_[a-g]*" Then

            intTemp = (InStr(strNomeCifra, "_"))
            If intTemp < 2 Then
                'Retorna as Letras Normais

                Return strNomeCifra
            End If

            strTemp = strNomeCifra.Substring(intTemp, 1)
            For intContador = 0 To 11 Step 1
                'Enquanto não encontrou ou o contador chegar ao valor limite da matriz onde 
                'Os Valores do Tom principal (C Neutro estão) encontra se
                If (CType(arrTom.GetValue(intContador), String) = strTemp) Then
                    'Removemos o caracter e inserimos o mudado do modelo Nessa sub string
                    strTemp = arrTom.GetValue(intContador + intAlteraTom)
                    strNomeCifra = strNomeCifra.Remove(intTemp, 1)
                    strNomeCifra = strNomeCifra.Insert(intTemp, strTemp)
                    Return strNomeCifra
                End If
            Next
        End If

        Return strNomeCifra

    End Function
    ''' <summary>
    ''' Transposes the root and, after a "/", the bass note separately. Everything else is copied.
    ''' </summary>
    Public Function AlteraTom(ByVal NomeDaCifra As String) As String
        'primeira coisa que temos que fazer aqui é Criar a matriz onde teremos todos 
        ' os blocos de texto puros sem diferença. Depois postamos somente os parametros para
        ' serem lidos por esse subroteno
        arrTom = Array.CreateInstance(GetType(String), 24)
        arrTom.SetValue("A", 0)
        arrTom.SetValue("A#,As,Asus", 1)
        arrTom.SetValue("B", 2)
        arrTom.SetValue("C", 3)
        arrTom.SetValue("C#,Cs,Csus", 4)
        arrTom.SetValue("D", 5)
        arrTom.SetValue("D#,Ds,Dsus", 6)
        arrTom.SetValue("E", 7)
        arrTom.SetValue("F", 8)
        arrTom.SetValue("F#,Fs,Fsus", 9)
        arrTom.SetValue("G", 10)
        arrTom.SetValue("G#,Gs,Gsus", 11)

        arrTom.SetValue("A", 12)
        arrTom.SetValue("A#,As,Asus", 13)
        arrTom.SetValue("B", 14)
        arrTom.SetValue("C", 15)
        arrTom.SetValue("C#,Cs,Csus", 16)
        arrTom.SetValue("D", 17)
        arrTom.SetValue("D#,Ds,Dsus", 18)
        arrTom.SetValue("E", 19)
        arrTom.SetValue("F", 20)
        arrTom.SetValue("F#,Fs,Fsus", 21)
        arrTom.SetValue("G", 22)
        arrTom.SetValue("G#,Gs,Gsus", 23)

        'Aqui está o vetor completo com os bemois
        ReDim arrTom2(23)
        arrTom2(0) = "A"
        arrTom2(1) = "A#,As,Asus,Bb"
        arrTom2(2) = "B"
        arrTom2(3) = "C"
        arrTom2(4) = "C#,Cs,Csus,Db"
        arrTom2(5) = "D"
        arrTom2(6) = "D#,Ds,Dsus,Eb"
        arrTom2(7) = "E"
        arrTom2(8) = "F"
        arrTom2(9) = "F#,Fs,Fsus,Gb"
        arrTom2(10) = "G"
        arrTom2(11) = "G#,Gs,Gsus,Ab"

        arrTom2(12) = "A"
        arrTom2(13) = "A#,As,Asus,Bb"
        arrTom2(14) = "B"
        arrTom2(15) = "C"
        arrTom2(16) = "C#,Cs,Csus,Db"
        arrTom2(17) = "D"
        arrTom2(18) = "D#,Ds,Dsus,Eb"
        arrTom2(19) = "E"
        arrTom2(20) = "F"
        arrTom2(21) = "F#,Fs,Fsus,Gb"
        arrTom2(22) = "G"
        arrTom2(23) = "G#,Gs,Gsus,Ab"


        Dim strTiraCifra As String
        Dim strNomeCifra As String

        strTiraCifra = String.Empty
        strNomeCifra = Trim(NomeDaCifra)

        'Aqui ao invés de criarmos um for para encontrar os efeitos sobre as letras
        'Que não permitem fazer oo processo de mudança de tons, criaremos um esquema onde 
        'Não temos que fazer um for pois já temos todos os campos de cifras inteiros na matriz
        'Declarada acima.
        Dim strNomeCifraMudancaSobreOitava As String
        Dim intIndCifra As Integer

        Dim strCifraParaMudancaTom As String
        'Chamamos a sub rotina para descobrir, separar cifra e pegar somente a base para
        'A Mudanca ser feita sobre a base dela. o Resto é copiado.
        'Para cifras como Gsus4 a base inclui o "sus" e o resto é mantido
        'Agora só falta descobir qual é qual:
        strTemp = IdentificarMudarCifra(strNomeCifra)
        strNomeCifraMudancaSobreOitava = strTemp
        strCifraParaMudancaTom = strNomeCifraMudancaSobreOitava
        'strNomeCifraMudancaSobreOitava é o bloco inteiro já reassemblado
        intIndCifra = 0

        ' InStr is 1-based, so Substring(0, intIndCifra) keeps the slash with the front, whose
        ' root was already changed above. Substring(intIndCifra) is only the bass. Example: "C/E"
        ' gives 2 and the bass "E". Only the first slash counts. The bass must not be empty,
        ' because IdentificarMudarCifra takes its first character.
        intIndCifra = InStr(1, strCifraParaMudancaTom, "/", CompareMethod.Text)

        If intIndCifra > 0 Then
            'A parte que está depois da barra também será mudada
            Dim strParteMudarFrente As String
            Dim strParteManter As String
            strParteMudarFrente = strCifraParaMudancaTom.Substring(0, intIndCifra)
            strParteManter = strCifraParaMudancaTom.Substring(intIndCifra)
            Dim strParteMudarTras As String
            strParteMudarTras = strCifraParaMudancaTom.Substring(intIndCifra)
            strParteMudarTras = IdentificarMudarCifra(strParteMudarTras)
            strNomeCifraMudancaSobreOitava = strParteMudarFrente
            strNomeCifraMudancaSobreOitava &= strParteMudarTras
        End If


        Return strNomeCifraMudancaSobreOitava
    End Function
    ''' <summary>
    ''' Splits the root and its accidental from the rest, transposes the root through MudarCifra by
    ''' intAlteraTom, and appends the rest. If "sus", "#" or "s" follows the letter, it is sent as
    ''' the letter plus "#" and the marker is not copied. If "b" follows, the letter and "b" are
    ''' sent as they are. Otherwise only the letter is sent. Examples: "F#m7" gives MudarCifra("F#")
    ''' &amp; "m7". "Gsus4" gives MudarCifra("G#") &amp; "4". Comparisons are case-insensitive. An
    ''' empty name throws at Substring.
    ''' </summary>
    Public Function IdentificarMudarCifra(ByVal NomeCifra As String) As String
        'Nessa rotina vamos somente identificar qual porção de cifra é ou cifra base
        'Devemos fazer a equivalência entre diferentes cifras de uma mesma oitava
        Dim intPosInic As Integer

        Dim strParteMudada As String
        Dim strParteMantida As String
        Dim strCifraPortadora As String
        strParteMantida = String.Empty
        strParteMudada = String.Empty
        ' "sus" is only checked for names longer than 3 characters, so "Asus" qualifies and "Asu"
        ' does not.
        If Len(NomeCifra) > 3 Then
            intPosInic = 3
            strTemp = NomeCifra.Substring(1, 3)

            If (strTemp = "sus") Then
                GoTo sai
            End If
            intPosInic = 1
            strTemp = NomeCifra.Substring(1, 1)
            If strTemp = "#" Then
                GoTo sai
            End If
            If (strTemp = "s") Then
                GoTo sai
            End If
            If (strTemp = "b") Then
                strParteMantida = NomeCifra.Substring(0, 2)
            Else
                strTemp = ""
            End If
        Else
            If Len(NomeCifra) > 1 Then
                intPosInic = 1
                strTemp = NomeCifra.Substring(1, 1)
                If strTemp = "#" Then
                    GoTo sai
                End If
                If (strTemp = "s") Then
                    GoTo sai
                End If
                If (strTemp = "b") Then
                    strParteMantida = NomeCifra.Substring(0, 2)
                Else
                    strTemp = ""
                End If
            Else
                strTemp = ""
            End If
        End If

sai:
        strParteMudada = String.Empty
        If strTemp = "" Then
            strCifraPortadora = NomeCifra.Substring(0, 1)
            strParteMudada = MudarCifra(strCifraPortadora, intAlteraTom)
            strParteMudada &= NomeCifra.Substring(1, NomeCifra.Length - 1)
        Else
            If strParteMantida = "" Then
                strCifraPortadora = NomeCifra.Substring(0, 1)
                strCifraPortadora &= "#"
                'Mudando a cifra não damos a mínima se estava sustenida ou bemolada
            Else
                strCifraPortadora = strParteMantida
            End If
            strParteMudada = MudarCifra(strCifraPortadora, intAlteraTom)
            ' intPosInic is the 0-based index of the last marker character: 3 for "sus", 1 for
            ' "#", "s" or "b". The kept tail starts right after it.
            strParteMudada &= NomeCifra.Substring(intPosInic + 1, (NomeCifra.Length - (intPosInic + 1)))
            'A parte mantida é tudo aquilo que vem depois da posição mudada
        End If

        Return strParteMudada

    End Function

End Module
