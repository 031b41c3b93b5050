' Prints a song sheet: the title, the song's text lines, and either a chord diagram or a chord
' name above each line at the column and line recorded for that chord. PrintCifra's PrintPage
' handler walks arrTextoCifra from indexTextoCifra and draws each non-empty line. For each line it
' finds the chords whose arrPosicaoY key matches, and turns their keys into page coordinates with
' yOrigemBitmap and xOrigemBitmap. Each chord image is built on demand into bmpCifra by
' MontarCifraPrint (diagram and name) or into bmpNomeCifra by MontarNomeCifraPrint (name only),
' and the handler draws it at once. The page number, printed-line count and next line index carry
' over between PrintPage calls, so pages come in order, and they are reset after the last line.
Option Compare Text
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class frmPrint
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The same font and size are rebuilt in yOrigemBitmap and xOrigemBitmap, so the text lines and
    ''' the chord positions measured there agree.
    ''' </summary>
    Private myFont As New Font("Courier New", 10, FontStyle.Regular)
    ''' <summary>
    ''' Disposed and made anew once the last line of a job is printed.
    ''' </summary>
    Private myBrush As Brush = New SolidBrush(Color.Black)
    ''' <summary>
    ''' The Graphics of the page being printed, set at the start of each PrintPage call;
    ''' yOrigemBitmap and xOrigemBitmap measure with it, so they only work while a page is being
    ''' drawn.
    ''' </summary>
    Private gPP As Graphics
    ''' <summary>
    ''' Non-empty text lines printed so far in the whole job, across pages; it picks which chords
    ''' belong to a line and when lines switch to name-only chords.
    ''' </summary>
    Private countPrintLines As Integer

    ''' <summary>
    ''' Index in arrTextoCifra of the next line to print; each page starts here, and it goes back to
    ''' 0 once every line is out.
    ''' </summary>
    Private indexTextoCifra As Integer

    ''' <summary>
    ''' Scale of the page being printed to hundredths of an inch: 0.72 on a printer page, 1 in the
    ''' preview.
    ''' </summary>
    Private escala As Single

    ''' <summary>
    ''' The page chosen in the converted window's Configurar Página, for every later preview and
    ''' print.
    ''' </summary>
    Public Shared paginaEscolhida As PageSettings

    Public Sub New()
        MyBase.New()

        'Este método es exigido por el Diseñador de Windows Forms.
        InitializeComponent()
        ' A page chosen earlier becomes the default here, so the page size and orientation read by
        ' the page-end test in PrintPage come from it.
        If paginaEscolhida IsNot Nothing Then PrintCifra.DefaultPageSettings = paginaEscolhida

    End Sub

    Private Sub frmPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' indexTextoCifra is not reset here; the end block of the previous complete job already
        ' set it to 0.
        pagNumero = 0
        countPrintLines = 0
    End Sub

    Private Sub PrintCifraOLD_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        'This is not used and could be deleted, but is left here for reference.
        intPosicaoX = 0
        intPosicaoY = 0
        ' Lays everything out on one page: every title line, then each non-empty text line six
        ' line heights apart, then every chord in arrCifra at its keyed position.
        Try
            gPP = e.Graphics
            Dim intLineSpace As Integer
            intLineSpace = myFont.GetHeight(gPP)
            Dim floPX As Integer
            floPX = (gPP.MeasureString("AAAAA", myFont)).Width

            Dim inti, intPrintAreaYposition, intPYChord As Integer

            For inti = 0 To arrTitulo.Count - 1
                strTemp = arrTitulo.Item(inti).ToString
                gPP.DrawString(strTemp, myFont, myBrush, intPosicaoX, intPosicaoY)
                intPosicaoX = 0
                intPosicaoY = intPosicaoY + intLineSpace
            Next
            ' Diagrams are 66 high, so starting the chord area 66 above the first text line puts
            ' the line-0 chords just above it.
            intPosicaoY = intPosicaoY + (intLineSpace * 6)
            intPrintAreaYposition = intPosicaoY - 66

            For inti = 0 To arrTextoCifra.Count - 1
                strTemp = arrTextoCifra.Item(inti).ToString
                If strTemp = "" Then
                Else
                    gPP.DrawString(strTemp, myFont, myBrush, intPosicaoX, intPosicaoY)
                    intPosicaoX = 0
                    intPosicaoY = intPosicaoY + (intLineSpace * 6)
                End If
            Next

            Dim strLine As String
            Dim strChord As String

            For inti = 0 To arrPosicaoY.Count - 1
                strLine = CType(arrPosicaoY.Item(inti), String)
                intPosicaoY = yOrigemBitmap(strLine)
                intPosicaoY = intPosicaoY + intPrintAreaYposition

                strLine = CType(arrPosicaoX.Item(inti), String)
                intPosicaoX = xOrigemBitmap(strLine)

                strChord = CType(arrCifra.Item(inti), String)
                MontarCifraPrint(Trim(strChord))
                gPP.DrawImage(bmpCifra, New Rectangle(intPosicaoX, intPosicaoY, larguraCifra, 66))
