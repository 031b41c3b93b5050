''' <summary>
''' Shown by AMontarCifra for a malformed chord code. Continuar draws the chord as a missing one,
''' Parar stops the whole drawing through stopCifra.
''' </summary>
Public Class frmMsgErro

    Private Sub chkNoMore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoMore.CheckedChanged
        noMoreShow = chkNoMore.Checked
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinuar.Click
        Me.Close()
    End Sub

    Private Sub btnParar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnParar.Click
        stopCifra = True
        Me.Close()
    End Sub

End Class
