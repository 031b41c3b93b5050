' Turns an encoded chord code into a drawn diagram with text overlays. The first six characters
' hold one value per column (x or a digit). Character seven is the pestana value (x or 0–4),
' character eight must be x or 0–6, and the rest becomes a caption. Both routines rebuild the
' shared bmpCifra and gCifra, validate those eight positions, then call DesenharQuadriculado,
' DesenharBolas and, for a pestana of 0–4, DrawPestana. They then add a strNumerador box and a
' caption box to a new PictureBox. AMontarCifra returns that box and can repair a bad code, while
' MontarCifra rejects a bad code and places its box in rchCifra; both read strNumerador and the
' layout sizes from module state.
Option Compare Text
Option Explicit On
Imports System.Drawing.Drawing2D
Partial Module ModuleCifra

    ''' <summary>
    ''' Returns a PictureBox on every return path: a blank one when the user stops, otherwise one at
    ''' intPosicaoX, intPosicaoY carrying bmpCifra, the caption box and, for strNumerador 2–6, a
    ''' numerator box.
    ''' </summary>
    Public Function AMontarCifra(ByVal strCifraCodificada As String) As PictureBox


        ' Each call replaces bmpCifra and gCifra, and releases the previous gCifra. The form
        ' preview and the returned box both show this same bitmap.
        bmpCifra = New Bitmap(larguraCifra, alturaCifra, Imaging.PixelFormat.Format32bppArgb)
        frmCifra.picCifra.Image = bmpCifra
        If gCifra IsNot Nothing Then gCifra.Dispose()
        gCifra = Graphics.FromImage(bmpCifra)
        gCifra.Clear(Color.White)

        Dim txtCaixa As TextBox
        Dim cifraMultiple As PictureBox
        Dim intPosicao As Integer = 0
        Dim strCaractere As String
        Dim strDedilhado As String
        Dim intNumero As Integer
        Dim txtEditor As TextBox
        Dim strTextoDedilhado As String


        ' Mid gives "" past the end, so a code shorter than 8 characters is a bad code too.
        intPosicao = 0
        ' Checks positions 0–5; Mid is 1-based, hence intPosicao + 1. Under Option Compare Text,
        ' Select Case compares without case, so an upper-case X also matches the "x" case.
        Do Until intPosicao > 5
            strCaractere = Mid(strCifraCodificada, intPosicao + 1, 1)

            Select Case strCaractere
                Case "x", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Case Else
                    If Not noMoreShow Then
                        frmMsgErro.lblCodigo.Text = strCifraCodificada
                        frmMsgErro.ShowDialog()
                        ' stopCifra is checked after the dialog returns; when True,
                        ' cancelarDrawCifra is raised and a blank box is returned, with the
                        ' preview bitmap already cleared to white. With noMoreShow set, no dialog
                        ' runs and the code is repaired silently.
                        If stopCifra = True Then
                            cifraMultiple = New PictureBox
                            cancelarDrawCifra = True
                            Return cifraMultiple
                        End If
                    End If
                    ' Prefixing eight x characters makes positions 0–7 all x, so the rest of this
                    ' loop and the next two pass, and the whole trimmed original lands from
                    ' position 8 on as the caption. Example: "ab" becomes "xxxxxxxxab", drawn as
                    ' an all-x diagram captioned "ab".
                    strCifraCodificada = "xxxxxxxx" & Trim(strCifraCodificada)
            End Select
            intPosicao += 1
        Loop

        ' Position 6 is the pestana character; the module field strPestana keeps it for
        ' DrawPestana and for the numerator placement below.
        intPosicao = 6
        Do Until intPosicao > 6
            strCaractere = Mid(strCifraCodificada, intPosicao + 1, 1)
            Select Case strCaractere
                Case "x"
                    strPestana = "x"
                Case "0", "1", "2", "3", "4"

                    strPestana = strCifraCodificada.Substring(intPosicao, 1)
                Case Else
                    If Not noMoreShow Then
                        frmMsgErro.lblCodigo.Text = strCifraCodificada
                        frmMsgErro.ShowDialog()
                        If stopCifra = True Then
                            cifraMultiple = New PictureBox
                            cancelarDrawCifra = True
                            Return cifraMultiple
                        End If
                    End If
                    strPestana = "x"
                    strCifraCodificada = "xxxxxxxx" & Trim(strCifraCodificada)
            End Select

            intPosicao += 1
        Loop

        ' Position 7 is only validated in this loop.
        intPosicao = 7
        Do Until intPosicao > 7
            strCaractere = Mid(strCifraCodificada, intPosicao + 1, 1)
            Select Case strCaractere
                Case "x", "0", "1", "2", "3", "4", "5", "6"

                Case Else
                    If Not noMoreShow Then
                        frmMsgErro.lblCodigo.Text = strCifraCodificada
                        frmMsgErro.ShowDialog()
                        If stopCifra = True Then
                            cifraMultiple = New PictureBox
                            cancelarDrawCifra = True
                            Return cifraMultiple
                        End If
                    End If
                    ' A bad position 7 also resets strPestana to x, so no pestana is drawn even
                    ' when position 6 was valid.
                    strPestana = "x"
                    strCifraCodificada = "xxxxxxxx" & Trim(strCifraCodificada)
            End Select

            intPosicao += 1
        Loop

        ' With espVertical 12 this gives 50. The fingering label sits larguraDedilhado below it.
        yDedilhado = 4 * espVertical + 2

        cifraMultiple = New PictureBox
        cifraMultiple.Cursor = Cursors.Arrow
        cifraMultiple.Size = frmCifra.picCifra.Size
        cifraMultiple.BackColor = frmCifra.picCifra.BackColor
        cifraMultiple.Location = New Point(intPosicaoX, intPosicaoY)
        cifraMultiple.Visible = True
        cifraMultiple.BorderStyle = BorderStyle.None


        ' The helpers run only after the checks and receive the possibly x-prefixed code, so a
        ' repaired code draws as all x.
        DesenharQuadriculado(strCifraCodificada)
        DesenharBolas(strCifraCodificada)
        Select Case strPestana
            Case "0", "1", "2", "3", "4"
                DrawPestana(strPestana)

        End Select

        ' Each of the first six characters is kept if it is x or 0; otherwise, when strNumerador
        ' is 2–6, it becomes digit + 1 − strNumerador. Example: strNumerador "3" and digit 5 give
        ' 5 + 1 − 3 = 3. With any other strNumerador the digit is kept.
        strDedilhado = String.Empty
        intPosicao = 0

        Do
            strCaractere = strCifraCodificada.Substring(intPosicao, 1)

            If strCaractere = "x" Or strCaractere = "0" Then
                strDedilhado &= strCifraCodificada.Substring(intPosicao, 1)
            Else
                Select Case strNumerador
                    Case "2", "3", "4", "5", "6"
                        intNumero = CInt(strCifraCodificada.Substring(intPosicao, 1)) + 1 - CInt(strNumerador)
                        strDedilhado &= intNumero

                    Case Else
                        strDedilhado &= strCifraCodificada.Substring(intPosicao, 1)
                End Select
            End If
            intPosicao += 1
        Loop While intPosicao < 6

        ' The pestana, position 7 and caption characters are appended unchanged.
        intPosicao = 6
        Do Until intPosicao >= strCifraCodificada.Length
            strDedilhado &= strCifraCodificada.Substring(intPosicao, 1)
            intPosicao += 1
        Loop

        ' The numerator box is built only for strNumerador 2–6; any other value is stored back as
        ' x.
        Select Case strNumerador
            Case "2", "3", "4", "5", "6"
                txtCaixa = New TextBox
                txtCaixa.BorderStyle = BorderStyle.None
                txtCaixa.Text = strNumerador
                Dim NumeradorCifra As Integer = 4
                ' Finds the first i in 1–4 where neither character i nor i + 1 of strDedilhado is
                ' "1"; the first test passes for any character other than "1". With no such i,
                ' NumeradorCifra stays 4. Example: "x32010…" stops at i = 1, since 3 and 2 are
                ' both not 1.
                For intPosicao = 1 To 4
                    If strDedilhado.Substring(intPosicao, 1) = "x" Or strDedilhado.Substring(intPosicao, 1) = "0" Or Not strDedilhado.Substring(intPosicao, 1) = "1" Then
                        If strDedilhado.Substring(intPosicao + 1, 1) = "x" Or strDedilhado.Substring(intPosicao + 1, 1) = "0" Then
                            NumeradorCifra = intPosicao
                            Exit For
                        End If
                        If strDedilhado.Substring(intPosicao + 1, 1) = "1" Then
                        Else
                            NumeradorCifra = intPosicao
                            Exit For
                        End If
                    End If
                Next

                ' A pestana overrides the search: 0 gives 3, and 1–4 give pestana − 1, so pestana
                ' 2 gives 1.
                Select Case strPestana
                    Case "0"
                        NumeradorCifra = 3
                    Case "1", "2", "3", "4"
                        NumeradorCifra = CInt(strPestana) - 1
                End Select

                ' x = larguraBola / 2 + NumeradorCifra × espHorizontal + 1, so each step of
                ' NumeradorCifra moves the box one espHorizontal to the right. The width of
                ' espHorizontal − 1 keeps it inside one spacing. CInt rounds an exact half to
                ' even.
                txtCaixa.Location = New Point(CInt(larguraBola / 2 + NumeradorCifra * espHorizontal) + 1, 1)
                txtCaixa.Width = espHorizontal - 1
                txtCaixa.TextAlign = HorizontalAlignment.Center
                txtCaixa.Font = frmCifra.lblNum.Font
                txtCaixa.ReadOnly = True
                txtCaixa.BackColor = Color.White
                txtCaixa.ForeColor = Color.Black
                txtCaixa.Visible = True
                txtCaixa.BringToFront()
                cifraMultiple.Controls.Add(txtCaixa)

                txtCaixa.SelectionStart = 0
                txtCaixa.SelectionLength = 0

            Case Else
                strNumerador = "x"
        End Select



        ' strTemp and intTemp are module fields used as scratch. By now the trimmed code has at
        ' least eight characters, since a shorter one failed the checks and was x-prefixed, so
        ' Substring(8, …) does not throw. A code of exactly eight characters gives an empty
        ' caption.
        strTemp = Trim(strCifraCodificada)
        intTemp = strTemp.Length


        strTextoDedilhado = strTemp.Substring(8, intTemp - 8)
        intTemp = yDedilhado + larguraDedilhado

        txtEditor = New TextBox
        txtEditor.BorderStyle = BorderStyle.None
        txtEditor.Text = strTextoDedilhado
        txtEditor.ReadOnly = True
        txtEditor.BackColor = Color.White
        txtEditor.Location = New Point(0, intTemp)
        ' The caption spans the bitmap's full width and is centred in it.
        txtEditor.Width = bmpCifra.Width
        txtEditor.TextAlign = HorizontalAlignment.Center
        txtEditor.Font = frmCifra.lblN.Font
        txtEditor.Visible = True
        txtEditor.BringToFront()
        cifraMultiple.Controls.Add(txtEditor)

        ' Selection is collapsed to the start after adding the box, as done for the numerator box
        ' too.
        txtEditor.SelectionStart = 0
        txtEditor.SelectionLength = 0
        ' The next call builds a new bitmap, so a box returned earlier keeps the image it was
        ' given.
        cifraMultiple.Image = bmpCifra
        Return cifraMultiple


    End Function

    ''' <summary>
    ''' Same steps as AMontarCifra for the main editor. Any bad character shows a message box and
    ''' exits, leaving bmpCifra cleared on the preview, and a finished box is added to rchCifra
    ''' instead of being returned. yDedilhado is not set here, so the caption's y uses whatever the
    ''' module field already holds.
    ''' </summary>
    Public Sub MontarCifra(ByVal strArrCifra As String)

        Dim txtCaixa As TextBox
        Dim cifraMultiple As PictureBox
        Dim intPosicao As Integer = 0
        Dim strCaractere As String
        Dim strDedilhado As String
        Dim intNumero As Integer
        Dim txtEditor As TextBox
        Dim strTextoDedilhado As String


        ' The bitmap is rebuilt before validation, so even a rejected code blanks the preview.
        bmpCifra = New Bitmap(larguraCifra, alturaCifra, Imaging.PixelFormat.Format32bppArgb)
        frmCifra.picCifra.Image = bmpCifra
        If gCifra IsNot Nothing Then gCifra.Dispose()
        gCifra = Graphics.FromImage(bmpCifra)
        gCifra.Clear(Color.White)

        intPosicao = 0
        ' There is no repair or noMoreShow check here: the first bad character among positions 0–7
        ' ends the call. A code shorter than eight fails at its first missing position, because
        ' Mid returns an empty string there.
        Do Until intPosicao > 5
            strCaractere = Mid(strArrCifra, intPosicao + 1, 1)

            Select Case strCaractere

                Case "x", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"

                Case Else
                    MsgBox("O código da cifra " & strArrCifra & vbCrLf & _
                    " contém valores inválidos." & vbCrLf & _
                    "Consulte Ajuda para corrigir o problema.")
                    Exit Sub

            End Select
            intPosicao += 1
        Loop

        intPosicao = 6
        Do Until intPosicao > 6
            strCaractere = Mid(strArrCifra, intPosicao + 1, 1)
            Select Case strCaractere
                Case "x"
                    strPestana = "x"
                Case "0", "1", "2", "3", "4"

                    strPestana = strArrCifra.Substring(intPosicao, 1)
                Case Else
                    MsgBox(" A cifra: " & strArrCifra & vbCrLf & "está codificada de forma inválida!" & vbCrLf & "Consulte Ajuda para corrigir o problema.", MsgBoxStyle.Critical, "Código Inválido...")
                    strPestana = "x"
                    Exit Sub
            End Select

            intPosicao += 1
        Loop

        intPosicao = 7
        Do Until intPosicao > 7
            strCaractere = Mid(strArrCifra, intPosicao + 1, 1)
            Select Case strCaractere
                Case "x", "0", "1", "2", "3", "4", "5", "6"

                Case Else

                    MsgBox(" O Numerador da casa inicial na cifra: " & strArrCifra & vbCrLf & "está codificada de forma inválida!" & vbCrLf & "Modifique para x, 0 ou 1(se não há numerador) ou numere de 2 a 6 correspondendo à casa inicial do acorde.", MsgBoxStyle.Critical, "Código Inválido...")
                    Exit Sub

            End Select

            intPosicao += 1
        Loop

        cifraMultiple = New PictureBox
        cifraMultiple.Cursor = Cursors.Arrow
        cifraMultiple.Size = frmCifra.picCifra.Size
        cifraMultiple.BackColor = frmCifra.picCifra.BackColor
        cifraMultiple.Location = New Point(intPosicaoX, intPosicaoY)
        cifraMultiple.Visible = True
        ' Only a code that passed all three loops reaches the drawing helpers, so they get
        ' strArrCifra unchanged.
        DesenharQuadriculado(strArrCifra)
        DesenharBolas(strArrCifra)

        Select Case strPestana
            Case "0", "1", "2", "3", "4"
                DrawPestana(strPestana)

        End Select

        ' strDedilhado starts as Nothing, which VB string concatenation treats as empty, so the
        ' built string matches AMontarCifra's.
        intPosicao = 0

        Do
            strCaractere = strArrCifra.Substring(intPosicao, 1)

            If strCaractere = "x" Or strCaractere = "0" Then
                strDedilhado &= strArrCifra.Substring(intPosicao, 1)
            Else
                Select Case strNumerador
                    Case "2", "3", "4", "5", "6"
                        intNumero = CInt(strArrCifra.Substring(intPosicao, 1)) + 1 - CInt(strNumerador)
                        strDedilhado &= intNumero

                    Case Else
                        strDedilhado &= strArrCifra.Substring(intPosicao, 1)
                End Select
            End If
            intPosicao += 1
        Loop While intPosicao < 6

        intPosicao = 6
        Do Until intPosicao >= strArrCifra.Length
            strDedilhado &= strArrCifra.Substring(intPosicao, 1)
            intPosicao += 1
        Loop

        ' Uses the same placement rule as AMontarCifra but without ReadOnly or the white/black
        ' colours, so this box keeps the TextBox defaults.
        Select Case strNumerador
            Case "2", "3", "4", "5", "6"
                txtCaixa = New TextBox
                txtCaixa.BorderStyle = BorderStyle.None
                txtCaixa.Text = strNumerador
                Dim NumeradorCifra As Integer = 4
                For intPosicao = 1 To 4
                    If strDedilhado.Substring(intPosicao, 1) = "x" Or strDedilhado.Substring(intPosicao, 1) = "0" Or Not strDedilhado.Substring(intPosicao, 1) = "1" Then
                        If strDedilhado.Substring(intPosicao + 1, 1) = "x" Or strDedilhado.Substring(intPosicao + 1, 1) = "0" Then
                            NumeradorCifra = intPosicao
                            Exit For
                        End If
                        If strDedilhado.Substring(intPosicao + 1, 1) = "1" Then
                        Else
                            NumeradorCifra = intPosicao
                            Exit For
                        End If
                    End If
                Next

                Select Case strPestana
                    Case "0"
                        NumeradorCifra = 3
                    Case "1", "2", "3", "4"
                        NumeradorCifra = CInt(strPestana) - 1
                End Select

                txtCaixa.Location = New Point(CInt(larguraBola / 2 + NumeradorCifra * espHorizontal) + 1, 1)
                txtCaixa.Width = espHorizontal - 1
                txtCaixa.TextAlign = HorizontalAlignment.Center
                txtCaixa.Font = frmCifra.lblNum.Font
                txtCaixa.Visible = True
                txtCaixa.BringToFront()
                cifraMultiple.Controls.Add(txtCaixa)

            Case Else
                strNumerador = "x"
        End Select


        strTemp = Trim(strArrCifra)
        intTemp = strTemp.Length


        strTextoDedilhado = strTemp.Substring(8, intTemp - 8)
        intTemp = yDedilhado + larguraDedilhado

        txtEditor = New TextBox
        txtEditor.BorderStyle = BorderStyle.None
        txtEditor.Text = strTextoDedilhado
        txtEditor.Location = New Point(0, intTemp)
        txtEditor.Width = bmpCifra.Width
        txtEditor.TextAlign = HorizontalAlignment.Center
        txtEditor.Font = frmCifra.lblN.Font
        txtEditor.Visible = True
        txtEditor.BringToFront()
        cifraMultiple.Controls.Add(txtEditor)
        ' Each successful call adds one more box to rchCifra at intPosicaoX, intPosicaoY.
        rchCifra.Controls.Add(cifraMultiple)
        cifraMultiple.Image = bmpCifra
    End Sub
End Module
