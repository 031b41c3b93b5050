' Holds the program-wide state shared by the forms (form instances, parallel chord lists, drawing
' sizes, messages) and the routines that use it. VerificarGuthorDll must run before
' VerificarAuthorDll, which compares its stored install number with the one VerificarGuthorDll
' decoded and copies that number when it rewrites its file; ValidaKeyGC then checks the serial
' against the same number. LerCifrasCodificadas loads the chord code list, and
' AMostrarCifraGrafica turns arrTitulo, arrTextoCifra and the chord lists into text boxes and
' chord pictures on frmCifraA. Option Compare Text makes string = and Like in this module
' case-insensitive.
Option Compare Text

Imports System.IO

Partial Module ModuleCifra

    Public strCifraPesquisada As String
    Public primeiraCifraDaLinha As Boolean
    ''' <summary>
    ''' Module-wide scratch string: AMostrarCifraGrafica clears and overwrites it, while
    ''' VerificarGuthorDll and both parentheses helpers declare a local strTemp that shadows it and
    ''' leaves it untouched.
    ''' </summary>
    Public strTemp As String
    Public lngTemp As Long
    Public dblTemp As Double
    Public sglTemp As Single
    Public intTemp As Integer
    Public intTemp1 As Integer
    Public intTemp2 As Integer
    Public textoOriginalAlterado As Boolean
    Public fimOk As Boolean
    Public strPathNome As String
    Public strCifraInexistente As String
    Public strCifraInexistenteTomAlterado As String
    Public strCifraSimilarEncontrada As String
    Public novaCifraEncontrada As Boolean
    Public retornoSalvarTextoOriginal As Boolean
    Public retornoSalvarRichToFile As Boolean
    Public strNomeArquivo As String
    Public strNomeMusica As String
    Public intNumeroLinhas As Integer
    Public intLinhasTitulo As Integer
    Public intContaLinha As Integer
    Public intPosicaoXAnterior As Integer
    Public intAlteraTom As Integer
    Public tomAlterado As Boolean
    Public intScrollSpeed As Integer
    Public ativarVscroll As Boolean
    Public arrPesquisar As Array
    Public arrDesfazerLinha() As String
    ''' <summary>
    ''' Filled by LerCifrasCodificadas with one trimmed line of CGChords.txt per element, in file
    ''' order, blank lines kept as empty strings.
    ''' </summary>
    Public arrCifraCodificada() As String
    Public arrTom As Array
    Public arrTom2() As String
    Public intLinhaDropOver As Integer
    Public cifraJaExistente As Boolean
    Public rectMouseDown As Rectangle
    Public cifraModificada As Boolean
    ''' <summary>
    ''' AMostrarCifraGrafica sets this False before each AMontarCifra call and reads it afterwards;
    ''' when True it stops laying out chords and the form is not shown.
    ''' </summary>
    Public cancelarDrawCifra As Boolean
    Public intPosX As Integer
    Public intPosY As Integer
    Public intPosInicialXDaCifra As Integer
    Public intPosInicialYDaCifra As Integer
    Public intCifraH As Integer
    Public intCifraV As Integer
    Public intFormH As Integer
    Public intFormV As Integer
    Public intNumH As Integer
    Public intNumV As Integer
    Public pagNumero As Integer
    Public intLinhasAimprimir As Integer
    Public indexControl As Integer
    Public intIndiceDaFiguraClicada As Integer
    Public intPosicaoXDaCifraClicada As Integer
    Public intPosicaoYDaCifraClicada As Integer
    Public strNomeDaCifraClicada As String
    Public pntPosicaoAnterior As Point
    Public bmpCifra As Bitmap
    Public gCifra As Graphics
    Public bmpNomeCifra As Bitmap
    Public gNomeCifra As Graphics
    Public intPosicaoX As Integer
    Public intPosicaoY As Integer
    Public yDedilhado As Integer

    Public txtNomeCifra As TextBox
    Public noMoreShow As Boolean
    Public stopCifra As Boolean

    ''' <summary>
    ''' The serial and both install numbers are filled by VerificarGuthorDll and VerificarAuthorDll;
    ''' strNumeroInstalacaoGuthor ends as decoded six-digit text and strCliqueConverter as the
    ''' decoded counter text.
    ''' </summary>
    Public strNumeroSerial As String
    Public serialValido As Boolean
    Public strCliqueConverter As String
    Public strNumeroInstalacaoAuthor As String
    Public strNumeroInstalacaoGuthor As String

    Public frmTextoOriginal As New frmFormText
    Public frmTitulo As New frmFormText
    Public frmTexto As New frmFormText
    Public frmCifra As New frmciframodelo
    ''' <summary>
    ''' Created once when the module loads and reused on every display, so AMostrarCifraGrafica
    ''' clears its controls before adding new ones.
    ''' </summary>
    Public frmCifraA As New frmCifraModeloA
    Public frmSearchCifra As New frmSearch
    Public rchCifra As New RichTextBox

    Public frmAlteraTom As New frmAlteraOTom
    Public frmSobreCG As New frmSobre
    Public frmPesquisarCifra As New frmPesquisar
    Public picClickCopy As New PictureBox
    ' The drag preview is picClickCopy from the start: Mono raises DragEnter, which adds it to
    ' frmCifraA, before the first QueryContinueDrag points it there, and a box of its own would stay.
    Public picMoveOverfrmCifra As PictureBox = picClickCopy
    Public picClickCopyP As New PictureBox
    Public picMoveOverfrmPesquisar As New PictureBox

    Public rchTemp As New RichTextBox
    Public frmTemp As New frmLocalizar

    Public strUltimoPathUsado As String = Application.StartupPath & "\Minhas Musicas"
    ''' <summary>
    ''' Nine String slots, indices 0 to 8.
    ''' </summary>
    Public arrUltimo As Array = Array.CreateInstance(GetType(String), 9)
    Public strPathApp As String = Application.StartupPath

    Public arrTextoOriginal As New ArrayList
    Public arrTitulo As New ArrayList
    Public arrTextoCifra As New ArrayList
    ''' <summary>
    ''' arrCifra, arrPosicaoX, arrPosicaoY and arrTopFigura are read with the same index per chord,
    ''' so arrTopFigura must already hold at least as many items as arrPosicaoY before
    ''' AMostrarCifraGrafica writes into it.
    ''' </summary>
    Public arrCifra As New ArrayList
    Public arrCifraAlterada As New ArrayList
    Public arrPosicaoX As New ArrayList
    Public arrPosicaoY As New ArrayList
    Public arrCifraOriginal As New ArrayList
    Public arrTopFigura As New ArrayList
    Public arrLeftFigura As New ArrayList

    Public larguraBola As Integer = 6
    Public larguraDedilhado As Integer = 3
    Public espHorizontal As Integer = 8
    Public espVertical As Integer = 12
    Public larguraCifra As Integer = 46
    Public alturaCifra As Integer = 64
    Public strNumerador As String = "0"
    Public strPestana As String = "x"
    ''' <summary>
    ''' When writing the guthor.dll file fails, the counter is set to one past this, "71".
    ''' </summary>
    Public intCliquesPermitidos As Integer = 70
    Public cliquesParciais30 As Integer = 30
    Public cliquesParciais50 As Integer = 50
    ''' <summary>
    ''' Fallback when the decoded serial does not start with "GC"; it passes that prefix test
    ''' itself.
    ''' </summary>
    Public strSerialStandard As String = "GC12345678"
    ''' <summary>
    ''' Six digits, so it has the same length as a generated install number.
    ''' </summary>
    Public strNumInstalacaoStandard As String = "123456"
    Public MsgCG As String = "CifraGráfica..."
    Public MsgSerial50 As String = "Esta é uma versão completa deste programa." & Chr(13) & Chr(10) & "Porém, após algum tempo de uso," & _
                                   " algumas funções precisarão de um Serial de ativação para funcionarem." & Chr(13) & Chr(10) & "Por favor, veja no " & _
                                   "menu Serial/Obter Serial como proceder." & Chr(13) & Chr(10) & "O seu apoio permite continuar a evolução deste e o" & _
                                   "utros programas que o ajudam a desenvolver os seus talentos."
    Public MsgSerial70 As String = "Operação NÃO realizada." & Chr(13) & Chr(10) & "V.precisa entrar com um Serial de ativação válido do programa." & Chr(13) & Chr(10) & _
                                    "Por favor, veja no menu Serial/Obter Serial como proceder." & Chr(13) & Chr(10) & "O seu apoio permite continuar a " & _
                                    "evolução deste e outros programas que o ajudam a desenvolver os seus talentos."
    Public MsgGuthor As String = "Erro ao configurar o programa (access denied-frmLoad-GU)."
    Public MsgAuthor As String = "Erro ao configurar o programa (access denied-frmLoad-AU)."
    Public MsgSerial As String = "Erro ao configurar o programa (access denied-Serial Input)."

    ''' <summary>
    ''' Returns False only when writing a new file fails; a file that reads back valid, or one
    ''' rewritten successfully, gives True.
    ''' </summary>
    Public Function VerificarGuthorDll() As Boolean
        Dim strPath, strTempDll, strTempValue, strInstall, strTemp As String
        Dim fs As FileStream
        Dim r As StreamReader
        Dim w As StreamWriter
        Dim b As Boolean = False

        'caminho do arquivo da Dll...
        strPath = IO.Path.GetFullPath(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData))
        ' The file sits in the user's ApplicationData folder, not beside the executable as
        ' author.dll does.
        strPath &= "\guthor.dll"

        Dim fiPath As New FileInfo(strPath)

        If fiPath.Exists Then
            Try
                ' Passing False turns off byte-order-mark detection, so the file is always read
                ' with the system default encoding.
                r = New StreamReader(strPath, System.Text.Encoding.Default, False)
                Try
                    strNumeroInstalacaoGuthor = r.ReadLine
                    strCliqueConverter = r.ReadLine
                    ' desencripta o Serial de instalação...
                    Dim strInstallTemp As String = String.Empty
                    ' Each pair of hex digits becomes one character, the reverse of the loop that
                    ' writes the file: "323531343130" reads back as "251410". An empty file gives
                    ' Nothing, the loop does not run and the empty result fails the length test
                    ' below.
                    For i = 1 To Len(strNumeroInstalacaoGuthor) Step 2
                        strInstallTemp &= Chr(CInt("&H" & Mid(strNumeroInstalacaoGuthor, i, 2)))
                    Next
                    strNumeroInstalacaoGuthor = strInstallTemp
                    If strNumeroInstalacaoGuthor.Length = 6 Then
                        ' Int32.Parse is used only as a check: six characters that are not all
                        ' digits throw, and the Catch marks the file for rewriting.
                        Dim iTent As Integer = Int32.Parse(strNumeroInstalacaoGuthor)
                    Else
                        b = True
                    End If

                Catch ex As Exception
                    b = True
                Finally

                End Try
                Try
                    Dim strCliqueTemp As String = String.Empty
                    ' Decoded the same way as the install number; empty or non-numeric text makes
                    ' Int32.Parse throw, which again sets b.
                    For i = 1 To Len(strCliqueConverter) Step 2
                        strCliqueTemp &= Chr(CInt("&H" & Mid(strCliqueConverter, i, 2)))
                    Next
                    strCliqueConverter = strCliqueTemp
                    'desencripta o Clique...
                    Dim intClique As Integer = Int32.Parse(strCliqueConverter)
                Catch ex As Exception
                    b = True
                Finally
                    r.Close()

                End Try
            Catch ex As Exception
                ' Also catches a failure to open the reader, in which case r is never assigned and
                ' the file is recreated.
                b = True
            End Try
        End If
        ' A missing or unreadable file, or any bad value, recreates it with a new install number
        ' and a counter reset to "0".
        If Not fiPath.Exists Or b Then
            'cria o arquivo Guthor.dll...
            fs = New FileStream(strPath, FileMode.Create, FileAccess.Write)
            w = New StreamWriter(fs)
            ' cria o Serial de instalação...
            strTemp = Now.ToString
            ' Worked example: day 20 at hour 14 gives 34, month 3 at minute 35 gives 38, and a
            ' year-plus-second sum ending in 31 gives "31", so the number is "313834". The day sum
            ' stays at most 54 and the month sum at most 71, so with a four-digit year sum the
            ' result is always six digits and passes the length test on the next read.
            Dim DiaNow As Integer = Now.Day + Now.Hour
            Dim MesNow As Integer = Now.Month + Now.Minute
            Dim AnoNow As Integer = Now.Year + Now.Second
            strTempValue = Convert.ToString(AnoNow)
            strTempValue = strTempValue.Substring(2, 2)
            strNumeroInstalacaoGuthor = strTempValue
            strNumeroInstalacaoGuthor &= Format(MesNow, "0#")
            strNumeroInstalacaoGuthor &= Format(DiaNow, "0#")
            strInstall = String.Empty
            'encripta o Serial de instalação...
            For i = 1 To Len(strNumeroInstalacaoGuthor)
                strInstall &= Hex(Asc(Mid(strNumeroInstalacaoGuthor, i, 1)))
            Next
            ' inicializa ou atualiza o clique...
            strCliqueConverter = "0"
            strTempDll = String.Empty
            'encripta o clique...
            For i = 1 To Len(strCliqueConverter)
                strTempDll &= Hex(Asc(Mid(strCliqueConverter, i, 1)))
            Next
            'grava o arquivo Guthor.dll com o Serial de Instalação e Clique...
            Try
                w.WriteLine(strInstall)
                w.WriteLine(strTempDll)
                w.Close()
            Catch ex As Exception
                ' On a write failure the in-memory values fall back to the standard install number
                ' and a counter past the allowed clicks before False is returned.
                strNumeroInstalacaoGuthor = strNumInstalacaoStandard
                strCliqueConverter = Convert.ToString(intCliquesPermitidos + 1)
                MsgBox(MsgGuthor & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                w.Close()
            End Try

        End If
        Return True

    End Function

    Public Function VerificarAuthorDll() As Boolean
        Dim strPath, strTempDll As String
        Dim fs As FileStream
        Dim r As StreamReader
        Dim w As StreamWriter
        Dim b As Boolean

        ' Unlike guthor.dll, this file lives in the application's startup folder.
        strPath = Application.StartupPath
        strPath &= "\author.dll"

        Dim fiPath As New FileInfo(strPath)
        If fiPath.Exists Then
            If fiPath.Exists Then
                Try
                    r = New StreamReader(strPath, System.Text.Encoding.Default, False)
                    Try

                        ' The first line is the hex-encoded serial; the second is the install
                        ' number stored as plain text, not hex.
                        strNumeroSerial = r.ReadLine
                        strNumeroInstalacaoAuthor = r.ReadLine
                        Dim strSerialTemp As String = String.Empty
                        'desencriptado o Serial...
                        For i = 1 To Len(strNumeroSerial) Step 2
                            strSerialTemp &= Chr(CInt("&H" & Mid(strNumeroSerial, i, 2)))
                        Next
                        strNumeroSerial = strSerialTemp
                        ' Because of Option Compare Text, a lowercase "gc" prefix also passes.
                        If strNumeroSerial Like "GC*" Then
                        Else
                            strNumeroSerial = strSerialStandard
                            b = True
                        End If
                        If strNumeroInstalacaoAuthor.Length = 6 Then
                            Dim iTent As Integer = Int32.Parse(strNumeroInstalacaoAuthor)
                            ' The stored install number must equal the one VerificarGuthorDll
                            ' decoded; if that has not run, strNumeroInstalacaoGuthor is Nothing,
                            ' compares as an empty string and forces a rewrite.
                            If Not strNumeroInstalacaoAuthor = strNumeroInstalacaoGuthor Then
                                b = True
                            End If
                        Else
                            b = True
                        End If
                    Catch ex As Exception
                        b = True
                    Finally
                        r.Close()

                    End Try
                Catch ex As Exception
                    b = True
                End Try
            End If
        End If

        If Not fiPath.Exists Or b Then
            'se o arquivo Author.Dll não existir, cria ele...
            fs = New FileStream(strPath, FileMode.Create, FileAccess.Write)
            w = New StreamWriter(fs)
            ' When the file did not exist, the standard serial is written, as a later start sets it.
            If Not fiPath.Exists Then strNumeroSerial = strSerialStandard
            ' Copying the guthor number makes the comparison on the next start match; a serial
            ' read from an existing file is kept and written back.
            strNumeroInstalacaoAuthor = strNumeroInstalacaoGuthor
            strTempDll = String.Empty
            'encripta o Serial de Autoridade...
            For i = 1 To Len(strNumeroSerial)
                strTempDll &= Hex(Asc(Mid(strNumeroSerial, i, 1)))
            Next
            'grava o Serial de Autoridade...
            Try
                w.WriteLine(strTempDll)
                w.WriteLine(strNumeroInstalacaoAuthor)
            Catch ex As Exception
                strNumeroSerial = strSerialStandard
                strNumeroInstalacaoAuthor = strNumeroInstalacaoGuthor
                MsgBox(MsgAuthor & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
                Return False
            Finally
                w.Close()
            End Try
        End If

        Return True

    End Function
    ''' <summary>
    ''' Needs strNumeroSerial to hold at least two characters, or Substring throws; the part after
    ''' "GC" must be hex text that fits a Long, or CLng throws.
    ''' </summary>
    Public Function ValidaKeyGC() As Boolean
        Dim strSerial, strHex, strBase As String
        Dim p As String
        Dim varHex, varBase, strDiv As Long
        Dim varNumInstalacao As Integer

        strSerial = strNumeroSerial
        p = strSerial.Substring(0, 2)
        If p = "GC" Then
            Dim cont As Integer = strSerial.Length
            strHex = strSerial.Substring(2)
            strHex = "&H" & strHex
            varHex = CLng(strHex)
            strBase = "&H" & "73726D6E"
            varBase = CLng(strBase)
            ' The serial is valid when this difference is a multiple of the install number: with
            ' install number 313834 the difference must be 0, 313834, 627668 and so on. Mod keeps
            ' the sign, so a negative multiple also passes.
            strDiv = varHex - varBase
        Else
            Return False
        End If

        ' Takes the install number from the guthor file, so VerificarGuthorDll must have run
        ' first; an empty or non-numeric value makes Int32.Parse throw.
        varNumInstalacao = Int32.Parse(strNumeroInstalacaoGuthor)
        If strDiv Mod varNumInstalacao = 0 Then
        Else
            Return False
        End If

        Return True

    End Function
    Public Sub LerCifrasCodificadas()

        ' preenche arrTom2 com o padrão de cifras codificadas para servir de comparação às cifras existentes a serem transformadas  em gráficas...
        Dim os As String = System.Windows.Forms.Application.StartupPath
        ' Without the file the routine returns early and arrCifraCodificada keeps whatever it held
        ' before.
        Dim fiPath As New FileInfo(os & "\" & "CGChords.txt")
        If fiPath.Exists = False Then
            MsgBox("Arquivo que armazena os códigos da cifras: CGChords.txt, parece inexistente ou corrompido. Veja em Ajuda/Sobre cifras informações sobre este arquivo.", MsgBoxStyle.Information, "Erro no arquivo de cifras...")
            Exit Sub
        End If
        Dim srReader As StreamReader
        Dim arraux As New ArrayList
        Dim path As String = Application.StartupPath
        srReader = New StreamReader(path & "\CGChords.txt")
        Dim line As String = ""
        Try
            While srReader.Peek() >= 0
                line = srReader.ReadLine()
                line = Trim(line)
                ' The empty If has no effect: blank lines are added as empty strings like any
                ' other.
                If line = "" Then
                End If
                arraux.Add(line)
            End While
        Catch ex As Exception
            ' After a read error the lines read so far are still copied into arrCifraCodificada
            ' below.
            MsgBox("Arquivo que armazena os códigos da cifras: CGChords.txt, está com erro.", MsgBoxStyle.Information, "Erro no arquivo de cifras...")
        Finally
            srReader.Close()
        End Try
        ' An empty file gives Count 0 and ReDim to -1, which yields an empty array rather than an
        ' error.
        ReDim arrCifraCodificada(arraux.Count - 1)
        arraux.CopyTo(arrCifraCodificada)
    End Sub
    Public Sub AMostrarCifraGrafica()
        ' This local shadows the module field and stays 0, so after the dialog closes the first
        ' control on frmCifraA receives focus.
        Dim indexControl As Integer

        frmCifraA.Controls.Clear()
        frmCifraA.AutoScrollPosition = New Point(0, 0)
        frmCifraA.Text = "CifraGráfica  -  Música Convertida: " & strPathNome
        frmCifraA.BackColor = Color.White

        strTemp = ""
        Dim cont2, cont, k As Integer

        k = 0
        cont = 0
        ' One read-only, borderless text box per title line, stacked one txtModelo height apart; k
        ' keeps the number of title rows.
        For Each strLinha As String In arrTitulo

            Dim txt As New TextBox
            txt.Font = frmCifraA.txtModelo.Font
            txt.AutoSize = True
            txt.Width = 1400
            txt.BorderStyle = BorderStyle.None
            txt.ReadOnly = True
            txt.BackColor = Color.White
            txt.Left = 0
            ' o número 6 possibilita a impressão de no máximo '6' cifras acima do texto original...
            txt.Top = cont * frmCifraA.txtModelo.Height
            txt.Visible = True
            txt.Text = strLinha
            frmCifraA.Controls.Add(txt)
            txt.SelectionStart = 0
            txt.SelectionLength = 0

            cont += 1
        Next
        k = cont

        cont2 = 0
        'completa linhas brancas onde existir sequências de linhas brancas...
        For Each strLinha As String In arrTextoCifra
            Dim txt As New TextBox
            txt.Font = frmCifraA.txtModelo.Font
            txt.ForeColor = Color.Black
            txt.AutoSize = True
            txt.Width = 1400
            txt.BorderStyle = BorderStyle.None
            txt.ReadOnly = True
            txt.BackColor = Color.White
            txt.Left = 0
            ' o número 6 possibilita a impressão de no máximo '6' cifras acima do texto original...
            txt.Top = cont * frmCifraA.txtModelo.Height
            txt.Visible = True
            txt.Text = strLinha
            ' An empty line adds no box but advances the row counter by five.
            If txt.Text = "" Then
                For i As Integer = 0 To 4
                    cont += 1
                Next
            Else
                frmCifraA.Controls.Add(txt)
                txt.SelectionLength = 0
                cont2 += 1
                cont += 1
            End If
        Next
        Dim intH As Integer = frmCifraA.txtModelo.Height
        Dim strCifra, strCifraCompleta As String
        Dim cont3, cont4 As Integer
        cont4 = 0
        cont3 = 0

        ' Runs cont2 + 1 times; on pass cont4 it places every chord whose arrPosicaoY, trimmed,
        ' equals 2 * cont4 (cont3 goes 0, 2, 4, ...).
        For cont4 = 0 To cont2

            For cont = 0 To arrPosicaoY.Count - 1
                strTemp = CType(arrPosicaoY(cont), String)
                If Trim(strTemp) = CStr(cont3) Then
                    strCifra = arrCifra(cont)
                    strCifraCompleta = String.Empty
                    ' A name beginning with eight x characters carries a chord name after them,
                    ' looked up in the coded list; when the lookup returns nothing the prefixed
                    ' name is drawn as it is.
                    If strCifra Like ("xxxxxxxx*") Then
                        Dim strCifraUtil As String = strCifra.Substring(8)
                        strCifraUtil = Trim(strCifraUtil)
                        strCifraCompleta = APesquisarCifraCodificada(strCifraUtil)
                        If strCifraCompleta <> "" Then
                            strCifra = strCifraCompleta
                        End If
                    End If
                    cancelarDrawCifra = False
                    Dim picC As PictureBox = AMontarCifra(strCifra)
                    If cancelarDrawCifra Then
                        cancelarDrawCifra = False
                        Exit Sub
                    End If
                    picC.Visible = True
                    ' The Tag holds the chord's index as text, linking the picture back to the
                    ' parallel lists for the mouse and drag handlers.
                    picC.Tag = CStr(cont)
                    frmCifraA.Controls.Add(picC)
                    AddHandler picC.MouseDown, AddressOf ApicMouseDown
                    AddHandler picC.Click, AddressOf ApicMouseClick
                    AddHandler picC.QueryContinueDrag, AddressOf ApicCifraQueryContinueDrag
                    AddHandler picC.MouseMove, AddressOf ApicCifraMouseMove
                    AddHandler picC.MouseUp, AddressOf ApicCifraMouseUp
                    ' The picture's bottom edge lands at row k + 6 * cont4 + 5. Example: intH 20,
                    ' k 2, cont4 0 gives 100 + 40 = 140 minus the picture height. When each text
                    ' line follows one empty entry (five rows), that row is where the text line
                    ' starts, so the chord sits just above it.
                    picC.Top = ((cont4 + 1) * (6 * intH) - intH) + k * intH - picC.Height
                    ' Stores the computed Top back into the chord's slot so later code can read
                    ' where the picture was placed.
                    arrTopFigura(cont) = picC.Top
                    Dim iPos As Integer = arrPosicaoX(cont)
                    picC.Left = PosHorizontal(iPos)
                    ' After the loop, strCifraInexistente and strTemp hold the name of the last
                    ' chord placed.
                    strCifraInexistente = strCifra
                    strTemp = strCifra
                End If
            Next
            cont3 += 2
        Next
        frmCifraA.WindowState = FormWindowState.Normal
        ' ShowDialog blocks, so the focus call below runs only after the form has closed.
        frmCifraA.ShowDialog()
        frmCifraA.Controls(indexControl).Focus()

    End Sub
    ''' <summary>
    ''' Tries the four searches in this order and stops at the first that returns True.
    ''' </summary>
    Private Function EncontrarSimilarCifraInexistente(ByVal NomeDaCifraInexistente As String) As Boolean

        If VerificarSimilar(NomeDaCifraInexistente) Then
            Return True
        ElseIf VerificarCifraCompativel(NomeDaCifraInexistente) Then
            Return True
        ElseIf VerificarInvertendo(NomeDaCifraInexistente) Then
            Return True
        ElseIf VerificarEstrangeiro(NomeDaCifraInexistente) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Removes a single leading "(" or trailing ")" from the trimmed name: " (Am " gives "Am" and
    ''' "Am)" gives "Am". When both are present, "(Am)", or neither, the original untrimmed argument
    ''' is returned.
    ''' </summary>
    Private Function AVerificarParenteses(ByVal strNomeCifra As String) As String

        Dim strTemp, strCifra As String
        strTemp = Trim(strNomeCifra)
        strCifra = String.Empty
        If strTemp Like "(*" Then
            strCifra = strTemp.Substring(1, strTemp.Length - 1)
            If strCifra Like "*)" Then
                Return strNomeCifra
            End If
            Return strCifra
        ElseIf strTemp Like "*)" Then
            strCifra = strTemp.Substring(0, strTemp.Length - 1)
            If strCifra Like "(*" Then
                Return strNomeCifra
            End If
            Return strCifra
        Else
            Return strNomeCifra
        End If
    End Function
    Private Function AVerificarParenteses2(ByVal strNomeCifra As String) As String

        Dim strTemp, strCifra, s As String
        Dim expr As System.Text.RegularExpressions.MatchCollection
        Dim n, contMatch As Integer

        strTemp = Trim(strNomeCifra)
        strCifra = String.Empty
        ' The greedy pattern spans from the first "(" to the last ")" on a line, and "." stops at
        ' line breaks, so more than one match needs text on several lines.
        expr = System.Text.RegularExpressions.Regex.Matches(strTemp, "\(.*\)")
        contMatch = expr.Count
        If contMatch <= 0 Then
            Return strTemp
        End If
        ' adequa expressões passíveis de ser diferenciadas...
        s = expr(0).ToString
        Dim contEspaco As Boolean
        If s Like "*[ ]*" Then
            contEspaco = True
        End If
        n = strTemp.Length
        ' Each "(" becomes "/" when the matched group has no space, otherwise a space; each ")"
        ' becomes a space. "C(9)" gives "C/9 " and "C(add 9)" gives "C add 9 ", trailing space
        ' included.
        For cont As Integer = 0 To n - 1

            Dim o As String = strTemp.Substring(cont, 1)
            Select Case o
                Case "("
                    If contMatch > 1 Then
                        strCifra &= " "
                    Else
                        If contEspaco Then
                            strCifra &= " "
                        End If
                        If Not contEspaco Then
                            strCifra &= "/"
                        End If
                    End If
                Case ")"
                    strCifra &= " "
                Case Else
                    strCifra &= o
            End Select
        Next
        Return strCifra

    End Function

    ''' <summary>
    ''' On a printer page Mono places text in points whatever the page unit (images keep it) and
    ''' draws a font 4/3 of its size. Outside a preview the page is set to points scaled by 0.72,
    ''' hundredths of an inch as before, where text and images agree and a font keeps about its
    ''' size. Returns that scale, 1 in a preview: a font height, which leaves out the scale, is
    ''' divided by it.
    ''' </summary>
    Public Function EscalaDaPagina(ByVal documento As Printing.PrintDocument, ByVal g As Graphics) As Single
        If documento.PrintController.IsPreview Then Return 1
        g.PageUnit = GraphicsUnit.Point
        ' Scales both axes by 0.72 with no offset, so a coordinate of 100 (one inch in hundredths)
        ' lands at 72 points, also one inch; it replaces any transform already set on g.
        g.Transform = New Drawing2D.Matrix(0.72, 0, 0, 0.72, 0, 0)
        Return 0.72
    End Function

End Module
