' Transposes a chord name by looking it up in the arrTom tables, keeps a nine-entry most-recent
' list of paths in arrUltimo that is saved to CGUlt.txt and copied into nine menu items, and
' handles the chord editor's keys and vertical scrolling. It also lays search-result chord
' pictures out in a grid on a new form and highlights a clicked picture. IncluirEmArquivosRecentes
' reorders arrUltimo, saves it and refreshes the menu in that order. AddUltimoPath only reorders,
' so callers must run MenuArquivosRecentes and SalvarCGUlt themselves. Option Compare Text makes
' every "=" and Select Case string comparison here case-insensitive, including path duplicate
' checks.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO

Partial Module ModuleCifra



    ''' <summary>
    ''' Scans the twelve arrTom entries in order and stops at the first one that contains NomeCifra
    ''' as a substring. If a longer name is not found and its second letter is "b", the arrTom2
    ''' entry at the same index is tried instead. A hit returns arrTom(i + intNumCasas), so with a
    ''' hit at i = 2 and intNumCasas = 3 the result is arrTom(5); the caller must keep that sum
    ''' inside arrTom's bounds. If nothing matches, the input is returned unchanged.
    ''' </summary>
    Public Function MudarCifra(ByVal NomeCifra As String, ByVal intNumCasas As Integer) As String

        Dim intPos As Integer
        Dim i As Integer
        Dim strCifra As String
        Dim strSegundo As String
        Dim strTom2 As String
        Dim strTom1 As String

        strTom1 = NomeCifra
        intPos = 0
        i = 0
        For i = 0 To 11
            strCifra = arrTom.GetValue(i)
            ' InStr gives a 1-based position or 0, and only its being above zero is used, so a
            ' one-letter name matches any entry that contains that letter.
            intPos = InStr(strCifra, strTom1, CompareMethod.Text)
            If NomeCifra.Length > 1 Then
                If intPos = 0 Then
                    strSegundo = NomeCifra.Substring(1, 1) ' Segunda letra da cifra
                    Select Case strSegundo
                        Case Is = "b"
                            strTom2 = arrTom2.GetValue(i)
                            intPos = InStr(strTom2, strTom1, CompareMethod.Text)
                        Case Else
                    End Select
                End If
            End If
            If intPos > 0 Then
                NomeCifra = arrTom.GetValue(i + intNumCasas)
                ' Any result longer than one character is cut to its first character with "#"
                ' appended, so a two-character entry "Xy" comes back as "X#".
                If NomeCifra.Length > 1 Then ' Tom bemol
                    NomeCifra = NomeCifra.Substring(0, 1)
                    NomeCifra = NomeCifra + "#"
                End If
                Return NomeCifra
            End If
        Next
        Return strTom1
    End Function

    ''' <summary>
    ''' Creates CGSimilar.txt in the startup folder, or empties it if it exists, then closes it at
    ''' once. It returns False after showing a message box if this fails.
    ''' </summary>
    Public Function CriarCGSimilar_semUso() As Boolean

        strTemp = Application.StartupPath
        strTemp = strTemp + "\CGSimilar.txt"
        Try
            Dim fsStream As FileStream
            fsStream = New FileStream(strTemp, FileMode.Create, FileAccess.ReadWrite, FileShare.ReadWrite)
            fsStream.Close()
        Catch errWriting As Exception
            ' Error writing the file
            MsgBox("ERRO ao gravar o Disco(#1)." & vbCrLf & errWriting.Message, MsgBoxStyle.Critical, "Erro ao tentar gravar CGSimilar.txt")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Moves UltimoPath to the front of arrUltimo, keeping at most nine paths and removing any
    ''' earlier copy of it. It only changes the array; nothing is saved and the menu is not updated.
    ''' </summary>
    Public Sub AddUltimoPath(ByVal UltimoPath As String)

        Dim SearchIndex As Boolean
        Dim arrTemp As Array
        ' The nine-slot snapshot means arrUltimo must not have more than nine elements, or the
        ' copy loop's SetValue throws.
        arrTemp = Array.CreateInstance(GetType(String), 9)
        Dim i As Integer
        Dim ii As Integer
        For i = 0 To arrUltimo.Length - 1
            ' guarda em arrTemp o arrUltimo antes da alteração
            arrTemp.SetValue(arrUltimo.GetValue(i), i)
        Next
        arrUltimo.SetValue(UltimoPath, 0)
        intTemp = 0
        ' SearchIndex is True only if the loop exits early on a match; any full pass leaves it
        ' False.
        For i = intTemp To arrTemp.Length - 1
            If CStr(arrTemp.GetValue(i)) = UltimoPath Then ' se elemento de arrTemp = igual à string UltimoPaht
                SearchIndex = True
                Exit For
            Else : SearchIndex = False
            End If

        Next
        If SearchIndex = False Then

            ' New path: old entries 0 to 7 move down to 1 to 8, and the old last entry is dropped.
            For ii = 1 To arrUltimo.Length - 1
                arrUltimo.SetValue(arrTemp.GetValue(ii - 1), ii)
            Next
        Else
            ' Known path: intTemp is the read position in the snapshot, and matching copies are
            ' skipped. For [A,B,C,D,…] with C added, slot 0 is C, then A, B, D and so on. Slots
            ' with nothing left to fill stay "".
            intTemp = 0
            For i = 1 To arrUltimo.Length - 1 ' limpando a variável de cada elemento do arrUltimo menos o zero
                arrUltimo.SetValue("", i)
                For ii = intTemp To arrTemp.Length - 1
                    If CStr(arrTemp.GetValue(ii)) = UltimoPath Then
                        intTemp = intTemp + 1
                    Else
                        arrUltimo.SetValue(arrTemp.GetValue(ii), i)
                        ' This overwrites the shared strTemp with the entry just copied.
                        strTemp = arrUltimo.GetValue(i)
                        intTemp = intTemp + 1
                        Exit For
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Assumes the menu has at least nine items. The "&amp;n" prefix gives each item its digit as
    ''' the access key.
    ''' </summary>
    Public Sub MenuArquivosRecentes()

        mdiCifra.NewArquivosRecentes.MenuItems.Item(0).Text = "&1  " & CStr(arrUltimo.GetValue(0))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(1).Text = "&2  " & CStr(arrUltimo.GetValue(1))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(2).Text = "&3  " & CStr(arrUltimo.GetValue(2))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(3).Text = "&4  " & CStr(arrUltimo.GetValue(3))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(4).Text = "&5  " & CStr(arrUltimo.GetValue(4))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(5).Text = "&6  " & CStr(arrUltimo.GetValue(5))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(6).Text = "&7  " & CStr(arrUltimo.GetValue(6))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(7).Text = "&8  " & CStr(arrUltimo.GetValue(7))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(8).Text = "&9  " & CStr(arrUltimo.GetValue(8))

    End Sub

    ''' <summary>
    ''' Overwrites CGUlt.txt in strPathApp with one line for each of the nine arrUltimo slots. A
    ''' Nothing slot gives a blank line. Write errors are shown in a message box. Failures while
    ''' opening the file or creating the writer are caught by the empty Catch blocks, so nothing is
    ''' reported.
    ''' </summary>
    Public Sub SalvarCGUlt()

        ' GRAVAR OS ÚLTIMOS QUE FORAM ABERTOS

        strTemp = strPathApp & "\CGUlt.txt"

        Try
            Dim fsStream As FileStream
            fsStream = New FileStream(strTemp, FileMode.Create, FileAccess.Write)

            Try
                Dim streamWriter As StreamWriter
                streamWriter = New StreamWriter(fsStream)
                Try
                    streamWriter.WriteLine(arrUltimo.GetValue(0))
                    streamWriter.WriteLine(arrUltimo.GetValue(1))
                    streamWriter.WriteLine(arrUltimo.GetValue(2))
                    streamWriter.WriteLine(arrUltimo.GetValue(3))
                    streamWriter.WriteLine(arrUltimo.GetValue(4))
                    streamWriter.WriteLine(arrUltimo.GetValue(5))
                    streamWriter.WriteLine(arrUltimo.GetValue(6))
                    streamWriter.WriteLine(arrUltimo.GetValue(7))
                    streamWriter.WriteLine(arrUltimo.GetValue(8))
                Catch errWriting As Exception
                    ' Error writing the file
                    MsgBox("Erro de gravação na unidade.(#4)" & vbCrLf & errWriting.Message, MsgBoxStyle.Critical, "Erro de acesso...")
                Finally
                    ' Closing the StreamWriter also closes the FileStream under it.
                    streamWriter.Close()
                End Try
            Catch
            End Try
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Same reordering as AddUltimoPath. It then saves the list and refreshes the menu, so all
    ''' three stay in step.
    ''' </summary>
    Public Sub IncluirEmArquivosRecentes(ByVal PathTxt As String)

        Dim SearchIndex As Boolean
        Dim arrTemp As Array
        arrTemp = Array.CreateInstance(GetType(String), 9)
        Dim i As Integer
        Dim ii As Integer
        For i = 0 To arrUltimo.Length - 1
            ' guarda arrUltimo antes da alteração
            arrTemp.SetValue(arrUltimo.GetValue(i), i)
        Next

        arrUltimo.SetValue(PathTxt, 0)
        For i = 0 To arrTemp.Length - 1
            If CStr(arrTemp.GetValue(i)) = PathTxt Then ' se elemento de arrTemp = igual à string PathTxt
                SearchIndex = True
                Exit For
            Else : SearchIndex = False
            End If

        Next
        If SearchIndex = False Then

            For ii = 1 To arrUltimo.Length - 1
                arrUltimo.SetValue(arrTemp.GetValue(ii - 1), ii)
            Next

        Else

            intTemp = 0
            For i = 1 To arrUltimo.Length - 1
                arrUltimo.SetValue("", i)
                For ii = intTemp To arrTemp.Length - 1
                    If CStr(arrTemp.GetValue(ii)) = PathTxt Then
                        intTemp = intTemp + 1
                    Else
                        arrUltimo.SetValue(arrTemp.GetValue(ii), i)
                        intTemp = intTemp + 1
                        Exit For
                    End If
                Next
            Next
        End If

        ' The file stream is opened outside any Try, so an error opening CGUlt.txt passes up to
        ' this sub's caller.
        GravandoCGUltimoTxt()

        mdiCifra.NewArquivosRecentes.MenuItems.Item(0).Text = "&1  " & CStr(arrUltimo.GetValue(0))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(1).Text = "&2  " & CStr(arrUltimo.GetValue(1))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(2).Text = "&3  " & CStr(arrUltimo.GetValue(2))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(3).Text = "&4  " & CStr(arrUltimo.GetValue(3))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(4).Text = "&5  " & CStr(arrUltimo.GetValue(4))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(5).Text = "&6  " & CStr(arrUltimo.GetValue(5))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(6).Text = "&7  " & CStr(arrUltimo.GetValue(6))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(7).Text = "&8  " & CStr(arrUltimo.GetValue(7))
        mdiCifra.NewArquivosRecentes.MenuItems.Item(8).Text = "&9  " & CStr(arrUltimo.GetValue(8))

    End Sub

    ''' <summary>
    ''' Like SalvarCGUlt, but only write errors are caught and shown. An open failure goes to the
    ''' caller.
    ''' </summary>
    Public Sub GravandoCGUltimoTxt()

        ' GRAVAR OS ÚLTIMOS QUE FORAM ABERTOS

        strTemp = strPathApp & "\CGUlt.txt"


        Dim fsStream As New FileStream(strTemp, FileMode.Create, FileAccess.Write)
        Dim streamWriter As New StreamWriter(fsStream)
        Try
            streamWriter.WriteLine(arrUltimo.GetValue(0))
            streamWriter.WriteLine(arrUltimo.GetValue(1))
            streamWriter.WriteLine(arrUltimo.GetValue(2))
            streamWriter.WriteLine(arrUltimo.GetValue(3))
            streamWriter.WriteLine(arrUltimo.GetValue(4))
            streamWriter.WriteLine(arrUltimo.GetValue(5))
            streamWriter.WriteLine(arrUltimo.GetValue(6))
            streamWriter.WriteLine(arrUltimo.GetValue(7))
            streamWriter.WriteLine(arrUltimo.GetValue(8))
            streamWriter.Close()

        Catch errWriting As Exception
            ' Error writing the file
            MsgBox("ERRO GRAVANDO o arquivo CGUlt.txt." & vbCrLf & errWriting.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
        Finally
            ' The Close in Finally releases the file even when a WriteLine throws before the Close
            ' inside the Try is reached.
            streamWriter.Close()
        End Try
    End Sub

    Public Sub MsgBoxFunction()
        ' Declare variables.
        Dim Msg As String
        Dim Style As MsgBoxStyle
        Dim Title As String
        Dim Response As MsgBoxResult
        Msg = "Do you want to continue?"    ' Define message.
        Style = MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.AbortRetryIgnore
        ' Define buttons.
        Title = "MsgBox Demonstration"    ' Define title.
        ' Display message.
        Response = MsgBox(Msg, Style, Title)
        If Response = MsgBoxResult.Yes Then    ' User chose Yes.
        End If
        If Response = MsgBoxResult.No Then    ' User chose No.
        End If
    End Sub

    ''' <summary>
    ''' Delete hides the selected figure and marks it as deleted in the lists. PageUp jumps to the
    ''' top. F9 turns auto-scroll on or off. The arrow keys change intScrollSpeed.
    ''' </summary>
    Public Sub rchCifra_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Delete Then
            Dim oControle As PictureBox
            For Each oControle In rchCifra.Controls
                ' Tags must convert with CInt. The first picture whose Tag equals the selected
                ' index is the one affected.
                If CInt(oControle.Tag) = intIndiceDaFiguraClicada Then


                    oControle.Visible = False
                    cifraModificada = True
                    ' The entry is marked "NC" with positions -1 rather than removed, so the list
                    ' indexes still line up with the other pictures' Tags.
                    arrCifra.Item(intIndiceDaFiguraClicada) = "NC"
                    arrPosicaoX.Item(intIndiceDaFiguraClicada) = -1 'Retirando a figura da arrarList do programa
                    arrPosicaoY.Item(intIndiceDaFiguraClicada) = -1

                    Exit For
                End If




            Next

        ElseIf e.KeyCode = Keys.PageUp Then
            frmCifra.picBase.Top = 0
            frmCifra.VScrollC.Value = 0
            rchCifra.Focus()
        ElseIf e.KeyCode = Keys.F9 Then
            If ativarVscroll = True Then
                ativarVscroll = False
                frmCifra.Timer1.Enabled = False
            Else
                frmCifra.Timer1.Enabled = True
                ativarVscroll = True
                ' When auto-scroll is turned on, a speed of zero or less is reset to 500.
                If intScrollSpeed <= 0 Then
                    intScrollSpeed = 500
                End If
            End If

        ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Right Then
            ' Up and Right lower the value by 200, with a floor of 200: 300 becomes 100, which is
            ' then raised to 200.
            intScrollSpeed = intScrollSpeed - 200
            If intScrollSpeed <= 0 Then

                intScrollSpeed = 200

            End If
            ' Marking the key as handled stops the rich text box from also moving its caret.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Then

            ' Down and Left raise the value by 300, with a cap of 3000: 2900 becomes 3200, which
            ' is then cut to 3000.
            intScrollSpeed = intScrollSpeed + 300

            If intScrollSpeed >= 3000 Then

                intScrollSpeed = 3000

            End If
            e.Handled = True
        End If

    End Sub


    Public Sub frmCifraDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

    End Sub
    Public Sub frmcifra_ClosingC(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)


    End Sub
    ''' <summary>
    ''' Each call moves picBase up 10 pixels. Maximum is recalculated as the height of picBase
    ''' beyond the client area. Once the next step would reach Maximum, Timer1 is switched off.
    ''' </summary>
    Public Sub MovendoVScrollC()

        If frmCifra.VScrollC.Value + 10 < frmCifra.VScrollC.Maximum Then
            frmCifra.VScrollC.LargeChange = 10
            frmCifra.VScrollC.Maximum = frmCifra.picBase.Height - frmCifra.ClientSize.Height
            frmCifra.VScrollC.Value += 10
            frmCifra.picBase.Top = 0 - frmCifra.VScrollC.Value
        Else
            frmCifra.Timer1.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Treats the scrollbar as a percentage from 0 to 100 of picBase's height. With a height of
    ''' 2500 and a client height of 600, ii = 4, LargeChange = 100/5 = 20 and SmallChange = 5.
    ''' Adding 1 to ii avoids dividing by zero when picBase fits on screen.
    ''' </summary>
    Public Sub MovendoVScrollCc()

        frmCifra.VScrollC.Maximum = 100
        Dim ii As Integer
        ii = frmCifra.picBase.height \ frmCifra.ClientSize.Height

        frmCifra.VScrollC.largechange = 100 / (ii + 1)
        frmCifra.VScrollC.SmallChange = frmCifra.VScrollC.LargeChange / 4
        Dim pixels As Integer


        ' At Value 50 this gives -1250, so picBase's top moves up by half its height.
        pixels = -1 * frmCifra.VScrollC.Value / 100 * frmCifra.picBase.Height


        ' At Value 90 only 250 pixels would remain, less than 600, so Top is clamped to
        ' -(2500-600) = -1900 and the bottom of picBase lines up with the bottom of the client
        ' area.
        If (frmCifra.picBase.Height - (0 - pixels)) < frmCifra.ClientSize.Height Then
            frmCifra.picBase.Top = 0 - (frmCifra.picBase.Height - frmCifra.ClientSize.Height)
        Else
            frmCifra.picBase.Top = pixels
        End If


    End Sub
    ''' <summary>
    ''' Builds one picture for each chord code on a new search form and fills rows from left to
    ''' right. An empty list shows an empty form.
    ''' </summary>
    Public Sub AMostrarCifrasPesquisadas(ByVal arrCifraCod As ArrayList, ByVal nomeCifra As String)

        Dim i As Integer
        Dim strCifraCod As String
        Dim picNovaCifra As PictureBox
        Dim frmNova As New frmPesquisarA
        frmNova.Text = nomeCifra
        Cursor.Current = Cursors.WaitCursor
        ' Clearing the form's controls removes picModelo from the form, but its size is still read
        ' through the field below.
        frmNova.Controls.Clear()
        intPosX = 0
        intPosY = 0
        frmNova.AutoScroll = True
        frmNova.SuspendLayout()

        ' Number of columns per row: a client width of 500 with 90-pixel pictures and 5-pixel gaps
        ' gives 500 \ 95 = 5.
        intNumH = frmNova.ClientSize.Width \ (frmNova.picModelo.Width + 5)
        intCifraH = frmNova.picModelo.Width
        intCifraV = frmNova.picModelo.Height
        frmNova.picModelo.Visible = False

        ' i counts across all rows. The inner For moves along one row and stops early when the
        ' list runs out.
        While i <= (arrCifraCod.Count - 1)
            For j As Integer = 0 To intNumH - 1
                strCifraCod = CStr(arrCifraCod.Item(i))
                picNovaCifra = AMontarCifra(strCifraCod)
                picNovaCifra.BackColor = System.Drawing.Color.Gold

                picNovaCifra.TabStop = True
                picNovaCifra.Location = New Point(intPosX, intPosY)

                ' The chord code is stored in Tag so the mouse and drag handlers can find out
                ' which chord was picked.
                picNovaCifra.Tag = strCifraCod
                picNovaCifra.Visible = True
                frmNova.Controls.Add(picNovaCifra)
                AddHandler picNovaCifra.MouseDown, AddressOf ApicCifraPesquisadaMouseDown
                AddHandler picNovaCifra.QueryContinueDrag, AddressOf ApicCifraPesquisadaQueryContinueDrag
                AddHandler picNovaCifra.MouseUp, AddressOf ApicCifraPesquisadaMouseUp
                AddHandler picNovaCifra.MouseMove, AddressOf ApicCifraPesquisadaMouseMove
                intPosX = intPosX + intCifraH + 5
                i = i + 1

                If i > (arrCifraCod.Count - 1) Then
                    Exit For

                End If
            Next
            ' Each new row starts 3 pixels below the previous row's pictures, at x = 0.
            intPosY = intPosY + intCifraV + 3
            intPosX = 0
        End While
        Cursor.Current = Cursors.Default
        frmNova.ResumeLayout()
        If frmNova.WindowState = FormWindowState.Minimized Then
            frmNova.WindowState = FormWindowState.Normal
        End If

        frmNova.Show()
    End Sub
    ''' <summary>
    ''' Gives the clicked picture's siblings the template's background colour and then colours the
    ''' clicked one red, so only one picture is highlighted at a time. Every control in the parent
    ''' must be a PictureBox for the loop's cast to work.
    ''' </summary>
    Public Sub picCifraMouseClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim oControle As PictureBox
        Dim picControle As PictureBox
        picControle = sender
        For Each oControle In picControle.Parent.Controls
            oControle.BackColor = frmCifra.picCifraModelo.BackColor

        Next
        picControle.BackColor = Color.Red

    End Sub

End Module
