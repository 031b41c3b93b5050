' Runs the chord-sheet window, where each chord figure is a PictureBox on frmCifraA whose Tag
' indexes the parallel lists arrCifra (an 8-character code followed by comma-separated chord
' names), arrPosicaoX (column), arrPosicaoY (text line) and arrTopFigura (pixel top). Every add,
' replace or delete must keep those four lists aligned. A dropped figure is snapped to a row and a
' column, then appended or made to overwrite the figure it overlaps. Saving writes the lists as a
' tagged .cfr text file. Option Compare Text makes every Like and = test here case-insensitive.
Option Compare Text

Imports System.IO

Public Class frmCifraModeloA

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		' No auto-scaling on the first Load: Mono's default font is not the one AutoScaleBaseSize
		' was taken from, so the diagrams already placed by AMostrarCifraGrafica would be scaled.
		Me.AutoScale = False

	End Sub

#Region " Declaracoes "
	Function SalvarMusicaConvertida() As Boolean
	End Function
#End Region

	Private Sub frmCifraModeloA_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		' Focuses whichever control is first in the form's Controls collection each time the
		' window is activated; Item(0) throws if the collection is empty.
		Me.Controls.Item(0).Focus()
	End Sub

	Private Sub frmCifraModeloA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
	End Sub

	''' <summary>
	''' Lists chords related to the clicked figure. A candidate matches when its name list holds the
	''' clicked chord's first name as a whole comma-separated item, or else when
	''' AVerificarCodigoSemelhante accepts the two 8-character codes. arrCifraCodificada is searched
	''' first, then CGChords.txt, and both add to the same list, so one chord found in both places
	''' appears twice.
	''' </summary>
	Private Sub mnuAcordesSemelhantes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAcordesSemelhantes.Click
		Dim arrSemelhante As New ArrayList
		arrSemelhante.Clear()
		Dim cifraEncontrada As Boolean
		Dim encontrado As Boolean
		Dim arquivoDeChords, strFinal As String
		Dim i, j, posicao As Integer
		Dim cifraGet As String
		cifraGet = arrCifra.Item(intIndiceDaFiguraClicada)
		Dim codigoGet, acordeGet As String
		codigoGet = cifraGet.Substring(0, 8)
		acordeGet = cifraGet.Substring(8, cifraGet.Length - 8)
		' Only the first name is kept: "abcdefghC#m,Dbm" gives codigoGet "abcdefgh" and acordeGet
		' "C#m,Dbm", InStr finds the comma at 4, and acordeGet becomes "C#m".
		posicao = InStr(acordeGet, ",")
		If posicao > 0 Then
			acordeGet = acordeGet.Substring(0, posicao - 1)
		End If

		' Stored before the escaping below, so strTemp holds the name as written.
		strTemp = "Acordes Semelhantes a " & acordeGet
		' In Like, # matches any single digit, so a bare "C#" would also match "C5"; inside
		' brackets it matches only a literal #.
		acordeGet = acordeGet.Replace("-", "[-]")
		acordeGet = acordeGet.Replace("#", "[#]")

		'procura primeiro nas preferencias...
		For i = arrCifraCodificada.GetLowerBound(0) To arrCifraCodificada.GetUpperBound(0)
			Dim cifra As String = arrCifraCodificada.GetValue(i)
			' Substring(8) would throw on entries shorter than 8 characters; an entry of exactly 8
			' gives an empty name list.
			If Len(cifra) < 8 Then Continue For
			Dim acordeL As String = cifra.Substring(8, cifra.Length - 8)
			Dim codigo As String = cifra.Substring(0, 8)
			cifraEncontrada = False
			' The four patterns place the name in the middle, alone, last or first in the list.
			' With "Am", "G,Am,E", "Am", "G,Am" and "Am,E" all match, but "Am7" does not, because
			' the name must fill a whole item.
			If acordeL Like "*," & acordeGet & ",*" Then
				arrSemelhante.Add(cifra)
				cifraEncontrada = True
			ElseIf acordeL Like acordeGet Then
				arrSemelhante.Add(cifra)
				cifraEncontrada = True
			ElseIf acordeL Like "*," & acordeGet Then
				arrSemelhante.Add(cifra)
				cifraEncontrada = True
			ElseIf acordeL Like acordeGet & ",*" Then
				arrSemelhante.Add(cifra)
				cifraEncontrada = True
			End If

			' The code comparison runs only when no name pattern hit, so an entry is never added
			' twice within this loop.
			If cifraEncontrada = False Then
				encontrado = AVerificarCodigoSemelhante(codigoGet, codigo)
				If encontrado Then
					arrSemelhante.Add(cifra)
				End If
			End If
			cifraEncontrada = False
		Next

		arquivoDeChords = strPathApp & "\CGChords.txt"

		'procura no final, se nao encontrar nas preferencias
		Dim f_info1 As New FileInfo(arquivoDeChords)
		' The empty Then lets an existing file fall through to the file search. Without the file,
		' the preference matches found so far are shown at once, or a message appears when there
		' are none.
		If f_info1.Exists Then
		Else
			If arrSemelhante.Count = 0 Then
				MsgBox("Não há cifras semelhantes." & vbCrLf & _
				   "Tente usar o menu PESQUISAR CIFRA, escolhendo um acorde.", MsgBoxStyle.Information, "Cifras semelhantes...")
				Exit Sub
			Else
				'passa para a rotina genérica...
				AMostrarCifrasPesquisadas(arrSemelhante, "Cifras semelhantes")
				Exit Sub
			End If

		End If

		Try
			' Encoding.Default is the system ANSI code page, and byte-order-mark detection is off,
			' so the file is always read in that code page.
			Dim objReader As New StreamReader(arquivoDeChords, System.Text.Encoding.Default, False)
			Try
				cifraEncontrada = False
				strFinal = objReader.ReadLine
				strFinal = Trim(strFinal)
				' The last line is compared too: Trim turns the end of the file into "".
				While objReader.Peek <> -1 Or strFinal <> ""
					' Lines under 9 characters carry no name after the 8-character code and are
					' passed over. They still advance the reader at the bottom of the loop.
					If Len(strFinal) < 9 Then
					Else
						Dim strAcorde As String = strFinal.Substring(8, strFinal.Length - 8)
						Dim cod As String = strFinal.Substring(0, 8)
						If strAcorde Like "*," & acordeGet & ",*" Then
							arrSemelhante.Add(strFinal)
							cifraEncontrada = True
						ElseIf strAcorde Like acordeGet Then
							arrSemelhante.Add(strFinal)
							cifraEncontrada = True
						ElseIf strAcorde Like "*," & acordeGet Then
							arrSemelhante.Add(strFinal)
							cifraEncontrada = True
						ElseIf strAcorde Like acordeGet & ",*" Then
							arrSemelhante.Add(strFinal)
							cifraEncontrada = True
						End If
						If cifraEncontrada = False Then
							encontrado = AVerificarCodigoSemelhante(codigoGet, cod)
							If encontrado Then
								arrSemelhante.Add(strFinal)
							End If
						End If
						cifraEncontrada = False
					End If
					strFinal = objReader.ReadLine
					strFinal = Trim(strFinal)
				End While
			Catch ex As Exception
			Finally
				objReader.Close()
			End Try
		Catch ex As Exception
		End Try

		If arrSemelhante.Count = 0 Then
			MsgBox("Não há cifras semelhantes." & vbCrLf & _
			   "Tente usar o menu PESQUISAR CIFRA, escolhendo um acorde.", MsgBoxStyle.Information, "Cifras semelhantes...")
		Else
			AMostrarCifrasPesquisadas(arrSemelhante, "Acordes Semelhantes")
		End If
	End Sub

	''' <summary>
	''' The form is only hidden, so the same instance and its figure lists survive for the next time
	''' it is shown. A modal close goes through, since a closed dialog is hidden and kept anyway and
	''' only a finished close gives the other windows back. The timer is stopped first so auto-scroll
	''' does not keep running while hidden.
	''' </summary>
	Private Sub frmCifraModeloA_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Timer1.Enabled = False
		Me.Visible = False
		e.Cancel = Not Me.Modal
	End Sub

	Private Sub mnuSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSalvar.Click
		ASalvarMusicaConvertida()
	End Sub

	''' <summary>
	''' Returns True only after a full write. A write error returns False. Cancelling the dialog or
	''' hitting the click limit leaves the function without setting a value, so it returns the
	''' Boolean default False. The dialog repeats until a new name is chosen or an overwrite is
	''' confirmed.
	''' </summary>
	Function ASalvarMusicaConvertida() As Boolean
		Dim salvar As Boolean
		Dim serial As Integer
		salvar = False

		Do Until salvar = True
			Dim dialog As New SaveFileDialog()
			dialog.DefaultExt = "*.cfr"
			dialog.Filter = "Arquivos CifraGrafica(*.cfr)|*.cfr"
			dialog.Title = "SALVAR Música com Cifra Grafica..."
			dialog.InitialDirectory = strUltimoPathUsado
			' The built-in overwrite prompt is off because the loop asks its own Yes/No question,
			' with No as the default.
			dialog.OverwritePrompt = False
			Dim arquivo As String = frmCifraA.Text
			' The title holds the last path after a save. For "CifraGrafica  *  C:\m\song.cfr",
			' everything after the last backslash, without its extension, gives "song".
			Dim nomeDoArquivo As String = System.IO.Path.GetFileNameWithoutExtension(arquivo)
			dialog.FileName = nomeDoArquivo
			If dialog.ShowDialog = DialogResult.OK Then
				If dialog.FileName.Length > 0 Then
					' Stored before the overwrite question, so a refused overwrite goes round the
					' loop with this choice as the starting point.
					strUltimoPathUsado = dialog.FileName
					Dim f_info As New FileInfo(strUltimoPathUsado)
					If f_info.Exists Then
						Dim msgOverwrite As String
						Dim reply As MsgBoxResult
						msgOverwrite = strUltimoPathUsado & vbCrLf & _
						  " já existe!!!" & vbCrLf & _
						  "Sobreescrever...?"
						reply = MsgBox(msgOverwrite, _
						MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, _
						"O Arquivo já existe...")
						If reply = MsgBoxResult.Yes Then
							salvar = True
						Else
							salvar = False
						End If
					Else
						salvar = True
					End If
				Else
					salvar = False
				End If
			Else
				'Botao cancelar
				Exit Function
			End If
		Loop

		'salvar arquivo avisar...
		serial = 0
		Try
			' A missing or non-numeric count leaves serial at 0, which passes both checks below.
			serial = Integer.Parse(strCliqueConverter)
		Catch ex As Exception

		End Try
		' These checks apply only without a valid serial. Above intCliquesPermitidos, nothing is
		' written. Above 50, a notice is shown and the save goes on. For example, with serial 60
		' and a limit of 70, only the notice appears.
		If Not serialValido And serial > intCliquesPermitidos Then
			Cursor = Cursors.Default
			MsgBox(MsgSerial70, MsgBoxStyle.Critical, MsgCG)
			'e nao converter abortar
			Exit Function
		ElseIf Not serialValido And serial > 50 Then
			Cursor = Cursors.Default
			MsgBox(MsgSerial50, MsgBoxStyle.Information, MsgCG)
		End If

		'gravando arquivos...
		Try
			' FileMode.Create truncates an existing file, which the user has already agreed to
			' overwrite.
			Dim fsArquivo As System.IO.FileStream = New System.IO.FileStream(strUltimoPathUsado, FileMode.Create, FileAccess.Write)
			Try
				Dim objWriter As StreamWriter = New System.IO.StreamWriter(fsArquivo, System.Text.Encoding.Default)
				Try
					' The file is a marker line followed by begin/end sections, with content lines
					' indented three spaces. The loader must accept these exact marker words and
					' this section order.
					objWriter.WriteLine("cifrac")

					' titulo.......
					objWriter.WriteLine("begintitulo")
					Dim i As Integer
					For i = 0 To arrTitulo.Count - 1
						strTemp = arrTitulo.Item(i)
						objWriter.WriteLine(Space(3) & strTemp)
					Next
					objWriter.WriteLine("endtitulo")

					' texto cifra.....
					objWriter.WriteLine("begintextocifra")
					Dim k As Integer
					' Only the odd-indexed entries of arrTextoCifra are written here. With Count
					' 4, items 1 and 3 are written, and the even indexes 0 and 2 serve as line
					' numbers in the figure loop below.
					For k = 1 To arrTextoCifra.Count - 1 Step 2
						strTemp = arrTextoCifra.Item(k)
						objWriter.WriteLine(Space(3) & strTemp)
					Next
					objWriter.WriteLine("endtextocifra")

					'figuras....
					objWriter.WriteLine("begincifra")
					Dim j As Integer
					' For each even line index k, every figure whose arrPosicaoY equals k is
					' written as a fig block, so figures come out grouped by line in ascending
					' order. For example, a figure with Y "2" and X "15" is written during k = 2
					' with left = 15 and top = 2.
					For k = 0 To arrTextoCifra.Count - 1 Step 2
						For j = 0 To arrPosicaoY.Count - 1
							strTemp = arrCifra(j)
							' Slots emptied by mnuExcluirAcorde carry this code and an X of -1,
							' and are left out of the file.
							If CStr(arrCifra.Item(j)) = "xxxxxxxxNC" And CInt(arrPosicaoX.Item(j)) = -1 Then
								GoTo continua
							End If
							intTemp = arrPosicaoY.Item(j)
							If intTemp = k Then
								objWriter.WriteLine(Space(3) & "fig")
								strTemp = arrCifra.Item(j)
								objWriter.WriteLine(Space(7) & "local = " & strTemp)
								intTemp = arrPosicaoX.Item(j)
								objWriter.WriteLine(Space(7) & "left  = " & intTemp)
								objWriter.WriteLine(Space(7) & "top   = " & CStr(k))
							End If
continua:
						Next
					Next
					objWriter.WriteLine("endcifra")

					' texto original....
					objWriter.WriteLine("begintextooriginal")
					For k = 0 To arrTextoOriginal.Count - 1
						strTemp = arrTextoOriginal.Item(k)
						objWriter.WriteLine(strTemp)
					Next
					objWriter.WriteLine("endtextooriginal")
					objWriter.Close()

					' Marks the document as saved: the path becomes current, the title shows it,
					' and both change flags are cleared.
					strPathNome = strUltimoPathUsado
					frmCifraA.Text = "CifraGrafica  *  " & strUltimoPathUsado
					textoOriginalAlterado = False
					cifraModificada = False

				Catch ex As Exception
					MsgBox("ERRO GRAVANDO o arquivo: " & vbCrLf & strUltimoPathUsado & vbCrLf _
						& ex.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
					' Three nested handlers report the same message: this one for write errors,
					' the middle one for creating the writer, the outer one for opening the file.
					Return False
				Finally
					objWriter.Close()
					fsArquivo.Close()
				End Try

			Catch ex As Exception
				MsgBox("ERRO GRAVANDO o arquivo: " & vbCrLf & strUltimoPathUsado & vbCrLf _
					& ex.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
				Return False
			End Try

		Catch ex As Exception
			MsgBox("ERRO GRAVANDO o arquivo: " & vbCrLf & strUltimoPathUsado & vbCrLf _
				 & ex.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
			Return False
		End Try

		' The saved path is added to the recent list, the menu rebuilt and the list written back
		' only when LerCriarCGUlt returns True.
		Dim existe As Boolean = LerCriarCGUlt()
		If existe Then
			AddUltimoPath(strUltimoPathUsado)
			MenuArquivosRecentes()
			SalvarCGUlt()
		Else
		End If
		Return True
	End Function

	''' <summary>
	''' Looks up chords whose names start with A through APesquisarAcordesIguaisArrayArquivo. When
	''' nothing is found, no window or message appears. The handlers for B to G below differ only in
	''' the letter and the caption.
	''' </summary>
	Private Sub mnuA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuA.Click
		Dim arrPesquisar As ArrayList
		Dim strPesquisar As String
		strPesquisar = "A*"
		arrPesquisar = APesquisarAcordesIguaisArrayArquivo(strPesquisar)
		If arrPesquisar.Count > 0 Then
			strTemp = "Acordes de Lá"
			AMostrarCifrasPesquisadas(arrPesquisar, "Acordes de Lá")
		End If
	End Sub

	Private Sub mnuB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuB.Click
		Dim arrPesquisar As ArrayList
		Dim strPesquisar As String
		strPesquisar = "B*"
		arrPesquisar = APesquisarAcordesIguaisArrayArquivo(strPesquisar)
		If arrPesquisar.Count > 0 Then
			strTemp = "Acordes de Si"
			AMostrarCifrasPesquisadas(arrPesquisar, "Acordes de Si")
		End If
	End Sub
	Private Sub mnuC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuC.Click
		Dim arrPesquisar As ArrayList
		Dim strPesquisar As String
		strPesquisar = "C*"
		arrPesquisar = APesquisarAcordesIguaisArrayArquivo(strPesquisar)
		If arrPesquisar.Count > 0 Then
			strTemp = "Acordes de Dó"
			AMostrarCifrasPesquisadas(arrPesquisar, "Acordes de Dó")
		End If
	End Sub
	Private Sub mnuD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuD.Click
		Dim arrPesquisar As ArrayList
		Dim strPesquisar As String
		strPesquisar = "D*"
		arrPesquisar = APesquisarAcordesIguaisArrayArquivo(strPesquisar)
		If arrPesquisar.Count > 0 Then
			strTemp = "Acordes de Ré"
			AMostrarCifrasPesquisadas(arrPesquisar, "Acordes de Ré")
		End If
	End Sub
	Private Sub mnuE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuE.Click
		Dim arrPesquisar As ArrayList
		Dim strPesquisar As String
		strPesquisar = "E*"
		arrPesquisar = APesquisarAcordesIguaisArrayArquivo(strPesquisar)
		If arrPesquisar.Count > 0 Then
			strTemp = "Acordes de Mi"
			AMostrarCifrasPesquisadas(arrPesquisar, "Acordes de Mi")
		End If
	End Sub
	Private Sub mnuF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuF.Click
		Dim arrPesquisar As ArrayList
		Dim strPesquisar As String
		strPesquisar = "F*"
		arrPesquisar = APesquisarAcordesIguaisArrayArquivo(strPesquisar)
		If arrPesquisar.Count > 0 Then
			strTemp = "Acordes de Fá"
			AMostrarCifrasPesquisadas(arrPesquisar, "Acordes de Fá")
		End If
	End Sub

	''' <summary>
	''' Same shape as mnuA_Click, with the pattern "G*".
	''' </summary>
	Private Sub mnuG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuG.Click
		Dim arrPesquisar As ArrayList
		Dim strPesquisar As String
		strPesquisar = "G*"
		arrPesquisar = APesquisarAcordesIguaisArrayArquivo(strPesquisar)
		If arrPesquisar.Count > 0 Then
			strTemp = "Acordes de Sol"
			AMostrarCifrasPesquisadas(arrPesquisar, "Acordes de Sol")
		End If
	End Sub

	Private Sub mnuDicionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDicionario.Click

		' Dropping TopMost lets the help viewer come above this window.
		Me.TopMost = False
		Help.ShowHelp(Me, strPathApp & "\dicChords.chm")
	End Sub

	Private Sub mnuSobre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.TopMost = False
		frmSobreCG.Text = "CifraGrafica  *  Editor/Conversor de Cifras"
		Me.StartPosition = FormStartPosition.CenterScreen
		' TopMost is dropped so the modal about box is not hidden behind this window.
		frmSobreCG.ShowDialog()
	End Sub

	Private Sub mnuSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSair.Click
		' Goes through frmCifraModeloA_Closing, which hides the form instead of closing it unless
		' it is modal.
		Me.Close()
	End Sub

#Region " Util "
	Private Sub mnuPrincipal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Me.TopMost = False
		Help.ShowHelp(Me, strPathApp & "\cifraGrafica.chm")
	End Sub

#End Region

	''' <summary>
	''' Accepts any drop effect and puts picMoveOverfrmCifra on the form as the floating preview.
	''' DragOver moves it, and DragLeave or DragDrop removes it.
	''' </summary>
	Private Sub frmCifraModeloA_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
		'codigo did pois esta aqui que aparece o mouse que arrasta...
		Me.SuspendLayout()

		e.Effect = DragDropEffects.All
		Me.Controls.Add(picMoveOverfrmCifra)
		picMoveOverfrmCifra.Visible = True
		picMoveOverfrmCifra.BringToFront()
	End Sub

	''' <summary>
	''' Builds a new figure from picClickCopy, snaps it to the nearest known row and to a character
	''' column, then checks it against the visible figures. On overlap, Yes replaces every figure
	''' with the old chord, No replaces only the one overlapped, and Cancel drops the new figure.
	''' Without overlap, the figure is appended to all four lists.
	''' </summary>
	Private Sub frmCifraModeloA_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
		Me.SuspendLayout()
		Dim chord As String
		Dim chordAntigo As String
		Dim chordB As Bitmap
		' The scroll offset is read as a negative value. Scrolling to the top makes control
		' locations absolute, and the offset is restored later with New Point(0, -lb). For
		' example, 300 px down reads -300 and is restored as Point(0, 300).
		Dim lb As Integer = frmCifraA.AutoScrollPosition.Y
		Me.AutoScrollPosition = New Point(0, 0)
		cifraModificada = True

		Dim pic As New PictureBox
		Dim i, j, k, linhaMaisProxima, leftMoveOver, topMaisProximo As Integer
		Dim leftAposica As Integer

		'tirar o PicMoveOverFrmCifra da tela
		frmCifraA.Controls.Remove(picMoveOverfrmCifra)

		' The same handlers the other figures use, so this one can later be clicked and dragged
		' again.
		AddHandler pic.MouseDown, AddressOf ApicMouseDown
		AddHandler pic.MouseMove, AddressOf ApicCifraMouseMove
		AddHandler pic.QueryContinueDrag, AddressOf ApicCifraQueryContinueDrag
		AddHandler pic.Click, AddressOf ApicMouseClick
		AddHandler pic.MouseUp, AddressOf ApicCifraMouseUp

		'Pic deve copiar o size do PicCifra e nao picclickcopy...
		pic.Cursor = Cursors.Arrow

		pic.Size = frmCifraA.picCifra.Size
		pic.BackColor = Color.Red
		pic.Visible = True
		' A copy of the bitmap, so the new figure does not share picClickCopy's image.
		chordB = New Bitmap(picClickCopy.Image)
		pic.Image = chordB

		Dim tB As New TextBox
		' Each TextBox overlay on picClickCopy is rebuilt as a new read-only, borderless box on
		' the new figure.
		For Each t As Object In picClickCopy.Controls
			If t.GetType.Equals(tB.GetType) Then
				tB = t
				Dim textB As New TextBox
				textB.Text = tB.Text
				textB.Size = tB.Size
				textB.Location = tB.Location
				textB.TextAlign = tB.TextAlign
				textB.Font = tB.Font
				textB.BorderStyle = BorderStyle.None
				textB.AutoSize = True
				textB.ReadOnly = True
				textB.BackColor = System.Drawing.Color.White
				pic.Controls.Add(textB)
			End If
		Next

		'slocation e o mesmo que o do picMoveOverfrmCifra...pois es onde e mostrado...
		pic.Location = (picMoveOverfrmCifra.Location)
		' At this point Tag holds the chord text taken from picClickCopy. It is replaced by a list
		' index either on replacement or at the append at the end.
		pic.Tag = picClickCopy.Tag
		chord = CStr(pic.Tag)
		pic.BackColor = picCifra.BackColor
		frmCifraA.Controls.Add(pic)

		intLinhaDropOver = 0

		' With no rows known there is nowhere to snap to, so the drop is discarded.
		If arrTopFigura.Count = 0 Then
			frmCifraA.Controls.Remove(pic)
			pic.Visible = False
			Exit Sub
		Else
		End If

		'comparar 1
		j = pic.Top - CInt(arrTopFigura.Item(0))
		If j < 0 Then
			pic.Top = arrTopFigura.Item(0)
			intLinhaDropOver = CInt(arrPosicaoY.Item(0))
		Else
			Dim selected As Integer = j
			For k = 1 To arrTopFigura.Count - 1
				i = pic.Top - CInt(arrTopFigura.Item(k))
				If i < 0 Then
					i = i * (-1)
				End If
				If i < selected Then
					selected = i
					topMaisProximo = CInt(arrTopFigura.Item(k))
					linhaMaisProxima = CInt(arrPosicaoY.Item(k))
				End If
			Next
			If selected = j Then
				pic.Top = arrTopFigura.Item(0)
				intLinhaDropOver = CInt(arrPosicaoY.Item(0))
			Else
				pic.Top = topMaisProximo
				intLinhaDropOver = linhaMaisProxima
			End If
		End If

		Dim larguraLblC As Integer
		strTemp = "A".PadRight(1, "A"c)

		' Forty characters make lblC's width equal to 40 columns, so column = X * 40 / width. For
		' example, X 300 at width 640 gives 18.75, which CInt rounds to 19. PosHorizontal turns
		' that column into the pixel left.
		frmCifraA.lblC.Text = "AAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAAA"
		larguraLblC = frmCifraA.lblC.Width
		If pic.Location.X < 0 Then
			leftAposica = 0
		Else
			leftAposica = CInt((pic.Location.X * 40) / larguraLblC)
		End If
		' The column, not the pixel value, is what arrPosicaoX and the saved file keep.
		leftMoveOver = leftAposica
		leftAposica = PosHorizontal(leftMoveOver)
		pic.Left = leftAposica

		Dim cifraDropOver As New Rectangle(pic.Location, pic.Size)
		Dim p As New PictureBox
		Try
			For Each ctl As Object In frmCifraA.Controls
				If ctl.GetType.Equals(p.GetType) Then
					p = CType(ctl, PictureBox)
					Dim cifraPic As New Rectangle(p.Location, p.Size)
					If cifraPic.IntersectsWith(cifraDropOver) Then
						' The new figure itself and hidden figures, such as deleted slots, do not
						' count as overlaps.
						If p Is pic Then
							GoTo temp
						ElseIf p.Visible = False Then
							GoTo temp
						Else
							' Restores the user's scroll so the overlapping spot is on screen
							' while the question is asked.
							Me.AutoScrollPosition = New Point(0, -lb)
							Dim msp As MsgBoxResult = MsgBox("Substituir Cifras coincidentes??!" & vbCrLf & vbCrLf & _
								"SIM - Substituir TODAS as ocorrências." & vbCrLf & _
								"NÃO - Substituir somente ESTA." & vbCrLf & _
								"CANCELAR - não substituir NENHUMA.", _
								MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Figuras coincidentes...")
							If msp = vbYes Then
								' The overlapped figure's index is reused, so arrCifra(k) receives
								' the new chord while the position lists keep the spot that pic
								' now occupies.
								k = p.Tag
								pic.Tag = k
								chordAntigo = arrCifra.Item(k).ToString
								pic.Location = p.Location

								arrCifra.Item(k) = chord
								cifraModificada = True
								frmCifraA.Controls.Remove(p)

								'------------------pegar cor de fundo...
								'pode-se pegar a cor da cifra escondida (do modelo) 
								'ou entao a cifra de baixo...preferi pela de baixo...
								'------------------

								Dim picFundo As New PictureBox
								' Every PictureBox in the same parent gets the template's
								' background colour.
								For Each y As Object In pic.Parent.Controls
									If y.GetType.Equals(picFundo.GetType) Then
										picFundo = CType(y, PictureBox)
										picFundo.BackColor = frmCifraA.picCifra.BackColor
									End If
								Next

								pic.Select()
								'procurar outras ocorrencias...
								Dim indiceTag As Integer
								For Each c As Object In frmCifraA.Controls
									Dim pc As New PictureBox
									If c.GetType.Equals(pc.GetType) Then
										pc = CType(c, PictureBox)
										' Each figure's Tag is read as its index into arrCifra,
										' and figures still showing the old chord are swapped for
										' a copy of the new image at the same place.
										indiceTag = Convert.ToInt32(pc.Tag)
										Dim cifX As String = arrCifra.Item(indiceTag).ToString
										If cifX = chordAntigo Then

											'criar um novo pictureBox
											'e colocar essa nova picture...no controle
											'no lugar do outro...


											Dim picNew As New PictureBox
											AddHandler picNew.MouseDown, AddressOf ApicMouseDown
											AddHandler picNew.MouseMove, AddressOf ApicCifraMouseMove
											AddHandler picNew.QueryContinueDrag, AddressOf ApicCifraQueryContinueDrag
											AddHandler picNew.Click, AddressOf ApicMouseClick
											AddHandler picNew.MouseUp, AddressOf ApicCifraMouseUp
											picNew.Controls.Clear()
											picNew.Size = frmCifraA.picCifra.Size

											Dim bNew As New Bitmap(pic.Image)
											picNew.Image = bNew
											picNew.Location = pc.Location
											frmCifraA.Controls.Remove(pc)
											Dim textBx As New TextBox
											For Each t As Object In pic.Controls
												If t.GetType.Equals(textBx.GetType) Then
													textBx = t
													Dim textBxx As New TextBox
													textBxx.Text = textBx.Text
													textBxx.Size = textBx.Size
													textBxx.Location = textBx.Location
													textBxx.TextAlign = textBx.TextAlign
													textBxx.Font = textBx.Font
													textBxx.BorderStyle = BorderStyle.None
													textBxx.AutoSize = True
													textBxx.ReadOnly = True
													textBxx.BackColor = System.Drawing.Color.White
													picNew.Controls.Add(textBxx)
												End If
											Next
											picNew.BackColor = pic.BackColor
											' The new figure keeps the index of the one it replaces.
											picNew.Tag = pc.Tag


											arrCifra.Item(indiceTag) = chord
											frmCifraA.Controls.Add(picNew)
										End If
									End If
								Next

								' Returns before the append below, because no new slot was
								' created.
								Exit Sub
							ElseIf msp = vbNo Then
								'apenas a que esta sendo arrastada ficara modificada
								'a escondida não será...
								k = p.Tag
								pic.Tag = k
								chordAntigo = arrCifra.Item(k).ToString
								pic.Location = p.Location

								arrCifra.Item(k) = chord
								cifraModificada = True
								frmCifraA.Controls.Remove(p)

								Dim picFundo As New PictureBox
								For Each y As Object In pic.Parent.Controls
									If y.GetType.Equals(picFundo.GetType) Then
										picFundo = CType(y, PictureBox)
										picFundo.BackColor = frmCifraA.picCifra.BackColor
									End If
								Next

								pic.Select()
								Exit Sub
							ElseIf msp = vbCancel Then
								'cancelar a cifra que foi dragdriped...
								If cifraJaExistente Then
									cifraJaExistente = False
									frmCifraA.Controls.Remove(pic)
									frmCifraA.Controls.Item(indexControl).Visible = True
									'a principio nao precisa pintar cor de fundo...esta sendo usado a do modelo
									frmCifraA.Controls.Item(indexControl).BackColor = picCifra.BackColor
									Exit Sub
								Else
									frmCifraA.Controls.Remove(pic)
									Exit Sub
								End If
							End If
						End If
					End If
				End If
temp:
			Next
		Catch msg As Exception
			' After an error the message is shown and the figure is still appended below.
			MsgBox(msg.Message)
		End Try

		' The new index is the last position after Add. For example, with 5 entries it becomes 5.
		' X, Y and top are stored as strings at that same index.
		arrCifra.Add(chord)
		i = arrCifra.Count - 1
		pic.Tag = i
		pic.Visible = True
		arrPosicaoX.Add(CStr(leftMoveOver))
		arrPosicaoY.Add(CStr(intLinhaDropOver))
		arrTopFigura.Add(CStr(pic.Top))
		Me.AutoScrollPosition = New Point(0, -lb)
	End Sub

	''' <summary>
	''' The slot is marked rather than removed, so every other figure's Tag index stays valid. The
	''' code, the X of -1 and the top of 10000 are what the save loop and row snapping meet later.
	''' </summary>
	Private Sub mnuExcluirAcorde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExcluirAcorde.Click
		Dim i As Integer = intIndiceDaFiguraClicada
		arrCifra.Item(i) = "xxxxxxxxNC"
		arrPosicaoX.Item(i) = -1
		arrPosicaoY.Item(i) = -1
		arrTopFigura.Item(i) = 10000
		frmCifraA.Controls.Item(indexControl).Visible = False
	End Sub

	Private Sub frmCifraModeloA_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles MyBase.QueryContinueDrag
	End Sub

	Private Sub frmCifraModeloA_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
		picMoveOverfrmCifra.BackColor = Color.Green

		' The preview follows the mouse, offset by where the drag started inside the figure, in
		' frmCifraA's client coordinates.
		picMoveOverfrmCifra.Location = frmCifraA.PointToClient(New Point(Control.MousePosition.X - intPosInicialXDaCifra, _
				Control.MousePosition.Y - intPosInicialYDaCifra))
	End Sub

	Private Sub frmCifraModeloA_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DragLeave
		Me.Controls.Remove(picMoveOverfrmCifra)
	End Sub

	''' <summary>
	''' Auto-scroll moves down 2 px per tick and stops itself when the position read back no longer
	''' changes, which happens at the bottom or when there is no vertical scroll bar. The previous
	''' position lives in the shared intTemp, which the save loop also writes. For example, -100
	''' becomes 100, then 102 is set and read back as -102.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

		' The first tick waits the designer interval; every later tick comes 50 ms apart.
		Timer1.Interval = 50
		Dim t As Integer
		If Me.VScroll Then
			t = Me.AutoScrollPosition.Y
			If t < 0 Then
				t = t * (-1)
			End If
			t += 2
			Me.AutoScrollPosition = New Point(0, t)
			t = Me.AutoScrollPosition.Y
		End If
		If intTemp = t Then
			Timer1.Enabled = False
		Else
			intTemp = t
		End If
	End Sub

	Private Sub frmCifraModeloA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		'faz sentido tambem ser usado up down para pular linha, como o que ocorre no ScrollBox....
		Dim y As Integer = Me.ClientSize.Height
		If e.KeyCode = Keys.PageDown Then
			Dim u As Integer = Me.AutoScrollPosition.Y
			If u < 0 Then
				u = u * (-1)
			End If
			u = u + (y - 10)
			Me.AutoScrollPosition = New Point(0, u)
		ElseIf e.KeyCode = Keys.PageUp Then
			Dim u As Integer = Me.AutoScrollPosition.Y
			If u < 0 Then
				u = u * (-1)
			End If
			u = u - (y - 10)
			Me.AutoScrollPosition = New Point(0, u)
		ElseIf e.KeyCode = Keys.Up Then
			Dim u As Integer = Me.AutoScrollPosition.Y
			If u < 0 Then
				u = u * (-1)
			End If
			u = u - CInt(y / 6)
			Me.AutoScrollPosition = New Point(0, u)    'vai superior...
			e.Handled = True
		ElseIf e.KeyCode = Keys.Down Then
			Dim u As Integer = Me.AutoScrollPosition.Y
			If u < 0 Then
				u = u * (-1)
			End If
			u = u + CInt(y / 6)
			Me.AutoScrollPosition = New Point(0, u)
			e.Handled = True
		ElseIf e.KeyCode = Keys.Space Then
			If Timer1.Enabled Then
				Timer1.Enabled = False
			Else
				Timer1.Enabled = True
			End If

		ElseIf e.KeyCode.ToString Like "[a-z]" Then

			If Timer1.Enabled Then
				Timer1.Enabled = False
			Else
				Timer1.Enabled = True
			End If

		Else

		End If

	End Sub

	Private Sub frmCifraModeloA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
	End Sub

