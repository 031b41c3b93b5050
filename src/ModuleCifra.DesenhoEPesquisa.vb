Option Compare Text
Option Explicit On
Option Strict On

Imports System.Reflection
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Collections
Imports VB = Microsoft.VisualBasic
Partial Module ModuleCifra


    Sub DesenharQuadriculado(ByVal strCifraCodificada As String)
        'When our graphics class is being instantiated note that we are using the basic setup
        'This means that we are specifing the pen, the pen color, and the pen width
        Dim PenQuadriculado As New Pen(Color.Black)

        'We call the DrawRectangle method from our graphics class
        'Notice that we are specifying our pen and the Rectangle's boundaries
        Dim r As New Rectangle(3, 0, 40, 48)
        gCifra.DrawRectangle(PenQuadriculado, r)

        Dim linhasVert, linhasHor As PointF()
        Dim linhas As PointF()
        For o = 1 To 3
            ' These are the three inner fret lines at y = espVertical times 1 to 3. Together with
            ' the border they give the four rows that DrawBola fills (casa 1 to 4).
            linhasVert = {New PointF(CSng(larguraBola / 2), o * espVertical), New PointF(CSng(larguraBola / 2) + 5 * espHorizontal, o * espVertical)}
            gCifra.DrawLines(PenQuadriculado, linhasVert)
        Next
        ' These are the four inner string lines. With the two border edges they make six strings,
        ' indexed 0 to 5.
        For o = 1 To 4
            linhasHor = {New PointF(CSng(larguraBola / 2 + o * espHorizontal), 0), New PointF(CSng(larguraBola / 2 + o * espHorizontal), 4 * espVertical)}
            gCifra.DrawLines(PenQuadriculado, linhasHor)
        Next
        PenQuadriculado.Dispose()

        Dim strs As String
        ' The red X is drawn only when all six string characters are "x". Any other character
        ' returns after the grid. The string needs at least 6 characters.
        For i As Integer = 0 To 5
            strs = strCifraCodificada.Substring(i, 1)
            Select Case strs
                Case "x"
                Case Else
                    'se não tem relação com o que tem pra ler, cai fora do procedimento
                    Exit Sub
            End Select
        Next

        Dim strX As String = "X"
        Dim intFontSize As Integer = 26
        Dim ptStart As New Point(10, 5)
        Dim myPoints(2) As Point
        myPoints(0) = New Point(1, 1)
        myPoints(1) = New Point(32, 54)
        myPoints(2) = New Point(33, 5)
        Dim lineAndCurve As Byte() = New Byte(2) {CByte(PathPointType.Start), CByte(PathPointType.Line), _
                CByte(PathPointType.Bezier)}

        Dim myPath As New GraphicsPath(myPoints, lineAndCurve)

        ' Define string formatting for the text.
        Dim strFormat As StringFormat = StringFormat.GenericDefault

        ' Define font information for the string.
        Dim fontStyleToUse As FontStyle = FontStyle.Regular
        Dim fontFamilyToUse As New FontFamily("Arial")

        ' Add the string.
        myPath.AddString(strX, fontFamilyToUse, CInt(fontStyleToUse), intFontSize, ptStart, strFormat)

        ' Draw the path to the screen.
        gCifra.DrawPath(Pens.Red, myPath)
        myPath.Dispose()
        fontFamilyToUse.Dispose()

    End Sub

    Sub DesenharBolas(ByVal strCifra As String)
        Dim blackBrush As New SolidBrush(Color.Black)

        ' Position 7 is the starting fret. Only "2" to "9" are kept; anything else leaves "0".
        Dim strB As String = strCifra.Substring(7, 1)

        ' strNumerador is module-level and is reset on every call.
        strNumerador = "0"
        Select Case strB
            Case "x"

            Case "2", "3", "4", "5", "6", "7", "8", "9"
                'pelo visto só vai desenhar pestana para cifra que tiver 

                strNumerador = strB
            Case Else

        End Select

        Dim strB0 As String
        strB0 = strCifra.Substring(6, 1)
        Dim strS As String


        For i As Integer = 0 To 5

            strS = strCifra.Substring(i, 1)
            Select Case strS
                Case "x", "0"

                Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    Select Case strNumerador
                        Case "2", "3", "4", "5", "6"
                            ' This shifts the fret into the four-row window. With starting fret
                            ' "5", fret 7 becomes 7+1-5 = 3 (third row), and fret 4 becomes 0
                            ' (drawn as open). Only starting frets 2 to 6 shift; for 7 to 9 the
                            ' raw fret is used.
                            intTemp = CInt(strS) + 1 - CInt(strNumerador)

                            strS = CStr(intTemp)
                        Case Else

                    End Select
                Case Else
                    MsgBox("'strB tem valor indesejado")
                    Exit For
            End Select


            ' After the shift, only "x" and "0" to "4" can be drawn. Anything else shows the
            ' message and stops, so strings before it stay drawn and later ones are skipped.
            Select Case strS
                Case "x"
                    'nao tem nada para desenhar
                Case "0"
                    DrawDedilhado(CStr(i))
                Case "1"
                    'desenha dedilhado e bola
                    DrawDedilhado(CStr(i))

                    ' On row 1, a barre digit at position 6 replaces the dot with a barre from
                    ' that string. Values above 4 draw nothing, because DrawPestana ignores them.
                    Select Case strB0
                        Case "x"
                            DrawBola(CStr(i), strS)

                        Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                            DrawPestana(strB0)
                        Case Else

                    End Select
                Case "2", "3", "4"
                    DrawDedilhado(CStr(i))
                    DrawBola(CStr(i), strS)
                Case Else
                    MsgBox("Arquivo de cifras está corrompido. Alguma cifra não será desenhada." & Chr(13) & Chr(10) & strCifra)
                    Exit For
            End Select
        Next
        blackBrush.Dispose()
    End Sub

    Sub DrawDedilhado(ByVal strCorda As String)
        yDedilhado = 4 * espVertical + 2

        Dim blackBrush As New SolidBrush(Color.Black)

        ' This centres the mark on the string line at larguraBola/2 + corda*espHorizontal, just
        ' below the grid.
        Dim dedilhado As RectangleF = New RectangleF( _
                CSng(larguraBola / 2 - larguraDedilhado / 2) + CInt(strCorda) * espHorizontal, yDedilhado, larguraDedilhado, larguraDedilhado)

        gCifra.FillRectangle(blackBrush, dedilhado)

        blackBrush.Dispose()
    End Sub

    Sub DrawBola(ByVal strCorda As String, ByVal strCasa As String)
        Dim blackBrush As New SolidBrush(Color.Black)

        ' A left edge of corda*espHorizontal puts the dot's centre on that string line. The y
        ' value centres the dot in row casa, which must be 1 to 4.
        Dim bola As Rectangle = New Rectangle( _
                CInt(strCorda) * espHorizontal, _
                        CInt(espVertical / 2 - larguraBola / 2) + (CInt(strCasa) - 1) * espVertical, _
                        larguraBola, larguraBola)

        gCifra.FillEllipse(blackBrush, bola)

        blackBrush.Dispose()
    End Sub

    '            *-Corda-*
    '            /24
    '   largBola/ *
    '           /__\
    '               | 
    'coorPestana*   |
    '               |
    'coorBola*   \  /
    '


    Sub DrawPestana(ByVal strCorda As String)
        ' tem que desenhar a pestana já que já sabemos que a cifra
        'precisa de pestana(já desenhamos alem da bolinha(pois ela precisaria de dedilhado)
        Dim coorPestana As Point
        Dim coorBola As Point


        ' A barre must start on strings 0 to 4. A start at 5 would leave no string to its right.
        Select Case strCorda
            Case "0", "1", "2", "3", "4"
                ' casas 2 - 6

            Case Else
                Exit Sub
        End Select

        Dim brush As New SolidBrush(Color.Black)

        Dim a As Integer = CInt(espVertical / 3)
        Dim c As Integer
        Dim larguraPestana As Integer
        Dim xPestana As Integer

        ' The barre runs from the start string to string 5. For corda 1 that is 4 spacings.
        larguraPestana = espHorizontal * (6 - 1 - CInt(strCorda))
        'posição da pestana começa no dedilhado
        xPestana = espHorizontal * CInt(strCorda) + CInt(larguraBola / 2)
        Dim yPestana As Integer
        yPestana = 2 * CInt(espVertical / 3) - 1
        'As coordenadas são feitas para o tamanho de 33 para lagura de 
        'Bola e para o espacamento 41
        c = xPestana

        ' The triangle's tip sits on the start string at mid-height. Its base is one spacing to
        ' the right and is a units tall.
        Dim iX(2) As Integer
        iX(0) = c
        iX(1) = c + espHorizontal
        iX(2) = c + espHorizontal

        Dim iY(2) As Integer
        iY(0) = CInt(yPestana + a / 2)
        iY(1) = yPestana
        iY(2) = yPestana + a

        Dim p As New GraphicsPath()
        Dim i As Integer
        For i = 0 To 1
            p.AddLine(iX(i), iY(i), iX(i + 1), iY(i + 1))
        Next i
        p.CloseFigure()
        gCifra.FillPath(brush, p)

        ' The line starts inside the triangle and ends on the last string, at the triangle's
        ' mid-height.
        coorPestana = New Point(xPestana + a, CInt(yPestana + a / 2))
        coorBola = New Point(xPestana + larguraPestana, CInt(yPestana + a / 2))
        Dim pen As New Pen(Color.Black, 1)

        gCifra.DrawLine(pen, coorPestana, coorBola)


        pen.Dispose()
        brush.Dispose()
    End Sub

    Function APesquisarCifraCodificada(ByVal strNomeCifra As String) As String
        'VerificarSimilar - substitui s por sus para MI# por MIsus#
        'VerificarInvertendo -inverte simbolos por letras e vice-versa - MIsus#  por iN2AabsU
        'VerificarParenteses - tira parente - MIsusw(M) por MIsusw
        'VerificarParenteses2 - tira parente MIsusw(MIsus#) por MIsusw
        Dim strProcessando As String = Trim(strNomeCifra)
        Dim strAchei As String
        Dim strNovo As String

        ' Outside 1 to 11, the name is searched without AlteraTom.
        If intAlteraTom > 0 And intAlteraTom < 12 Then
            strProcessando = AlteraTom(strNomeCifra)
        End If

        If strProcessando Like "*sus*" Then

        Else
            ' Like is case-insensitive under Option Compare Text, but Replace only touches
            ' lowercase "s". For example, "C7s" becomes "C7sus".
            strProcessando = strProcessando.Replace("s", "sus")
        End If
        strProcessando = AVerificarSimilar(strProcessando)

        'tratar os sustenidos
        strProcessando = strProcessando.Replace("-", "[-]")
        strProcessando = strProcessando.Replace("#", "[#]")
        strAchei = ""
        strAchei = APesquisarArrayCifraCodificada(strProcessando)
        If strAchei <> "" Then
            Return strAchei

        End If
        ' The escapes are removed so each variant function gets the plain name. They are added
        ' back before every lookup, and removed again after a lookup that finds nothing.
        strProcessando = strProcessando.Replace("[-]", "-")
        strProcessando = strProcessando.Replace("[#]", "#")


        ' Each variant works on the previous stage's result, not on the original name. A lookup is
        ' repeated only when the variant changed the name.
        strNovo = AVerificarInvertendo(strProcessando)

        If Trim(strProcessando) <> Trim(strNovo) Then
            strProcessando = Trim(strNovo)
            strProcessando = strProcessando.Replace("-", "[-]")
            strProcessando = strProcessando.Replace("#", "[#]")
            strAchei = APesquisarArrayCifraCodificada(strProcessando)
            If strAchei <> "" Then
                Return strAchei
            End If
            strProcessando = strProcessando.Replace("[-]", "-")
            strProcessando = strProcessando.Replace("[#]", "#")
        End If

        strNovo = AVerificarParenteses(strProcessando)

        If Trim(strProcessando) <> Trim(strNovo) Then
            strProcessando = Trim(strNovo)
            strProcessando = strProcessando.Replace("-", "[-]")
            strProcessando = strProcessando.Replace("#", "[#]")
            strAchei = APesquisarArrayCifraCodificada(strProcessando)

            If strAchei <> "" Then
                Return strAchei
            End If
            strProcessando = strProcessando.Replace("[-]", "-")
            strProcessando = strProcessando.Replace("[#]", "#")
        End If

        strNovo = AVerificarParenteses2(strProcessando)

        If Trim(strProcessando) <> Trim(strNovo) Then
            strProcessando = Trim(strNovo)
            strProcessando = strProcessando.Replace("-", "[-]")
            strProcessando = strProcessando.Replace("#", "[#]")
            strAchei = APesquisarArrayCifraCodificada(strProcessando)

            If strAchei <> "" Then
                Return strAchei
            End If
        End If
        Return ""
    End Function

    Function PesquisarCifraCodificada(ByVal strNomeCifra As String) As String
        'somente nomes identicos
        'VerificarSimilar - substitui s por sus para MI# por MIsus#
        'VerificarInvertendo -inverte simbolos por letras e vice-versa - MIsus#  por iN2AabsU
        'VerificarParenteses - tira parente - MIsusw(M) por MIsusw
        'VerificarParenteses2 - tira parente MIsusw(MIsus#) por MIsusw
        Dim strProcessando As String = Trim(strNomeCifra)
        Dim strAchei As String
        Dim strNovo As String


        strProcessando = AVerificarSimilar(strProcessando)

        'tratar os sustenidos
        strProcessando = strProcessando.Replace("-", "[-]")
        strProcessando = strProcessando.Replace("#", "[#]")
        strAchei = ""
        strAchei = APesquisarArrayCifraCodificada(strProcessando)

        If strAchei = "" Then
            strAchei = APesquisarArquivoCifraCodificada(strProcessando)


        End If

        Dim strCifra As String
        Dim strNome As String
        Dim strTodoNome As String
        Dim blnInversao As Boolean

        Dim d As Integer
        ' The four patterns match the name in the middle of the list, as the whole list, as the
        ' last entry, or as the first entry. The earliest array entry wins.
        For d = arrCifraCodificada.GetLowerBound(0) To arrCifraCodificada.GetUpperBound(0)
            strCifra = CStr(arrCifraCodificada.GetValue(d))
            ' Blank and short entries hold no name and are skipped.
            If Len(strCifra) < 8 Then Continue For
            strNome = strCifra.Substring(8, strCifra.Length - 8)

            If strNome Like "*," & strProcessando & ",*" Then
                Return strCifra
            End If
            If strNome Like strProcessando Then
                Return strCifra
            End If
            If strNome Like "*," & strProcessando Then
                Return strCifra
            End If
            If strNome Like strProcessando & ",*" Then
                Return strCifra
            End If

        Next

        strProcessando = strProcessando.Replace("[-]", "-")
        strProcessando = strProcessando.Replace("[#]", "#")

        strProcessando = AVerificarInvertendo(strProcessando)

        'tratar os sustenidos
        strProcessando = strProcessando.Replace("-", "[-]")
        strProcessando = strProcessando.Replace("#", "[#]")

        For d = arrCifraCodificada.GetLowerBound(0) To arrCifraCodificada.GetUpperBound(0)
            strCifra = CStr(arrCifraCodificada.GetValue(d))
            If Len(strCifra) < 8 Then Continue For
            strNome = strCifra.Substring(8, strCifra.Length - 8)
            blnInversao = False

            If strNome Like "*," & strProcessando & ",*" Then
                Return strCifra
            End If
            If strNome Like strProcessando Then
                Return strCifra
            End If
            If strNome Like "*," & strProcessando Then
                Return strCifra
            End If
            If strNome Like strProcessando & ",*" Then
                Return strCifra
            End If

        Next
        strProcessando = strProcessando.Replace("[-]", "-")
        strProcessando = strProcessando.Replace("[#]", "#")


        strProcessando = AVerificarArquivoCifraCodificada(strProcessando)

        'tratar os sustenidos
        strProcessando = strProcessando.Replace("-", "[-]")
        strProcessando = strProcessando.Replace("#", "[#]")

        Dim c As Integer
        For c = arrCifraCodificada.GetLowerBound(0) To arrCifraCodificada.GetUpperBound(0)
            strCifra = CStr(arrCifraCodificada.GetValue(c))
            If Len(strCifra) < 8 Then Continue For
            strNome = strCifra.Substring(8, strCifra.Length - 8)
            blnInversao = False

            If strNome Like "*," & strProcessando & ",*" Then
                Return strCifra
            End If
            If strNome Like strProcessando Then
                Return strCifra
            End If
            If strNome Like "*," & strProcessando Then
                Return strCifra
            End If
            If strNome Like strProcessando & ",*" Then
                Return strCifra
            End If

        Next

        Return ""
    End Function

    ''' <summary>
    ''' Remembers the clicked figure: its Tag is the index into arrCifra and indexControl its place
    ''' in frmCifraA.Controls. The left button prepares a drag from picClickCopy, the right button
    ''' opens the figure's menu.
    ''' </summary>
    Sub ApicMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If frmCifraA.Timer1.Enabled Then Exit Sub

        Dim pic As PictureBox = CType(sender, PictureBox)
        intIndiceDaFiguraClicada = CInt(pic.Tag)
        indexControl = frmCifraA.Controls.IndexOf(pic)

        If e.Button = MouseButtons.Left Then
            PrepararPicClickCopy(pic, e)
            picClickCopy.Tag = arrCifra.Item(intIndiceDaFiguraClicada)
        ElseIf e.Button = MouseButtons.Right Then
            frmCifraA.ContextMenuPic.Show(pic, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Sets the drag rectangle and grab offset, and fills picClickCopy with the figure's image and
    ''' copies of its text boxes (a control has only one parent).
    ''' </summary>
    Sub PrepararPicClickCopy(ByVal pic As PictureBox, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim dragSize As Size = SystemInformation.DragSize
        rectMouseDown = New Rectangle(New Point(e.X - dragSize.Width \ 2, e.Y - dragSize.Height \ 2), dragSize)
        intPosInicialXDaCifra = e.X
        intPosInicialYDaCifra = e.Y

        picClickCopy.Controls.Clear()
        picClickCopy.Size = pic.Size
        picClickCopy.Image = pic.Image
        For Each t As Control In pic.Controls
            If TypeOf t Is TextBox Then
                Dim txt As New TextBox
                txt.Text = t.Text
                txt.Size = t.Size
                txt.Location = t.Location
                txt.TextAlign = CType(t, TextBox).TextAlign
                txt.Font = t.Font
                txt.BorderStyle = BorderStyle.None
                txt.ReadOnly = True
                txt.BackColor = Color.White
                picClickCopy.Controls.Add(txt)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clicks do nothing while frmCifraA.Timer1 is running.
    ''' </summary>
    Sub ApicMouseClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'Pinta sempre o ultimo PictureBox clicado da cor selecionada

        If frmCifraA.Timer1.Enabled Then Exit Sub


        Dim picTemp As PictureBox
        picTemp = CType(sender, PictureBox)

        Dim picAchei As New PictureBox()
        Dim p As Object
        ' Every sibling PictureBox is reset first, so only the clicked one stays blue. The type
        ' check is exact, so types derived from PictureBox are not reset.
        For Each p In picTemp.Parent.Controls
            If p.GetType.Equals(picAchei.GetType) Then
                picAchei = CType(p, PictureBox)
                picAchei.BackColor = frmCifraA.picCifra.BackColor
            End If
        Next
        picTemp.BackColor = Color.Blue
    End Sub

    Sub ApicCifraMouseMove(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Drags do not start while Timer1 is running. A drag starts only once the mouse leaves
        ' rectMouseDown with the left button held.
        If frmCifraA.Timer1.Enabled Then Exit Sub
        'Make sure the left button is the one that's down
        If (e.Button And MouseButtons.Left) <> MouseButtons.Left _
           Then Exit Sub


        'Check for previous MouseDown, and whether the mouse has moved
        'out of the drag rectangle
        If rectMouseDown <> Rectangle.Empty And _
           Not rectMouseDown.Contains(e.X, e.Y) Then

            Dim pic As PictureBox = CType(sender, PictureBox)

            ' Only Ctrl alone counts as copy. Ctrl with Shift or Alt is treated as a move.
            If Control.ModifierKeys = Keys.Control Then
                cifraJaExistente = False

                pic.BackColor = My.Forms.frmciframodelo.picCifra.BackColor
            Else
                cifraJaExistente = True

                pic.Visible = False

                intTemp = CInt(pic.Tag)
                ' The PictureBox Tag must hold its index into arrCifra. The slot is marked as an
                ' empty "NC" chord and its position as -1.
                arrCifra.Item(intTemp) = "xxxxxxxxNC"
                arrPosicaoX.Item(intTemp) = -1
                arrPosicaoY.Item(intTemp) = -1

            End If
            ' DoDragDrop does not return until the drag is dropped or cancelled.
            pic.DoDragDrop(sender, DragDropEffects.Copy)





        End If
    End Sub

    Sub ApicCifraQueryContinueDrag(ByVal sender As Object, ByVal e As QueryContinueDragEventArgs)
        If frmCifraA.Timer1.Enabled Then Exit Sub

        picMoveOverfrmCifra.Visible = True
        picMoveOverfrmCifra = picClickCopy
        picMoveOverfrmCifra.Size = frmCifraA.picCifra.Size
        picMoveOverfrmCifra.BackColor = Color.Red
        picMoveOverfrmCifra.BringToFront()
        ' The grab offset is subtracted from the screen position before converting to form
        ' coordinates, so the copy keeps the point where it was grabbed.
        picMoveOverfrmCifra.Location = _
                frmCifraA.PointToClient( _
                           New Point(Control.MousePosition.X - intPosInicialXDaCifra, Control.MousePosition.Y - intPosInicialYDaCifra))


    End Sub

    Sub ApicCifraMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Clearing the rectangle stops later moves from starting a drag until the next press.
        rectMouseDown = Rectangle.Empty
    End Sub

    Function APesquisarArrayCifraCodificada(ByVal strNomeCifra As String) As String
        'somente nomes identicos
        'VerificarSimilar - substitui s por sus para MI# por MIsus#
        'VerificarInvertendo -inverte simbolos por letras e vice-versa - MIsus#  por iN2AabsU
        'VerificarParenteses - tira parente - MIsusw(M) por MIsusw
        'VerificarParenteses2 - tira parente MIsusw(MIsus#) por MIsusw

        Dim strProcessando As String = Trim(strNomeCifra)
        Dim strCifra As String
        Dim strNome As String


        Dim d As Integer
        For d = arrCifraCodificada.GetLowerBound(0) To arrCifraCodificada.GetUpperBound(0)

            strCifra = CStr(arrCifraCodificada.GetValue(d))
            ' Blank and short entries are skipped so Substring(8) is not called on them.
            If Len(strCifra) < 8 Then
                Continue For
            End If

            strNome = strCifra.Substring(8, strCifra.Length - 8)

            If strNome Like "*," & strProcessando & ",*" Then
                Return strCifra
            End If
            If strNome Like strProcessando Then
                Return strCifra
            End If
            If strNome Like "*," & strProcessando Then
                Return strCifra
            End If
            If strNome Like strProcessando & ",*" Then
                Return strCifra
            End If
        Next

        Return ""
    End Function

End Module
