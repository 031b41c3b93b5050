Option Compare Text

''' <summary>
''' Serial > Entrada do Serial. A serial that ValidaKeyGC accepts is written to author.dll in the
''' format VerificarAuthorDll reads: the serial hex-encoded, then the installation number.
''' </summary>
Public Class frmEntrarSerial

    ''' <summary>
    ''' The typed serial is checked through the shared strNumeroSerial. A rejected or unwritable
    ''' serial restores the previous value, so the one already in use stays in place.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim strSerialAnterior As String = strNumeroSerial
        Dim strHex As String = String.Empty
        Dim valido As Boolean

        ' ValidaKeyGC takes no argument and reads strNumeroSerial, so the trimmed entry must be
        ' stored there before the call. Any exception it throws counts as an invalid serial.
        strNumeroSerial = Trim(txtSerial.Text)
        Try
            valido = ValidaKeyGC()
        Catch ex As Exception
            valido = False
        End Try

        If Not valido Then
            strNumeroSerial = strSerialAnterior
            MsgBox("Serial inválido." & vbCrLf & "Veja no menu Serial/Obter Serial como proceder.", MsgBoxStyle.Critical, MsgCG)
            txtSerial.SelectAll()
            Exit Sub
        End If

        ' Each character becomes the hex of its character code, with no padding. For example,
        ' "AB1" gives 41, 42 and 31, which is "414231".
        For i As Integer = 1 To Len(strNumeroSerial)
            strHex &= Hex(Asc(Mid(strNumeroSerial, i, 1)))
        Next
        Try
            ' Opening with False replaces any existing author.dll. Line one gets the hex serial
            ' and line two the installation number.
            Dim w As New System.IO.StreamWriter(Application.StartupPath & "\author.dll", False)
            w.WriteLine(strHex)
            w.WriteLine(strNumeroInstalacaoGuthor)
            w.Close()
        Catch ex As Exception
            strNumeroSerial = strSerialAnterior
            MsgBox(MsgSerial & "O sistema retornou: " & ex.Message, MsgBoxStyle.Information, "Erro...")
            Exit Sub
        End Try

        ' serialValido is set only after author.dll was written.
        serialValido = True
        MsgBox("Serial registrado. Obrigado!", MsgBoxStyle.Information, MsgCG)
        Me.Close()
    End Sub

End Class
