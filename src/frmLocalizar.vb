Option Compare Text
Public Class frmLocalizar

    Private Sub frmLocalizar_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        ' btnSair's Close also ends here, so the same instance survives to be shown again.
        e.Cancel = True ' Desta forma esconde o form ao invés de destrói-lo.
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()

    End Sub

    Private Sub btnLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalizar.Click
        Dim intPos As Integer     ' Armazena posição dentro do texto

        Dim MetodoComparacao As CompareMethod

        ' Passing the method explicitly overrides the file's Option Compare Text; Binary is the
        ' only case-sensitive path.
        If chkDiferente.Checked Then
            MetodoComparacao = CompareMethod.Binary
        Else
            MetodoComparacao = CompareMethod.Text
        End If

        intPos = InStr(rchTemp.Text, txtLocalizar.Text, MetodoComparacao)    ' procura o texto inteiro.

        If intPos = 0 Then
            MsgBox("Final de texto.", , "Nenhuma Ocorrência...")
            btnLocalizarProxima.Enabled = False ' desabilita o botão próxima
            btnSubstituir.Enabled = False       ' desabilita o botão substituir
            btnSubstituirTodas.Enabled = False  ' desabilita o botão substituir tudo
            Exit Sub                            ' Sai da rotina
        End If

        ' InStr gives a 1-based position and Select takes a 0-based one, hence the -1. "abcabc"
        ' searched for "bc" gives 2, and the selection starts at 1.
        rchTemp.Select(intPos - 1, txtLocalizar.Text.Length)
        btnLocalizarProxima.Enabled = True          ' Habilita o botão Próxima de Localizar.
        btnSubstituir.Enabled = True                ' Habilita o botão Substituir
        btnSubstituirTodas.Enabled = True           ' Habilita o botão substituir tudo
        rchTemp.ScrollToCaret()                     ' Rola até o texto localizado na caixa de texto
        rchTemp.Focus()

    End Sub

    Private Sub btnLocalizarProxima_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalizarProxima.Click
        Dim intPos As Integer   ' Define as variáveis
        Dim intPos2 As Integer
        Dim MetodoComparacao As CompareMethod

        If chkDiferente.Checked = True Then
            MetodoComparacao = CompareMethod.Binary
        Else
            MetodoComparacao = CompareMethod.Text
        End If

        ' "pega" e armazena o a posição do cursor da próxima pesquisa
        intPos = rchTemp.SelectionStart + rchTemp.SelectionLength
        ' SelectionStart is 0-based and InStr is 1-based, so adding 1 starts the search just past
        ' the current match. A selection at 1 of length 2 gives intPos 3 and a search from
        ' position 4, so the same match is never found again.
        intPos2 = InStr(intPos + 1, rchTemp.Text, txtLocalizar.Text, MetodoComparacao)    ' procura a próxima ocorrência

        If intPos2 = 0 Then
            MsgBox("Final de Texto.", , "Nenhuma Nova Ocorrência...")
            btnLocalizarProxima.Enabled = False ' desabilita o botão próxima
            btnSubstituir.Enabled = False       ' desabilita o botão substituir
            btnSubstituirTodas.Enabled = False  ' desabilita o botão substituir todas
            Exit Sub                            ' Sai da rotina
        End If

        rchTemp.Select(intPos2 - 1, txtLocalizar.Text.Length)
        btnLocalizarProxima.Enabled = True          ' Habilita o botão Localizar Próximo
        btnSubstituir.Enabled = True                ' Habilita o botão Substituir
        btnSubstituirTodas.Enabled = True           ' Habilita o botão substituir tudo
        rchTemp.ScrollToCaret()                     ' Rola até o texto localizado na caixa de texto
        rchTemp.Focus()

    End Sub

    Private Sub btnSubstituir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubstituir.Click
        If rchTemp.SelectedText <> "" Then
            rchTemp.SelectedText = txtSubstituir.Text
        End If
        ' With nothing selected this only moves on to the next match.
        btnLocalizarProxima_Click(sender, e) ' Vai para a próxima ocorrência

    End Sub

    Private Sub btnSubstituirTodas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubstituirTodas.Click

        ' Both strings are trimmed and the match ignores case whatever chkDiferente says.
        ' Assigning Text also drops the current selection.
        rchTemp.Text = Replace(rchTemp.Text, Trim((txtLocalizar.Text)), Trim(txtSubstituir.Text), 1, -1, CompareMethod.Text)
        rchTemp.Focus()
    End Sub

End Class
