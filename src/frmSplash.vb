''' <summary>
''' Trial notice shown at start once more than cliquesParciais30 conversions were made without a
''' valid serial.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblAviso.Text = MsgSerial50
        lblCliques.Text = "Conversões realizadas: " & strCliqueConverter & " de " & CStr(intCliquesPermitidos) & " permitidas sem Serial."
    End Sub

End Class