#Region " Imprimir "
	Private Sub mnuImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImprimir.Click
		Try
			Dim frm As New frmPrint()
			' A new frmPrint is created on each use, so its print document and dialogs start fresh
			' each time.
			frm.PrintCifra.Print()
		Catch ex As Exception
			MsgBox("Falha nae impressão. O sistema reportou:" & vbCrLf & _
				  ex.Message)
		End Try
	End Sub

	Private Sub mnuVisualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVisualizar.Click
		frmCifraA.TopMost = False
		Try
			Dim frm As New frmPrint()
			frm.PrintPreviewCifra.Document = frm.PrintCifra
			frm.PrintPreviewCifra.ShowDialog()
		Catch ex As Exception
			MsgBox("Falha na impressão. Mensagem do sistemâ:" & vbCrLf & _
				 ex.Message)
		End Try
	End Sub

	Private Sub mnuConfigurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfigurar.Click
		Me.TopMost = False
		Try
			Dim frm As New frmPrint()

			'' 1- para que seja usada a pagina inteira....
			frm.PrintCifra.DefaultPageSettings.Margins.Left = 0
			frm.PrintCifra.DefaultPageSettings.Margins.Top = 0
			frm.PrintCifra.DefaultPageSettings.Margins.Right = 0
			frm.PrintCifra.DefaultPageSettings.Margins.Bottom = 0

			' 2 - ajustando a configuracao e inserido...
			frm.PageSetupDialog1.PageSettings = frm.PrintCifra.DefaultPageSettings

			' 3 - mostrando...
			frm.PageSetupDialog1.ShowDialog()

			' 4 - nova definicao para o impressora...
			frm.PrintCifra.DefaultPageSettings = _
				frm.PageSetupDialog1.PageSettings

			'setando novo....

			frm.PrintCifra.DefaultPageSettings.Margins.Left = 500
			frm.PrintCifra.DefaultPageSettings.Margins.Top = 5
			frm.PrintCifra.DefaultPageSettings.Margins.Right = 5
			frm.PrintCifra.DefaultPageSettings.Margins.Bottom = 5
			' Stored on frmPrint rather than on the local instance, so the chosen page outlives
			' this frm.
			frmPrint.paginaEscolhida = frm.PrintCifra.DefaultPageSettings
		Catch ex As Exception
			MsgBox("Falha na configuração da impressão. O sistema reportou:" & vbCrLf & _
			  ex.Message)
		End Try
	End Sub
#End Region

	Private Sub mnuPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPesquisar.Click
		Me.TopMost = False
		'codigo para pesquisar no dicionario
		frmSearchCifra.Text = "Pesquisar acorde..."
		' Opening this modal window disabled the hidden search window too; it is in use again.
		frmSearchCifra.Enabled = True
		' Shown modeless, so the sheet stays usable while searching.
		frmSearchCifra.Show()
	End Sub

	Private Sub lblC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblC.Click
		'somente para medir ate onde vai o control
	End Sub

	Private Sub mnuDicas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDicas.Click
		frmDicas.Text = "CifraGráfica - dicas de uso..."
		' The tips page is loaded from the executable's folder before the window appears. A
		' minimized window is restored so the page is actually seen.
		frmDicas.WebBrowser1.Navigate(Application.StartupPath & "\dicas.htm")

		frmDicas.Show()
		If frmDicas.WindowState = FormWindowState.Minimized Then
			frmDicas.WindowState = FormWindowState.Normal
		End If
	End Sub
End Class
