' Tries other spellings of a chord name that was not found, and tests each candidate with
' CifraSimilarExiste. VerificarSimilar and VerificarEstrangeiro rewrite the name into lookup form.
' Flat roots become sharps written with "s", separators become "_", and spelled-out qualities such
' as maj, min, sus and dim become short forms. If the direct lookup fails, they pass the result to
' VerificarInvertendo, which swaps the numbers around the first "_" and looks again.
' AVerificarInvertendo and AVerificarSimilar return rewritten text instead of testing it, and
' AVerificarArquivoCifraCodificada keeps a list file beside the application and scans it.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Module ModuleCifra

	'CUIDADO: FUNÇÃO TEMPORÁRIA DE BAIXA QUALIDADE - resolve apenas: #/bbb, #/##bbb, ##/#bbb, #/#+bbb, #/#-bbb, #/bbb#, #/bbb#b, ##/bbb#, #+/##bbb, #+/#bbb#, #-/##bbb, #-/#bbb#
	Private Function AVerificarInvertendo(ByVal strNomeCifra As String) As String
		
		
		' Returns the trimmed name with the numbers on each side of the first "/" swapped. k
		' records the layout that matched: whether one or two characters move from before the
		' slash, and whether one or two move from after it.
		Dim k, intTraco As Integer
		Dim df, d As String
		Dim strRetorne As String
		
        d = Trim(strNomeCifra)
        strRetorne = d

        ' In Like, "#" matches any single digit. A name with two slashes is left alone (k = 8).
        ' "*#/#*" also matches every wider layout, so it must be tested after them; for example
        ' "C7/13" stops at k = 1, not k = 2.
        If d Like "*#/*/#*" Then

            k = 8
            GoTo Inverta

        ElseIf d Like "*#/##*" Then

            k = 1
            GoTo Inverta

        ElseIf d Like "*##/#*" Then

            k = 3
            GoTo Inverta

        ElseIf d Like "*#/#+*" Then

            k = 5
            GoTo Inverta

        ElseIf d Like "*#/#[-]*" Then

            k = 7
            GoTo Inverta

        ElseIf d Like "*#/#*" Then

            k = 2
            GoTo Inverta

        ElseIf d Like "*#+/#*" Then

            k = 4
            GoTo Inverta

        ElseIf d Like "*#[-]/#*" Then

            k = 6
            GoTo Inverta


        Else

            k = 0
            GoTo Inverta

        End If


Inverta:

        If k = 0 Then GoTo Sair

        ' Every slice is measured from the first "/" in the name; intTraco becomes its 0-based
        ' index.
        intTraco = InStr(d, "/")
        intTraco = intTraco - 1

        Select Case k
            Case 2

                ' Case 2 swaps single digits around the slash. "C7/9" gives intTraco 2 and "C9/7".
                ' Anything after the digit that follows the slash is dropped.
                df = d.Substring(0, intTraco - 1)
                df = df & d.Substring(intTraco + 1, 1)
                df = df & "/"
                df = df & d.Substring(intTraco - 1, 1)

            Case 3, 4, 6

                ' Two characters before the slash move after it. "C13/9" has intTraco 3 and gives
                ' "C" + "9" + "/" + "13" = "C9/13", and "C7+/9" gives "C9/7+". The guard requires
                ' a root character ahead of the two moved characters.
                If intTraco < 3 Then GoTo Sair

                df = d.Substring(0, intTraco - 2)
                df = df & d.Substring(intTraco + 1, 1)
                df = df & "/"
                df = df & d.Substring(intTraco - 2, 2)

            Case 1, 5, 7

                ' Two characters after the slash move before it. "C7/13" has intTraco 2 and gives
                ' "C13/7", and "C7/9+" gives "C9+/7".
                If intTraco < 2 Then GoTo Sair

                df = d.Substring(0, intTraco - 1)
                df = df & d.Substring(intTraco + 1, 2)
                df = df & "/"
                df = df & d.Substring(intTraco - 1, 1)

            Case 8 'não inverte ou existe!

                GoTo Sair

            Case Else
                GoTo Sair

        End Select

