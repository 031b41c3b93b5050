''' <summary>
''' The about box (frmSobreCG, Ajuda > Sobre) and the contact box (Ajuda > Contato).
''' </summary>
Public Class frmSobre

    Private Sub frmSobre_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersao.Text = "Editor / Conversor de Músicas Cifradas" & vbCrLf & "Versão " & My.Application.Info.Version.ToString
    End Sub

End Class
