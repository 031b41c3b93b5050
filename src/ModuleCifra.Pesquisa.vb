Option Compare Text

Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.IO
Partial Module ModuleCifra

    Public Function APesquisarArquivoCifraCodificada(ByVal strNomeCifra As String) As String

        'Variável que armazenará as cifras do binário
        'Verifica se no arquivo CGChords.txt existe a cifra a ser pesquisada
        'Se existir, ela é original e retorna o código de similaridade,
        '    começando em espaço("1200,") ou outros que podem ser;1407,  ,01407, 01407 e 1407 , sempre a partir
        '        da posição 8 (espaço) caractere.
        'Após pesquisar o código, retornar a cifra codificada.

        'Se não existir, será retornado "" e tal cifra não aparecerá na lista de pesquisa


        Dim strNome As String
        strNome = Trim(strNomeCifra)
        ' Each entry holds an 8-character fingering code followed by a comma-separated list of
        ' names that start at position 8. For example, "x133311xBb,A#" has the code "x133311x" and
        ' the names "Bb" and "A#".
        Dim arrAcordesOriginal As Array = Array.CreateInstance(GetType(String), 14)

        arrAcordesOriginal.SetValue("x1202xxxBbo,A#o", 0)
        arrAcordesOriginal.SetValue("x4534xx3Dbo,C#o", 1)
        arrAcordesOriginal.SetValue("x2313x1xAbo,G#o", 2)         'G#o-PAG.9
        arrAcordesOriginal.SetValue("4x343xxxAbo,G#o", 3)
        arrAcordesOriginal.SetValue("2x121xxxGbo,F#o", 4)
        arrAcordesOriginal.SetValue("xx4545x4Gbo,F#o", 5)
        arrAcordesOriginal.SetValue("x3424x12Gbo,F#o", 6)
        arrAcordesOriginal.SetValue("xx1212xxEbo,D#o", 7)       'D#o-PAG.13
        arrAcordesOriginal.SetValue("x3424x12Ebo,D#o", 8)
        arrAcordesOriginal.SetValue("46654x04Ab,G#", 9)
        arrAcordesOriginal.SetValue("x133311xBb,A#", 10)        'A#-PAG.1
        arrAcordesOriginal.SetValue("x4666414Db,C#", 11)
        arrAcordesOriginal.SetValue("x6888616Eb,D#", 12)
        arrAcordesOriginal.SetValue("24432x02Gb,F#", 13)        'F#-PAG.12

        ' strPathApp must already be set. Otherwise the path resolves to "\CGChords.txt" at the
        ' root of the current drive.
        Dim strPath As String = ModuleCifra.strPathApp & "\CGChords.txt"
        Dim tFileInfo As New FileInfo(strPath)
        Dim strLineR As String
        Dim strLineAch As String
        'Se não existir o arquivo CGChords.txt, gravar as originais...
        If tFileInfo.Exists() Then
        Else
            ' Write errors are swallowed here. The Refresh and existence check below are what turn
            ' a failed creation into the message box.
            Try
                'Abre o Arquivo em modo Escrita, (Write)
                Dim mybasestream As New FileStream(strPath, FileMode.Create, _
                    FileAccess.Write)
                Try
                    ' The file is written with Encoding.Default and read back with the same
                    ' encoding, so accented chord names survive the round trip.
                    Dim mywritestream As New StreamWriter(mybasestream, Encoding.Default)
                    Dim intI As Integer
                    Dim strLinha As String
                    Try
                        'Inicia segmento de escrita de linha de arquivo
                        For intI = 0 To 13
                            strLinha = arrAcordesOriginal.GetValue(intI)
                            mywritestream.WriteLine(strLinha)
                        Next intI

                    Catch myexcp As Exception
                    Finally
                        'fecha a StreamWriter
                        mywritestream.Close()
                        'E o Arquivo de Texto também
                        mybasestream.Close()
                    End Try

                Catch myexcp As Exception

                End Try

            Catch myexcp As Exception
            End Try

        End If

        ' FileInfo caches the state it found on the first Exists call. Without Refresh, a file
        ' created just above would still be reported as missing.
        tFileInfo.Refresh()
        If tFileInfo.Exists() Then
        Else
            MsgBox("As cifras utilizadas neste programa são pesquisadas em 2 locais. Primeiro, nas cifras que vem dentro do programa-em torno de 1200- e segundo, no arquivo de texto CGChords.txt, na pasta de instalação do software. Este arquivo de texto pode ser atualizado pelo usuário, mas deve ser seguido um padrão. Veja a ajuda do programa para mais informação. Este arquivo não foi encontrado e uma tentativa de criá-lo falhou.", MsgBoxStyle.Critical, "Erro de Gravação...")
            Return ""
        End If


        Try
            'Abre o Arquivo em modo Leitura, (Read)
            Dim mybasestream As New StreamReader(strPath, Encoding.Default, False)
            Try

                ' The first line is read before the loop, and each pass of the loop reads the next
                ' line at its end. The last line is tested too: the loop goes on while a line read
                ' is left, and Trim turns the end of the file into "".
                strLineR = mybasestream.ReadLine()
                strLineR = Trim(strLineR)

                'Rastreia todo o arquivo
                While mybasestream.Peek <> -1 Or strLineR <> ""
                    'Verifica se é Linha
                    If Len(strLineR) < 9 Then
                    Else
                        'Encontra Linha, e tomar posição 8
                        strLineAch = strLineR.Substring(8, strLineR.Length - 8)
                        'tokens analisados separados por VÍRGULA
                        If strLineAch Like "*," & strNome & ",*" Then
                            ' The whole line is returned, code and names together, not just the
                            ' code.
                            APesquisarArquivoCifraCodificada = strLineR
                            Exit Function
                        End If
                        If strLineAch Like strNome Then
                            APesquisarArquivoCifraCodificada = strLineR
                            Exit Function
                        End If
                        If strLineAch Like "*," & strNome Then
                            APesquisarArquivoCifraCodificada = strLineR
                            Exit Function
                        End If
                        If strLineAch Like strNome & ",*" Then
                            APesquisarArquivoCifraCodificada = strLineR
                            Exit Function
                        End If
                    End If
                    'Acha este Nome:
                    strLineR = mybasestream.ReadLine()
                    'Retira possíveis espaços da linha lida...
                    strLineR = Trim(strLineR)
                End While
                ' An empty string means no line matched. On a read error the Catch falls through
                ' and the function returns Nothing instead.
                APesquisarArquivoCifraCodificada = ""
                Exit Function

            Catch myexcept As Exception
                'Trata o possível erro
            Finally
                'fecha o StreamReader
                mybasestream.Close()
            End Try
        Catch myexcept As Exception

        End Try
    End Function

    'ACHA ACORDES IGUAIS, obrigatoriamente
    Public Function APesquisarAcordesIguaisArrayArquivo(ByVal strNome As String) As ArrayList
        'Variável que armazenará as cifras do binário
        Dim arrRetorno As New ArrayList
        Dim strRetorno As String
        arrRetorno.Clear()
        ' With Like, "#" stands for any digit, so "#" and "-" are wrapped in brackets to be
        ' matched literally. For example, "C#" becomes "C[#]".
        strNome = strNome.Replace("-", "[-]")
        strNome = strNome.Replace("#", "[#]")
        Dim strLineR As String
        Dim intI As Integer
        'Rastreia todo o array resgatado da memória de cifras
        For intI = arrCifraCodificada.GetLowerBound(0) To _
                arrCifraCodificada.GetUpperBound(0)
            ' Blank and short entries hold no name and are skipped.
            strLineR = arrCifraCodificada.GetValue(intI)
            If Len(strLineR) < 8 Then Continue For
            strRetorno = strLineR.Substring(8, strLineR.Length - 8)
            If strRetorno Like "*," & strNome & ",*" Then
                arrRetorno.Add(strLineR)
            ElseIf strRetorno Like strNome Then
                arrRetorno.Add(strLineR)
            ElseIf strRetorno Like "*," & strNome Then
                arrRetorno.Add(strLineR)
            ElseIf strRetorno Like strNome & ",*" Then
                arrRetorno.Add(strLineR)
            End If
        Next intI
        ' One entry can be added only once per pass because the tests are chained with ElseIf.
        APesquisarAcordesIguaisArrayArquivo = arrRetorno
    End Function

    'ACHA ACORDES MENOS FLAT-SHARP - DE ITALIANO PARA INGLÊS
    Public Function PesquisarSemelhantesArrayArquivo(ByVal strCodigo As String, ByVal strNome As String) As ArrayList
        'Variável que armazenará as cifras do binário
        Dim arrRetorno As New ArrayList
        Dim strRetorno As String
        Dim strCod As String
        Dim strCodCifra As String
        Dim blnTem As Boolean
        Dim blnRetorno As Boolean
        arrRetorno.Clear()
        strNome = strNome.Replace("-", "[-]")
        strNome = strNome.Replace("#", "[#]")
        Dim intI As Integer
        'Rastreia todo o array resgatado da memória de cifras
        For intI = arrCifraCodificada.GetLowerBound(0) To _
                arrCifraCodificada.GetUpperBound(0)
            ' Entries matched by name are added directly. Only entries not matched by name are
            ' tested for a similar code, so none is added twice from the array.
            strRetorno = arrCifraCodificada.GetValue(intI)
            If Len(strRetorno) < 8 Then Continue For
            strCod = strRetorno.Substring(8, strRetorno.Length - 8)
            strCodCifra = strRetorno.Substring(0, 8)
            blnTem = False
            If strCod Like "*," & strNome & ",*" Then
                arrRetorno.Add(strRetorno)
                blnTem = True
            ElseIf strCod Like strNome Then
                arrRetorno.Add(strRetorno)
                blnTem = True
            ElseIf strCod Like "*," & strNome Then
                arrRetorno.Add(strRetorno)
                blnTem = True
            ElseIf strCod Like strNome & ",*" Then
                arrRetorno.Add(strRetorno)
                blnTem = True
            End If

            If blnTem = False Then
                blnRetorno = AVerificarCodigoSemelhante(strCodigo, strCodCifra)
                If blnRetorno = True Then
                    arrRetorno.Add(strRetorno)
                End If
            End If
            blnTem = False
        Next intI

        Dim strLineR As String
        ' Entries already found in the array can be added again from the file if the file holds
        ' the same line.
        Dim strPath As String = ModuleCifra.strPathApp & "\CGChords.txt"
        'Verifica  se arquivo existe no Diretório de Trabalho
        Dim tFileInfo As New FileInfo(strPath)
        ' Without the file, only the matches from the array are returned.
        If tFileInfo.Exists() Then
        Else
            PesquisarSemelhantesArrayArquivo = arrRetorno
            Exit Function
        End If
        Dim strRetArquivo As String
        Try
            'Abre o Arquivo em modo Leitura, (Read)
            Dim mybasestream As New StreamReader(strPath, Encoding.Default, False)
            Try
                Dim blnAchei As Boolean

                blnAchei = False
                strLineR = mybasestream.ReadLine()
                strLineR = Trim(strLineR)

                'Rastreia todo o arquivo, até a última linha lida
                While mybasestream.Peek <> -1 Or strLineR <> ""
                    'Verifica se é Linha
                    If Len(strLineR) < 9 Then
                    Else
                        'Encontra Linha, e tomar posição 8
                        strRetorno = strLineR.Substring(8, strLineR.Length - 8)
                        strRetArquivo = strLineR.Substring(0, 8)

                        If strRetorno Like "*," & strNome & ",*" Then
                            arrRetorno.Add(strLineR)
                            blnAchei = True
                        ElseIf strRetorno Like strNome Then
                            arrRetorno.Add(strLineR)
                            blnAchei = True
                        ElseIf strRetorno Like "*," & strNome Then
                            arrRetorno.Add(strLineR)
                            blnAchei = True
                        ElseIf strRetorno Like strNome & ",*" Then
                            arrRetorno.Add(strLineR)
                            blnAchei = True
                        End If
                        If blnAchei = False Then
                            blnRetorno = AVerificarCodigoSemelhante(strCodigo, strRetArquivo)
                            If blnRetorno = True Then
                                arrRetorno.Add(strLineR)
                            End If
                        End If
                        ' The flag is reset for every line, so a match on one line does not
                        ' suppress the similarity test on the next.
                        blnAchei = False
                    End If
                    'Acha este Nome:
                    strLineR = mybasestream.ReadLine()
                    'Retira possíveis espaços da linha lida...
                    strLineR = Trim(strLineR)
                End While

                PesquisarSemelhantesArrayArquivo = arrRetorno
                Exit Function

            Catch myexcept As Exception
                'Trata o possível erro
                PesquisarSemelhantesArrayArquivo = arrRetorno
                Exit Function
            Finally
                'fecha o StreamReader
                mybasestream.Close()
            End Try
        Catch myexcept As Exception
            PesquisarSemelhantesArrayArquivo = arrRetorno
            Exit Function
        End Try
    End Function
    'ESTA FUNÇÃO RETORNA TRUE SE ENCONTRAR UMA similaridade 
    ' DE ACORDES MENOS FLAT-SHARP AVALIANDO PARA CADA PAR DE CORDA DOS ACORDES
    Public Function AVerificarCodigoSemelhante(ByVal strCod As String, _
            ByVal strCod2 As String) As Boolean
        'Verifica ois códigos: se são acordes bastante próximos ou com o já mencionado flat-sharp
        Dim i As Integer
        'Analisando se o código não possui outra nota que não seja x ou 0 a 9
        'É muito importante fazer esta verificação para não haver interferência de caracteres de separação entre os acordes
        Dim intNumDif As Integer
        Dim strPrim As String
        Dim strSeg As String
        ' Both codes need at least 8 characters, each "x" or a digit. Otherwise the name text
        ' after position 8 would be compared as frets, and CInt below would fail.
        For i = 0 To 7
            strPrim = strCod.Substring(i, 1)
            Select Case strPrim
                Case "x", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Case Else
                    Return False
            End Select
        Next
        For i = 0 To 7
            strSeg = strCod2.Substring(i, 1)
            Select Case strSeg
                Case "x", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Case Else
                    Return False
            End Select
        Next
        ' Codes whose eighth character differs are never similar.
        strPrim = strCod.Substring(7, 1)
        strSeg = strCod2.Substring(7, 1)
        If strPrim <> strSeg Then
            Return False
        End If
        Dim intNum As Integer
        Dim intNumR As Integer
        Dim intDiferencas As Integer
        ' Only positions 0 to 5 are compared, one per string, and position 6 is ignored. Equal
        ' characters, including two "x", count in intNumR. Otherwise the fret distance is added to
        ' intNum, with "x" counting as fret 0 against a number.
        For i = 0 To 5
            strPrim = strCod.Substring(i, 1)
            strSeg = strCod2.Substring(i, 1)
            Select Case strPrim
                Case strSeg
                    intNumR += 1
                Case "x"
                    intNum += CInt(strSeg)
                Case Else
                    If strSeg = "x" Then
                        intNum += CInt(strPrim)
                    ElseIf strPrim > strSeg Then
                        intNum += CInt(strPrim) - CInt(strSeg)
                    Else
                        intNum += CInt(strSeg) - CInt(strPrim)
                    End If
            End Select
        Next
        'intNum + total de diferença
        'intNumR quantidade de caracteres iguais
        'intDiferencas quantidade de caracteres que não são iguais nem X

        Select Case intNumR
            Case 5
                Return True
            Case 4
                If intNum <= 3 Then
                    Return True
                End If
            Case Else
        End Select
        Return False

    End Function
    ''' <summary>
    ''' A diagram of a search result: its Tag already holds the chord code, which goes with the
    ''' copy into the converted window.
    ''' </summary>
    Sub ApicCifraPesquisadaMouseDown( _
        ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = MouseButtons.Left Then
            Dim pic As PictureBox = CType(sender, PictureBox)
            PrepararPicClickCopy(pic, e)
            picClickCopy.Tag = pic.Tag
        End If
    End Sub
    ''' <summary>
    ''' rectMouseDown is expected to be set on mouse down. The drag starts only once the pointer
    ''' leaves that rectangle, so a plain click does not start it.
    ''' </summary>
    Sub ApicCifraPesquisadaMouseMove( _
        ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs)

        'Se o botão esquerdo estava baixado
        If ((e.Button And MouseButtons.Left) = _
            MouseButtons.Left) Then

            'Se a posição é fora do ponto ao clicar baixo, inicia o DragDrop.
            If ((ModuleCifra.rectMouseDown <> Rectangle.Empty) _
            And Not rectMouseDown.Contains(e.X, e.Y)) Then

                ' pega a seleção ...
                Dim dragPicBox As PictureBox = CType(sender, PictureBox)

                ' e inicia o Drag
                dragPicBox.DoDragDrop(sender, _
                DragDropEffects.All)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clearing the rectangle stops later moves with the button up from starting a drag.
    ''' </summary>
    Sub ApicCifraPesquisadaMouseUp( _
   ByVal sender As Object, _
   ByVal e As System.Windows.Forms.MouseEventArgs)

        'Reseta o retângulo. 
        rectMouseDown = Rectangle.Empty
    End Sub

    Private Sub ApicCifraPesquisadaQueryContinueDrag( _
   ByVal sender As Object, _
   ByVal e As System.Windows.Forms.QueryContinueDragEventArgs)

        ' This handler runs repeatedly during the drag. It needs frmCifraA and
        ' picMoveOverfrmPesquisar to be set beforehand.
        Dim dragPicBox As PictureBox = CType(sender, PictureBox)

        'Só é visível se estiver no frsLetra
        picMoveOverfrmPesquisar.Visible = True
        'Define que não estamos movendo da janela Letra
        ModuleCifra.picMoveOverfrmCifra = ModuleCifra.picClickCopy
        'Define o tamanho e a cor da imagem que será movida
        picMoveOverfrmPesquisar.Size = frmCifraA.picCifra.Size
        ' The preview takes the size of frmCifraA.picCifra, not the size of the picture being
        ' dragged.
        picMoveOverfrmPesquisar.BackColor = Color.Red
        'Traz para frente a imagem 
        picMoveOverfrmPesquisar.BringToFront()
        'Move a imagem para a posição abaixa do mouse
        picMoveOverfrmPesquisar.Location = _
            dragPicBox.Parent.PointToClient( _
            New Point(Control.MousePosition.X - intPosInicialXDaCifra, _
               Control.MousePosition.Y - intPosInicialYDaCifra))

    End Sub

    ''' <summary>
    ''' The key is read from the first line of author.dll in the startup folder.
    ''' </summary>
    Public Function ValidaKeyOLD() As Boolean
        'Valida a Key do software. 
        Dim strPath As String
        Dim strDiretorioPrin As String
        Dim tFileInfo As FileInfo
        Dim lngAuthor As Long
        Dim lngDLL As Long
        Dim strNum As String
        Dim lngNum As Long

        strDiretorioPrin = Application.StartupPath
        strPath = strDiretorioPrin & "\author.dll"
        tFileInfo = New FileInfo(strPath)

        'Se a DLL não existe, não valida
        If Not tFileInfo.Exists() Then
            Return False
        End If
        Dim strTemp As String
        strTemp = String.Empty
        Try
            'Abre o arquivo em modo Leitura, (Read)
            Dim mybasestream As New StreamReader(strPath, _
                Encoding.Default, False)
            Try
                strTemp = mybasestream.ReadLine()
                strTemp = Trim(strTemp)
                ' An empty line, a missing file or text that is not hexadecimal all make
                ' validation fail.
                If Len(strTemp) <= 0 Then Return False
                ' The line is read as hexadecimal digits only, with no "&H" prefix.
                strTemp = "&H" & strTemp
                lngAuthor = CLng(strTemp)

            Catch myexcept As Exception
                'Trata o possível erro
                Return False
            Finally
                'fecha o StreamReader
                mybasestream.Close()
            End Try
        Catch myexcept As Exception
            Return False
        End Try

        ' The key passes only when its value minus 20 is an exact multiple of lngDLL.
        lngAuthor = lngAuthor - 20
        'Os atributos contidos no Binário
        strNum = "&H73726D6E"
        'Trata o atributo como numérico ( Natureza Numérica )...
        lngDLL = CLng(strNum)

        lngNum = lngAuthor Mod lngDLL

        If lngNum = 0 Then
            Return True
        Else
            Return False

        End If

    End Function

End Module
