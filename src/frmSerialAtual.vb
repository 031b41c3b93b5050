''' <summary>
''' Serial > Serial Atual: the serial in use and this installation's number. The caller hides
''' lblAviso when the serial is valid.
''' </summary>
Public Class frmSerialAtual

    Private Sub frmSerialAtual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSerial.Text = "Serial: " & strNumeroSerial
        lblInstalacao.Text = "Número de instalação: " & strNumeroInstalacaoGuthor
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
