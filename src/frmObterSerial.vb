''' <summary>
''' Serial > Obter Serial: how to get a serial, with this installation's number.
''' </summary>
Public Class frmObterSerial

    Private Sub frmObterSerial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtInstalacao.Text = strNumeroInstalacaoGuthor
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

End Class
