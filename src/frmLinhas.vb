''' <summary>
''' Configurar > Linhas com figuras: sets intLinhasAimprimir, which frmPrint reads.
''' </summary>
Public Class frmLinhas

    Private Sub frmLinhas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nudLinhas.Value = intLinhasAimprimir
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        intLinhasAimprimir = CInt(nudLinhas.Value)
        Me.Close()
    End Sub

End Class