Next_chord:
            Next
            e.HasMorePages = False
        Catch ex As Exception
            MsgBox("Falha na impressora! Mensagem reportada pelo sistema:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same one-page layout as the routine above; it also advances pagNumero.
    ''' </summary>
    Private Sub PrintCifra_PrintPageOLD2(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        pagNumero += 1
        intPosicaoX = 0
        intPosicaoY = 0
        Try
            gPP = e.Graphics
            Dim intLineSpace As Integer
            intLineSpace = myFont.GetHeight(gPP)
            Dim floPX As Integer
            floPX = (gPP.MeasureString("AAAAA", myFont)).Width

            Dim inti, intPrintAreaYposition, intPYChord, intChordCount As Integer

            For inti = 0 To arrTitulo.Count - 1
                strTemp = arrTitulo.Item(inti).ToString
                gPP.DrawString(strTemp, myFont, myBrush, intPosicaoX, intPosicaoY)
                intPosicaoX = 0
                intPosicaoY = intPosicaoY + intLineSpace
            Next
            intPosicaoY = intPosicaoY + (intLineSpace * 6)
            intPrintAreaYposition = intPosicaoY - 66

            intChordCount = arrTextoCifra.Count - 1

            For inti = 0 To arrTextoCifra.Count - 1
                strTemp = arrTextoCifra.Item(inti).ToString
                If strTemp = "" Then
                Else
                    If inti = 4 Then
                    End If
                    gPP.DrawString(strTemp, myFont, myBrush, intPosicaoX, intPosicaoY)
                    intPosicaoX = 0
                    intPosicaoY = intPosicaoY + (intLineSpace * 6)
                End If
            Next

            Dim strLine As String
            Dim strChord As String

            For inti = 0 To arrPosicaoY.Count - 1
                strLine = CType(arrPosicaoY.Item(inti), String)
                intPosicaoY = yOrigemBitmap(strLine)
                intPosicaoY = intPosicaoY + intPrintAreaYposition

                strLine = CType(arrPosicaoX.Item(inti), String)
                intPosicaoX = xOrigemBitmap(strLine)

                strChord = CType(arrCifra.Item(inti), String)
                MontarCifraPrint(Trim(strChord))
                gPP.DrawImage(bmpCifra, New Rectangle(intPosicaoX, intPosicaoY, larguraCifra, 66))
Next_chord:
            Next
            e.HasMorePages = False
        Catch ex As Exception
            MsgBox("Falha na impressora! Mensagem reportada pelo sistema:" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once per page. It prints lines from indexTextoCifra until one passes the page-end
    ''' height, then sets HasMorePages so the printing system calls it again for the next page.
    ''' </summary>
    Private Sub PrintCifra_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintCifra.PrintPage
        ' Counts lines on this page only, while countPrintLines counts the whole job; chord
        ' positions within the page come from this counter.
        Dim intPrintLineCounter As Integer = 0

        pagNumero += 1
        intPosicaoX = 0
        intPosicaoY = 0
        Dim strPageNumber As String
        Dim intLineSpace As Integer
        Try
            gPP = e.Graphics
            ' The line height is divided by escala, as yOrigemBitmap also does, so text spacing
            ' and chord offsets use the same units on the printer and in the preview.
            escala = EscalaDaPagina(PrintCifra, gPP)
            intLineSpace = myFont.GetHeight(gPP) / escala

            strPageNumber = "Pág." & Convert.ToString(pagNumero)
            ' The page number sits at a fixed x of 650 on the top line.
            gPP.DrawString(strPageNumber, myFont, myBrush, 650, 0)

            Dim inti, intj, intPrintAreaYposition, intPYend, intPYChord As Integer
            Dim blnLinePrinted, blnPrintChordNameOnly As Boolean
            Dim strLine, strLetters, strChordStructure As String
            Dim intPXstart As Integer

            ' Page 1 gets every title line; later pages stop after the first one.
            For inti = 0 To arrTitulo.Count - 1
                strTemp = arrTitulo.Item(inti).ToString
                gPP.DrawString(strTemp, myFont, myBrush, intPosicaoX, intPosicaoY)
                intPosicaoX = 0
                intPosicaoY = intPosicaoY + intLineSpace
                If pagNumero > 1 Then
                    Exit For
                End If
            Next
            ' intPrintLineCounter is still 0 here. So on a later page with intLinhasAimprimir set,
            ' the text starts one line below the title and the chord area starts at the text
            ' itself; otherwise six line heights are left and the area starts 66 above.
            If intPrintLineCounter = 0 And pagNumero > 1 And intLinhasAimprimir <> 0 Then
                intPosicaoY = intPosicaoY + intLineSpace
            Else
                intPosicaoY = intPosicaoY + (intLineSpace * 6)
            End If

            If intPrintLineCounter = 0 And pagNumero > 1 And intLinhasAimprimir <> 0 Then
                intPrintAreaYposition = intPosicaoY
            Else
                ' For the first line (key "0"), yOrigemBitmap gives 0 in the full-diagram case, so
                ' its 66-high diagram fills the space from 66 above the line down to the line's
                ' top.
                intPrintAreaYposition = intPosicaoY - 66
            End If

            For inti = indexTextoCifra To arrTextoCifra.Count - 1
                strTemp = arrTextoCifra.Item(inti).ToString
                ' Empty lines take no space and get no chords, but the index still moves past
                ' them.
                If strTemp = "" Then
                    indexTextoCifra = inti + 1
                Else
                    If countPrintLines = 4 Then
                    End If
                    gPP.DrawString(strTemp, myFont, myBrush, intPosicaoX, intPosicaoY)
                    countPrintLines += 1
                    intPrintLineCounter += 1
                    indexTextoCifra = inti + 1

                    intPosicaoX = 0
                    If intLinhasAimprimir > 0 And countPrintLines >= intLinhasAimprimir Then
                        intPosicaoY = intPosicaoY + (intLineSpace * 2)
                    Else
                        intPosicaoY = intPosicaoY + (intLineSpace * 6)
                    End If
                End If
                blnLinePrinted = True
                blnPrintChordNameOnly = False
                If strTemp = "" Then
                    blnLinePrinted = False
                End If
                If intLinhasAimprimir >= 1 And intLinhasAimprimir <= 8 Then
                    If countPrintLines > intLinhasAimprimir Then
                        blnPrintChordNameOnly = True
                    End If
                End If

                If blnLinePrinted Then
                    For intj = 0 To arrPosicaoY.Count - 1
                        strLine = CType(arrPosicaoY.Item(intj), String)
                        ' Chord Y keys are twice the line's place among printed lines, counted
                        ' from 0: the third printed line (countPrintLines 3) takes the chords
                        ' keyed "4".
                        If Convert.ToInt32(strLine) = (countPrintLines - 1) * 2 Then
                            Try
                                ' The offset uses this page's counter, not the job's, so the chord
                                ' lands over the line on the current page; if the call throws,
                                ' intPYChord keeps its earlier value.
                                intPYChord = yOrigemBitmap(Convert.ToString((intPrintLineCounter - 1) * 2))
                            Catch ex As Exception

                            End Try
                            intPYChord = intPYChord + intPrintAreaYposition
                            strLetters = CType(arrPosicaoX.Item(intj), String)
                            ' The X key is a character column, and xOrigemBitmap turns it into a
                            ' width.
                            intPXstart = xOrigemBitmap(strLetters)
                            strChordStructure = CType(arrCifra.Item(intj), String)
                            ' The name strip is drawn 10 high and the diagram 66, matching the
                            ' heights of the bitmaps the two Montar routines build.
                            If blnPrintChordNameOnly Then
                                MontarNomeCifraPrint(Trim(strChordStructure))
                                gPP.DrawImage(bmpNomeCifra, New Rectangle(intPXstart, intPYChord, larguraCifra, 10))
                            Else
                                MontarCifraPrint(Trim(strChordStructure))
                                gPP.DrawImage(bmpCifra, New Rectangle(intPXstart, intPYChord, larguraCifra, 66))
                            End If
                        End If
                    Next
                End If
                ' The page ends after the first line that passes the chosen page's height less four
                ' line heights (about 65 line heights on a Letter page), so that line may reach past
                ' the limit. indexTextoCifra already points at the next line, and the next page
                ' resumes there. The height comes from the paper, as Mono's PageBounds does not turn
                ' with a landscape page.
                intPYend = If(e.PageSettings.Landscape, e.PageSettings.PaperSize.Width, e.PageSettings.PaperSize.Height) - 4 * intLineSpace
                If intPosicaoY > intPYend Then
                    e.HasMorePages = True
                    intPrintLineCounter = 0
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' A failure mid-page shows the message and ends this page; the end block below still
            ' runs.
            MsgBox("Falha na impressora! O sistema reportou:" & vbCrLf & ex.Message)
        End Try
        ' When every line is printed, this overrides a True set above, so a song that fills its
        ' last page exactly gets no blank extra page. The page number, line count and next line
        ' are reset, and the brush made anew, for the next job (a print from the preview).
        If indexTextoCifra > arrTextoCifra.Count - 1 Then
            e.HasMorePages = False
            pagNumero = 0
            countPrintLines = 0
            indexTextoCifra = 0
            myBrush.Dispose()
            myBrush = New SolidBrush(Color.Black)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Turns a chord's Y key (twice the line's index on the page) into an offset from the chord
    ''' area's top, in the same scaled line height as the text. A key that is not a whole number
    ''' makes CType throw.
    ''' </summary>
    Private Function yOrigemBitmap(ByVal strLinha As String) As Integer
        Dim intp As Integer
        Dim myfnt As New Font("Courier New", 10, FontStyle.Regular)
        intp = CType(myfnt.GetHeight(gPP) / escala, Integer)
        myfnt.Dispose()

        Dim intPY As Integer
        Dim intAdjustmentOne As Integer
        ' In the name-only stage, the first page counts six line heights for each of the first
        ' intLinhasAimprimir lines and two for each later one, while a later page counts two per
        ' line from 0. Half a line height is taken off either way.
        If intLinhasAimprimir > 0 And countPrintLines > intLinhasAimprimir Then
            intPY = intLinhasAimprimir * 6 * intp
            intAdjustmentOne = CInt(CType(strLinha, Integer) / 2) - intLinhasAimprimir
            If pagNumero > 1 Then
                intPY = 0
                intAdjustmentOne = (CType(strLinha, Integer) / 2)
            End If
            intPY = intPY + (intAdjustmentOne * 2 * intp)
            intPY = intPY - CInt(intp / 2)
        Else
            intPY = (((CType(strLinha, Integer)) / 2) * (6 * intp))
        End If
        Return intPY
    End Function

    ''' <summary>
    ''' Returns the width of as many A's as the column key, measured in Courier New 10 on the page's
    ''' Graphics: key "3" measures "AAA", and key "0" gives 0 without measuring.
    ''' </summary>
    Private Function xOrigemBitmap(ByVal strLetras As String) As Integer
        Dim myfnt As New Font("Courier New", 10, FontStyle.Regular)
        Dim strX As String
        Dim intPX As Integer
        If CType(strLetras, Integer) = 0 Then
            strX = ""
            intPX = 0
        Else
            strX = "A".PadRight(CType(strLetras, Integer), "A"c)
            intPX = gPP.MeasureString(strX, myfnt).Width
        End If
        myfnt.Dispose()
        Return intPX
    End Function

    ''' <summary>
    ''' The chord string holds six string positions ("x" or a fret digit), a barre digit at index 6,
    ''' "x" or 0 to 6 at index 7, and the name from index 8 on. A shorter string is invalid: Mid
    ''' gives "" past its end.
    ''' </summary>
    Public Sub MontarCifraPrint(ByVal strArrCifra As String)
        ' Both the diagram and the name-only bitmap are rebuilt on each call, and DrawNome writes
        ' the name into both.
        ' The previous Graphics are released; the previous diagram may still be on screen.
        If gCifra IsNot Nothing Then gCifra.Dispose()
        If gNomeCifra IsNot Nothing Then gNomeCifra.Dispose()
        ' The diagram is larguraCifra by alturaCifra; the print routine scales it into a
        ' larguraCifra by 66 box.
        bmpCifra = New Bitmap(larguraCifra, alturaCifra, Imaging.PixelFormat.Format32bppArgb)
        gCifra = Graphics.FromImage(bmpCifra)
        gCifra.Clear(Color.White)
        bmpNomeCifra = New Bitmap(larguraCifra, 10, Imaging.PixelFormat.Format32bppArgb)
        gNomeCifra = Graphics.FromImage(bmpNomeCifra)
        gNomeCifra.Clear(Color.White)

        Dim PenPreto As New Pen(Color.Black)
        Dim escPreto As Brush = New SolidBrush(Color.Black)
        Dim fntNum As New Font("Courier New", 7, FontStyle.Regular)

        ' If any of the first six characters is not "x" or a digit, or is missing from a short
        ' string, the whole chord becomes "xxxxxxxxInvalid": every position "x", barre "x", and
        ' the name "Invalid".
        For intX As Integer = 0 To 5
            Select Case Mid(strArrCifra, intX + 1, 1)
                Case "x", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Case Else
                    strArrCifra = "xxxxxxxxInvalid"
            End Select
        Next
        ' Barre digits 5 to 9 and any other character fall back to "x", so DrawPestana only ever
        ' gets 0 to 4.
        For intX As Integer = 6 To 6
            Select Case Mid(strArrCifra, intX + 1, 1)
                Case "x"
                    strPestana = "x"
                Case "0", "1", "2", "3", "4"
                    strPestana = strArrCifra.Substring(intX, 1)
                Case Else
                    strPestana = "x"
            End Select
        Next
        ' After these checks the string has at least eight characters, since a shorter one fails a
        ' check and is replaced; DrawNumerador's Substring calls rely on that.
        For intX As Integer = 7 To 7
            Select Case Mid(strArrCifra, intX + 1, 1)
                Case "x", "0", "1", "2", "3", "4", "5", "6"
                Case Else
                    strArrCifra = "xxxxxxxxInvalid"
            End Select
        Next

        DesenharQuadriculado(strArrCifra)  'Quadriculado
        DesenharBolas(strArrCifra)  'Bolas
        Select Case strPestana
            Case "0", "1", "2", "3", "4"
                DrawPestana(strPestana)
        End Select
        DrawNumerador(strArrCifra)
        DrawNome(strArrCifra)

        PenPreto.Dispose()
        escPreto.Dispose()
        fntNum.Dispose()
    End Sub

    Public Sub DrawNumerador(ByVal strArrCifra As String)
        'exactly the same as in cifra module
        Dim intX, intY As Integer
        Dim intTemp, intXNumerador, intYNumerador As Integer
        Dim strNewCifraText As String
        Dim fntNum As New Font("Courier New", 8, FontStyle.Regular)
        Dim fntNum2 As New Font("Microsoft Sans Serif", 6.75, FontStyle.Regular)
        Dim fntNum3 As New Font("Microsoft Sans Serif", 6, FontStyle.Regular)
        Dim escPreto As Brush = New SolidBrush(Color.Black)
        ' The first six positions are copied with x and 0 kept. When strNumerador is 2 to 6, each
        ' other digit is shifted to count from that fret as digit + 1 - strNumerador, so fret 5
        ' with strNumerador "4" becomes 2.
        intX = 0 : Do
            Select Case strArrCifra.Substring(intX, 1)
                Case "x", "0"
                    strNewCifraText = strNewCifraText & strArrCifra.Substring(intX, 1)
                Case Else
                    Select Case strNumerador
                        Case "2", "3", "4", "5", "6"
                            intTemp = CInt(strArrCifra.Substring(intX, 1)) + 1 - CInt(strNumerador)
                            strNewCifraText = strNewCifraText & intTemp
                        Case Else
                            strNewCifraText = strNewCifraText & strArrCifra.Substring(intX, 1)
                    End Select
            End Select
            intX = intX + 1
        Loop Until intX > 5
        ' Characters from index 6 on are copied unchanged.
        For intX2 As Integer = 6 To strArrCifra.Length - 1
            strNewCifraText = strNewCifraText & strArrCifra.Substring(intX2, 1)
        Next
        Select Case strNumerador  'ajustment for the 5 string case
            Case "2", "3", "4", "5", "6"
                Dim tpC As TextBox
                tpC = New System.Windows.Forms.TextBox
                tpC.BorderStyle = BorderStyle.None
                tpC.Text = strNumerador
                intY = 4
                intX = 1
                ' The scan runs from position 1 and stops at the first position that is not "1"
                ' and whose next position is not "1"; if none is found, intY stays 4. For "x32010"
                ' it stops at once with intY = 1.
                Do
                    If strNewCifraText.Substring(intX, 1) = "x" Or strNewCifraText.Substring(intX, 1) = "0" Or strNewCifraText.Substring(intX, 1) <> "1" Then
                        If strNewCifraText.Substring(intX + 1, 1) = "x" Or strNewCifraText.Substring(intX + 1, 1) = "0" Then
                            intY = intX : Exit Do
                        Else
                            If strNewCifraText.Substring(intX + 1, 1) = "1" Then
                                'continue string one past
                            Else
                                intY = intX : Exit Do
                            End If
                        End If
                    End If
                    intX = intX + 1
                Loop Until intX > 4 'value should match string length
                ' A barre overrides the scan: "0" gives 3, and "1" to "4" give one less than the
                ' barre digit.
                Select Case strPestana
                    Case "0"  'adjust variable to allow all four frets above the bridge
                        intY = 3
                    Case "1", "2", "3", "4"
                        intY = CType(strPestana, Integer) - 1
                End Select
                ' The number goes half a larguraBola plus intY times espHorizontal from the left,
                ' one pixel further, on the diagram's top row.
                intXNumerador = CType((larguraBola / 2) + (intY * espHorizontal), Integer) + 1
                intYNumerador = 1
                gCifra.DrawString(strNumerador, fntNum3, escPreto, intXNumerador, intYNumerador)
            Case Else
                ' Any other value is replaced by "x", and no number is drawn.
                strNumerador = "x"
        End Select
        escPreto.Dispose()
        fntNum.Dispose()
        fntNum2.Dispose()
        fntNum3.Dispose()
    End Sub

    Public Sub DrawNome(ByVal strArrCifra As String)
        'exactly the same as in cifra module
        Dim intLMarginNome As Integer
        Dim fntNome As New Font("Microsoft Sans Serif", 7, FontStyle.Regular)
        Dim fntNome2 As New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
        Dim escPreto As Brush = New SolidBrush(Color.Black)
        ' strTemp is not local, so this overwrites the text line the print loop last read; that
        ' loop tests it before drawing chords and reloads it for each line.
        strTemp = Trim(strArrCifra)
        intTemp = strTemp.Length
        Dim strNome As String
        ' The name is everything after the eight code characters of the trimmed string, empty for
        ' a shorter string.
        strNome = Mid(strTemp, 9)

        ' The name is drawn on the diagram at y = yDedilhado + larguraDedilhado, and at y 0 in the
        ' name strip.
        intTemp = yDedilhado + larguraDedilhado
        ' Short names are pushed right: up to three characters by 10, four or five by 5, and
        ' longer ones start at 0.
        Select Case strNome.Length
            Case 0 To 3
                intLMarginNome = 10
            Case 4, 5
                intLMarginNome = 5
            Case Else
                intLMarginNome = 0
        End Select
        gCifra.DrawString(strNome, fntNome, escPreto, intLMarginNome, intTemp)
        gNomeCifra.DrawString(strNome, fntNome, escPreto, intLMarginNome, 0)

        Dim tpNome As TextBox
        tpNome = New System.Windows.Forms.TextBox
        tpNome.BorderStyle = BorderStyle.None
        tpNome.Text = strNome
        tpNome.Location = New Point(0, intTemp)
        tpNome.Width = bmpCifra.Width
        tpNome.TextAlign = HorizontalAlignment.Center
        tpNome.Font = ModuleCifra.frmCifra.lblN.Font
        tpNome.Visible = True
        tpNome.BringToFront()
        fntNome.Dispose()
        fntNome2.Dispose()
        escPreto.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds only the name strip. gCifra stays as the last MontarCifraPrint left it, and
    ''' DrawNome writes this name there too, so such a diagram must exist first.
    ''' </summary>
    Public Sub MontarNomeCifraPrint(ByVal strArrCifra As String)
        If gNomeCifra IsNot Nothing Then gNomeCifra.Dispose()
        bmpNomeCifra = New Bitmap(larguraCifra, 10, Imaging.PixelFormat.Format32bppArgb)
        gNomeCifra = Graphics.FromImage(bmpNomeCifra)
        gNomeCifra.Clear(Color.White)
        Dim PenPreto As New Pen(Color.Black)
        Dim escPreto As Brush = New SolidBrush(Color.Black)
        Dim fntNum As New Font("Courier New", 7, FontStyle.Regular)

        Dim strAuxCifra As String = String.Empty
        Dim strSubTerm As String
        Dim lenString As Integer
        Dim strChar As String
        lenString = strArrCifra.Length
        ' Characters up to the first comma are kept with spaces dropped, since Trim of a single
        ' space is empty: "x3201x0xC ,5" gives "x3201x0xC", whose name from the ninth character on
        ' is "C".
        For index As Integer = 1 To lenString
            strChar = Mid(strArrCifra, index, 1)
            strSubTerm = Trim(strChar)
            Select Case strSubTerm
                Case ","
                    Exit For 'Exit the For Loop
                Case Else
                    strAuxCifra = strAuxCifra & Trim(strChar)
            End Select
        Next

        DrawNome(strAuxCifra)

        PenPreto.Dispose()
        escPreto.Dispose()
        fntNum.Dispose()
    End Sub
End Class