Converta:

        strRetorne = df

' Every path ends here, so a name that fits no layout, or fails a guard, comes back trimmed but
' otherwise unchanged.
Sair:

        AVerificarInvertendo = strRetorne

	End Function


    Private Function VerificarInvertendo(ByVal NomeDaCifraInexistente As String) As Boolean

        ' Works like AVerificarInvertendo, but on names written with "_". It swaps the numbers
        ' around the first "_" and returns True only when CifraSimilarExiste finds the swapped
        ' name.
        Dim k, intTraco, n As Integer
        Dim c, d As String
        Dim existeX As Boolean
        Dim i As Integer


Inicio:

        d = Trim(NomeDaCifraInexistente)
        k = Len(d)

        ' Turning "#" into "s" keeps a sharp from being read as a digit by the Like patterns
        ' below. "/", "\" and "." all become the single separator "_".
        d = d.Replace("#", "s")
        d = d.Replace("/", "_")
        d = d.Replace("\", "_")
        d = d.Replace(".", "_")
        intTraco = InStr(d, "-")

        If intTraco > 1 Then

            intTraco = intTraco - 1

        End If

        If d Like "*?-*" Then

            intTraco = InStr(d, "-")

        End If

        ' Parentheses become "_", one pass collapses doubled separators, and the outer ones are
        ' trimmed, so "C7(9)" ends as "C7_9".
        d = d.Replace("(", "_")
        d = d.Replace(")", "_")
        d = d.Replace("__", "_")
        d = d.Trim("_")

        ' Same order of tests as in AVerificarInvertendo, with "_" in place of "/" and "m" in
        ' place of "-".
        If d Like "*#" & "_" & "*" & "_" & "#*" Then

            i = 8

        ElseIf d Like "*#" & "_" & "##*" Then

            i = 1

        ElseIf d Like "*##" & "_" & "#*" Then

            i = 3

        ElseIf d Like "*#" & "_" & "#+*" Then

            i = 5

        ElseIf d Like "*#" & "_" & "#m*" Then

            i = 7

        ElseIf d Like "*#" & "_" & "#*" Then

            i = 2

        ElseIf d Like "*#+" & "_" & "#*" Then

            i = 4

        ElseIf d Like "*#m" & "_" & "#*" Then

            i = 6


        Else

            i = 0
            GoTo NãoSimilar

        End If


Inverteraquitambém:

        ' n is the 1-based position of the first "_". Below 3 there are not two characters ahead
        ' of it, so the name is rejected. After the decrement, n is the 0-based index the slices
        ' use; "Ds7_9" gives n = 3, case 2 and the candidate "Ds9_7".
        n = InStr(d, "_")


        If n < 3 Then

            i = 0
            GoTo NãoSimilar

        End If

        n = n - 1


        Select Case i
            Case 2

                c = d.Substring(0, n - 1)
                c = c & d.Substring(n + 1, 1)
                c = c & "_"
                c = c & d.Substring(n - 1, 1)

            Case 3, 4, 6

                If n < 3 Then GoTo NãoSimilar

                c = d.Substring(0, n - 2)
                c = c & d.Substring(n + 1, 1)
                c = c & "_"
                c = c & d.Substring(n - 2, 2)

            Case 1, 5, 7

                If n < 2 Then GoTo NãoSimilar

                c = d.Substring(0, n - 1)
                c = c & d.Substring(n + 1, 2)
                c = c & "_"
                c = c & d.Substring(n - 1, 1)


            Case 8 'não inverte ou existe!


            Case Else
        End Select

StringVazia:

        ' c is only assigned in cases 1 to 7. In case 8, c is still unset when it reaches this
        ' test, and an unset string compares equal to "" in VB, so the result is False.
        If c = "" Then GoTo NãoSimilar

        existeX = CifraSimilarExiste(c)

        If existeX = True Then

            verificarinvertendo = True
            GoTo fim

        End If

        GoTo NãoSimilar

ChecandoComM:



NãoSimilar:

        verificarinvertendo = False

fim:


    End Function

    Public Function AVerificarArquivoCifraCodificada(ByVal strNomeCifra As String) As String

        ' Creates CGChords.txt in strPathApp with the fourteen lines of sim only when the file is
        ' missing; an existing file is read as it is. When creating it fails, the result is
        ' "xxxxxxxx" followed by the given name and the file is not read.
        Dim linha, StrPath As String
        Dim verCifra As String
        Dim logger As System.IO.FileStream
        Dim fs As System.IO.StreamWriter
        Dim d As String
        Dim sim As Array = Array.CreateInstance(GetType(String), 14)
        sim.SetValue("x1202xxxBbo,A#o", 0)
        sim.SetValue("x4534xx3Dbo,C#o", 1)
        sim.SetValue("x2313x1xAbo,G#o", 2)
        sim.SetValue("4x343xxxAbo,G#o", 3)
        sim.SetValue("2x121xxxGbo,F#o", 4)
        sim.SetValue("xx4545x4Gbo,F#o", 5)
        sim.SetValue("x3424x12Gbo,F#o", 6)
        sim.SetValue("xx1212xxEbo,D#o", 7)
        sim.SetValue("x3424x12Ebo,D#o", 8)
        sim.SetValue("46654x04Ab,G#", 9)
        sim.SetValue("x133311xBb,A#", 10)
        sim.SetValue("x4666414Db,C#", 11)
        sim.SetValue("x6888616Eb,D#", 12)
        sim.SetValue("24432x02Gb,F#", 13)

        StrPath = strPathApp & "\CGChords.txt"

        Dim fileInfo As New System.IO.FileInfo(StrPath)
        If fileInfo.Exists Then

            GoTo SaiSemCriar
        Else

            Try 'como gravar arquivo vai ser raro melhor abrir toda hora

                ' The writer uses Encoding.Default, the same encoding the reader below uses.
                logger = New System.IO.FileStream(StrPath, IO.FileMode.Create, IO.FileAccess.Write)
                Try

                    fs = New System.IO.StreamWriter(logger, System.Text.Encoding.Default)

                    Try

                        ' The bound 13 matches the array length of 14 above; changing the number
                        ' of lines means changing both.
                        For I As Integer = 0 To 13
                            d = sim.GetValue(I)
                            fs.WriteLine(d)
                        Next

                    Catch Ex As Exception
                        AVerificarArquivoCifraCodificada = "xxxxxxxx" & strNomeCifra
                        GoTo Sair
                    Finally

                        ' Finally closes the writer and then the stream, whether or not writing
                        ' failed.
                        fs.Close()
                        logger.Close()

                    End Try

                Catch ex As Exception
                    MsgBox("ERRO criando CGSimilar.txt" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "ERRO DE GRAVAÇÃO...")
                    AVerificarArquivoCifraCodificada = "xxxxxxxx" & strNomeCifra
                    GoTo Sair

                End Try

            Catch ex As Exception
                AVerificarArquivoCifraCodificada = "xxxxxxxx" & strNomeCifra
                GoTo Sair

            End Try

        End If

SaiSemCriar:
        Try
            Dim objReader As System.IO.StreamReader
            ' Reads with Encoding.Default and with byte-order-mark detection turned off, matching
            ' how the file was written.
            objReader = New System.IO.StreamReader(StrPath, System.Text.Encoding.Default, False)
            Try

                linha = objReader.ReadLine

VaiLendo:

                Do While linha IsNot Nothing
                    ' The first line shorter than 14 characters, blank lines included, ends the
                    ' scan even if longer lines follow it.
                    If Len(linha) < 14 Then

                        GoTo TermineDeLer

                    End If

                    ' A line is checked only if its first 10 characters, trimmed, equal "aaaa" in
                    ' any letter case (Option Compare Text). The text from the 14th character on
                    ' is then looked up as a chord name, and the scan stops at the first name
                    ' CifraSimilarExiste does not find.
                    verCifra = Mid(linha, 1, 10)

                    If Trim(verCifra) = "aaaa" Then
                        'é aqui a doença checagem de similares.
                        verCifra = Mid(linha, 14)
                        verCifra = Trim(verCifra)
                        Dim similar As Boolean = CifraSimilarExiste(verCifra)

                        If similar = False Then GoTo TermineDeLer

                    End If

                    linha = objReader.ReadLine


                Loop


TermineDeLer:

            Catch ex As Exception
            Finally
                ' A read error ends the scan without any message; the reader is still closed.
                objReader.Close()
            End Try

        Catch ex As Exception
        End Try
Sair:

    End Function

    Public Function AVerificarSimilar(ByVal strNomeCifra As String) As String

        ' Rewrites only the first "7m" to "7+", then only the first "minus" to "-", then the first
        ' "-" that follows a letter or "#" to "m". Because of this order, the "m" made from a dash
        ' is never turned into "+": "A-7m" gives "A-7+" and then "Am7+", and "Cminus" gives "Cm".
        Dim DentroCifra As String
        Dim strPointerCifra As String
        Dim y, fPointerCifra As Integer
        Dim a As String

        DentroCifra = strNomeCifra

        ' InStr returns a 1-based position, hence the y - 1 for Remove and Insert. A nonzero y
        ' counts as True.
        y = InStr(1, DentroCifra, "7m")

        If y Then

            DentroCifra = DentroCifra.Remove(y - 1, 2)
            DentroCifra = DentroCifra.Insert(y - 1, "7+")

        End If

        y = InStr(1, DentroCifra, "minus")

        If y Then

            DentroCifra = DentroCifra.Remove(y - 1, 5)
            DentroCifra = DentroCifra.Insert(y - 1, "-")

        End If


CheckMmin:
        ' The scan starts at index 1 because it looks one character back, so a leading "-" is
        ' never rewritten. Under Option Compare Text, "[a-z]" also matches capital letters.
        For fPointerCifra = 1 To DentroCifra.Length - 1


            strPointerCifra = DentroCifra.Substring(fPointerCifra, 1)

            If strPointerCifra = "-" Then

                a = DentroCifra.Substring(fPointerCifra - 1, 1)

                If a Like "[a-z]" Then

                    ' Splices "m" in place of the dash; jumping to Saimfr leaves any later dashes
                    ' as they are.
                    a = DentroCifra.Substring(0, fPointerCifra)
                    a = a & "m"
                    a = a & DentroCifra.Substring(fPointerCifra + 1, DentroCifra.Length - (fPointerCifra + 1))
                    DentroCifra = a
                    GoTo Saimfr

                ElseIf a Like "[#]" Then

                    a = DentroCifra.Substring(0, fPointerCifra)
                    a = a & "m"
                    a = a & DentroCifra.Substring(fPointerCifra + 1, DentroCifra.Length - (fPointerCifra + 1))
                    DentroCifra = a
                    GoTo Saimfr

                Else


                End If

            Else


            End If

        Next

Saimfr:

        AVerificarSimilar = DentroCifra


    End Function

    Private Function VerificarSimilar(ByVal NomeDaCifraInexistente As String) As Boolean

        ' Returns True when the rewritten name is found by CifraSimilarExiste or, failing that, by
        ' VerificarInvertendo.
        Dim y, fPointerCifra As Integer
        Dim x As Boolean
        Dim CifraTemp, Traco As String
        Dim DentroCifra As String

        DentroCifra = NomeDaCifraInexistente
        Traco = DentroCifra

        ' Every branch ends in Exit For, so the body runs once. Only the first flat found, in the
        ' order Ab, Bb, Db, Eb, Gb, is rewritten, but Replace changes every copy of it, so "Bb/Ab"
        ' gives "Bb/Gs". InStr here ignores case while Replace does not, so a match found only in
        ' another case leaves the name as it was.
        For y = 0 To 5

            fPointerCifra = InStr(1, DentroCifra, "Ab")

            If fPointerCifra <> 0 Then

                Traco = DentroCifra.Replace("Ab", "Gs")
                Exit For

            Else

                fPointerCifra = InStr(1, DentroCifra, "Bb")

                If fPointerCifra <> 0 Then

                    Traco = DentroCifra.Replace("Bb", "As")
                    Exit For

                Else

                    fPointerCifra = InStr(1, DentroCifra, "Db")

                    If fPointerCifra <> 0 Then

                        Traco = DentroCifra.Replace("Db", "Cs")
                        Exit For

                    Else

                        fPointerCifra = InStr(1, DentroCifra, "Eb")

                        If fPointerCifra <> 0 Then

                            Traco = DentroCifra.Replace("Eb", "Ds")
                            Exit For

                        Else

                            fPointerCifra = InStr(1, DentroCifra, "Gb")

                            If fPointerCifra <> 0 Then

                                Traco = DentroCifra.Replace("Gb", "Fs")
                                Exit For

                            Else

                                If fPointerCifra = 0 Then

                                    Traco = DentroCifra
                                    Exit For

                                End If

                            End If

                        End If

                    End If

                End If

            End If

        Next


        ' Same lookup form as in VerificarInvertendo, except that only leading "_" are trimmed, so
        ' "C7(9)" is looked up as "C7_9_".
        Traco = Traco.Replace("/", "_")
        Traco = Traco.Replace("\", "_")
        Traco = Traco.Replace(".", "_")
        Traco = Traco.Replace("#", "s")
        Traco = Traco.Replace("(", "_")
        Traco = Traco.Replace(")", "_")
        Traco = Traco.Replace("__", "_")
        Traco = Traco.TrimStart("_")
        ' strTemp is not declared in this method, so it is state shared with the rest of the
        ' module. It is overwritten here and again in the loop below.
        strTemp = Traco

CheckMmin:
        ' Each "-" that follows a letter, including the "s" of a sharp, becomes "m" in a copy of
        ' Traco. Traco itself is never changed, so when several dashes qualify, strTemp keeps only
        ' the last rewrite. "Bb-7" arrives as "As-7" and becomes "Asm7".
        For fPointerCifra = 1 To Traco.Length - 1


            CifraTemp = Traco.Substring(fPointerCifra, 1)

            If CifraTemp = "-" Then

                CifraTemp = Traco.Substring(fPointerCifra - 1, 1)

                If CifraTemp Like "[a-z]" Then

                    CifraTemp = Traco.Substring(0, fPointerCifra)
                    CifraTemp = CifraTemp & "m"
                    CifraTemp = CifraTemp & Traco.Substring(fPointerCifra + 1, Traco.Length - (fPointerCifra + 1))
                    strTemp = CifraTemp

                End If

            End If

        Next

        DentroCifra = strTemp

        ' Only the first "7m" becomes "7+", so "C7m" is looked up as "C7+".
        y = InStr(1, DentroCifra, "7m")

        If y Then

            DentroCifra = DentroCifra.Remove(y - 1, 2)
            DentroCifra = DentroCifra.Insert(y - 1, "7+")

        End If

ACompararNaListaApenasSim:

        ' "Eb7/9" reaches this point as "Ds7_9". If it is not found, VerificarInvertendo retries
        ' it as "Ds9_7".
        x = CifraSimilarExiste(DentroCifra)

        If x = True Then

            VerificarSimilar = True
            GoTo fim

        ElseIf VerificarInvertendo(DentroCifra) = True Then

            VerificarSimilar = True
            GoTo fim

        Else

            VerificarSimilar = False

        End If


fim:


    End Function

    Private Function VerificarEstrangeiro(ByVal NomeDaCifraInexistente As String) As Boolean

        ' Maps spelled-out qualities to the short forms and then tests the result the way
        ' VerificarSimilar does. Unlike VerificarSimilar, "#" is kept here so the "#5", "#7", "#9"
        ' and "#11" rules can see it, and "_" is trimmed from both ends.
        Dim y, fPointerCifra As Integer
        Dim CifraTemp, Traco As String
        Dim DentroCifra As String

        DentroCifra = NomeDaCifraInexistente

        For y = 0 To 5

            fPointerCifra = InStr(1, DentroCifra, "Ab")

            If fPointerCifra <> 0 Then

                Traco = DentroCifra.Replace("Ab", "Gs")
                Exit For

            Else

                fPointerCifra = InStr(1, DentroCifra, "Bb")

                If fPointerCifra <> 0 Then

                    Traco = DentroCifra.Replace("Bb", "As")
                    Exit For

                Else

                    fPointerCifra = InStr(1, DentroCifra, "Db")

                    If fPointerCifra <> 0 Then

                        Traco = DentroCifra.Replace("Db", "Cs")
                        Exit For

                    Else

                        fPointerCifra = InStr(1, DentroCifra, "Eb")

                        If fPointerCifra <> 0 Then

                            Traco = DentroCifra.Replace("Eb", "Ds")
                            Exit For

                        Else

                            fPointerCifra = InStr(1, DentroCifra, "Gb")

                            If fPointerCifra <> 0 Then

                                Traco = DentroCifra.Replace("Gb", "Fs")
                                Exit For

                            Else

                                If fPointerCifra = 0 Then

                                    Traco = DentroCifra
                                    Exit For

                                End If

                            End If

                        End If

                    End If

                End If

            End If

        Next


        Traco = Traco.Replace("/", "_")
        Traco = Traco.Replace("\", "_")
        Traco = Traco.Replace(".", "_")
        Traco = Traco.Replace("(", "_")
        Traco = Traco.Replace(")", "_")
        Traco = Traco.Replace("__", "_")
        Traco = Traco.Trim("_")


        ' A "sus" right after a digit gets a "_" put before it. The search starts at position 2 so
        ' there is a character to look back at. "C7sus4" becomes "C7_sus4" here and "C7_4" after
        ' the sus4 rule.
        fPointerCifra = InStr(2, Traco, "sus")

        If fPointerCifra Then

            strTemp = Traco.Substring(fPointerCifra - 2, 1)

            If strTemp Like "#" Then

                Traco = Traco.Insert(fPointerCifra - 1, "_")

            End If

        End If

        ' When a letter and "_" come before "add", the "_" is removed. "Cm(add9)" is "Cm_add9" at
        ' this point, then becomes "Cmadd9", and the next two rules turn it into "Cm9".
        fPointerCifra = InStr(1, Traco, "add")

        If fPointerCifra > 2 Then

            strTemp = Traco.Substring(fPointerCifra - 3, 2)

            If strTemp Like "[a-z]_" Then

                Traco = Traco.Remove(fPointerCifra - 2, 1)

            End If

        End If

        fPointerCifra = InStr(1, Traco, "add9")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("add9", "9")

        End If

        fPointerCifra = InStr(1, Traco, "add")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("add", "")

        End If

        ' Every "min_" is replaced, not only the one inside "min_maj". "Cmin(maj7)" becomes
        ' "Cmmaj7" here and "Cm7+" after the maj7 rule.
        fPointerCifra = InStr(1, Traco, "min_maj")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("min_", "m")

        End If

        ' The longer forms must run before the bare "maj" is deleted, or "Cmaj7" would end as
        ' "C7". "Cmaj9" gives "C7+_9".
        fPointerCifra = InStr(1, Traco, "maj9")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("maj9", "7+_9")

        End If

        fPointerCifra = InStr(1, Traco, "maj7")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("maj7", "7+")

        End If

        fPointerCifra = InStr(1, Traco, "maj")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("maj", "")

        End If

        fPointerCifra = InStr(1, Traco, "min")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("min", "m")

        End If


        ' Flat roots are already sharps by now, so "Bb5" arrives as "As5" and is not read as a
        ' flat fifth. The match is case-sensitive, so the root of "B5" is not read as one either.
        fPointerCifra = InStr(1, Traco, "b5", CompareMethod.Binary)

        If fPointerCifra = 0 Then

            fPointerCifra = InStr(1, Traco, "5b")

        End If

        ' When a letter and "_" come before the flat fifth, the "_" is removed and the position
        ' moves back one, so the splice still hits the two characters found. "Cm(b5)" becomes
        ' "Cm_b5", then "Cmb5", then "Cm5-". "Cm7(b5)" keeps its "_" and gives "Cm7_5-".
        If fPointerCifra <> 0 Then

            If fPointerCifra > 2 Then

                strTemp = Traco.Substring(fPointerCifra - 3, 2)

                If strTemp Like "[a-z]_" Then

                    Traco = Traco.Remove(fPointerCifra - 2, 1)
                    fPointerCifra = fPointerCifra - 1


                End If

            End If

            Traco = Traco.Remove(fPointerCifra - 1, 2)
            Traco = Traco.Insert(fPointerCifra - 1, "5-")

        End If

        ' Every "b9" becomes "9-". Unlike the fifth, no "_" in front of it is removed.
        fPointerCifra = InStr(1, Traco, "b9")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("b9", "9-")

        End If

        ' Searching from position 3 skips the "#" of a sharp root, so "C#5" stays a power chord.
        ' The same holds for "#7", "#9" and "#11" below. Example: "Cm_#5" becomes "Cm5+".
        fPointerCifra = InStr(3, Traco, "#5")

        If fPointerCifra <> 0 Then

            If fPointerCifra > 2 Then

                strTemp = Traco.Substring(fPointerCifra - 3, 2)

                If strTemp Like "[a-z]_" Then

                    Traco = Traco.Remove(fPointerCifra - 2, 1)

                End If

            End If

            Traco = Traco.Replace("#5", "5+")

        End If

        ' "aug" is rewritten after the "#5" rule, so both spellings end as "5+".
        fPointerCifra = InStr(1, Traco, "aug")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("aug", "5+")


        End If

        fPointerCifra = InStr(3, Traco, "#7")

        If fPointerCifra <> 0 Then

            If fPointerCifra > 2 Then

                strTemp = Traco.Substring(fPointerCifra - 3, 2)

                If strTemp Like "[a-z]_" Then

                    Traco = Traco.Remove(fPointerCifra - 2, 1)

                End If

            End If

            Traco = Traco.Replace("#7", "7+")

        End If

        fPointerCifra = InStr(3, Traco, "#9")

        If fPointerCifra <> 0 Then

            If fPointerCifra > 2 Then


                strTemp = Traco.Substring(fPointerCifra - 3, 2)

                If strTemp Like "[a-z]_" Then

                    Traco = Traco.Remove(fPointerCifra - 2, 1)

                End If

            End If

            Traco = Traco.Replace("#9", "9+")

        End If

        fPointerCifra = InStr(3, Traco, "#11")

        If fPointerCifra <> 0 Then

            If fPointerCifra > 2 Then


                strTemp = Traco.Substring(fPointerCifra - 3, 2)

                If strTemp Like "[a-z]_" Then

                    Traco = Traco.Remove(fPointerCifra - 2, 1)

                End If

            End If

            Traco = Traco.Replace("#11", "11+")

        End If

        fPointerCifra = InStr(1, Traco, "dom")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("dom", "")

        End If

        ' sus4 and sus2 must be matched before the bare "sus", or "Csus2" would become "C42".
        ' "Csus2" gives "C9", and both "Csus4" and "Csus" give "C4".
        fPointerCifra = InStr(1, Traco, "sus4")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("sus4", "4")

        End If

        fPointerCifra = InStr(1, Traco, "sus2")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("sus2", "9")

        End If

        fPointerCifra = InStr(1, Traco, "sus")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("sus", "4")

        End If

        ' dim7 must be matched before dim, or "Cdim7" would give "Co7" instead of "Co".
        fPointerCifra = InStr(1, Traco, "dim7")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("dim7", "o")

        End If

        fPointerCifra = InStr(1, Traco, "dim")

        If fPointerCifra <> 0 Then

            Traco = Traco.Replace("dim", "o")

        End If


        ' An empty result skips both lookups and returns the default False. "Bbmaj7" arrives here
        ' as "As7+", is looked up, and is then retried through VerificarInvertendo.
        If Traco <> "" Then

            DentroCifra = Traco

            If CifraSimilarExiste(DentroCifra) Then

                VerificarEstrangeiro = True
                GoTo fim

            ElseIf VerificarInvertendo(DentroCifra) Then

                VerificarEstrangeiro = True
                GoTo fim

            End If

        End If

fim:

    End Function

End Module
