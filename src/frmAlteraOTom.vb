' Dialog that lets the user pick an original and a new key from two lists, then stores the upward
' shift between them in intAlteraTom; loading resets it to 0, so cancelling leaves 0.
Partial Public Class frmAlteraOTom

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim iTomOriginal As Integer
        Dim iNovoTom As Integer

        If Me.lstTomOriginal.SelectedIndex = -1 Then
            MsgBox("Selecione um TOM ORIGINAL e um NOVO TOM.", , "Selecionar item...")
            Exit Sub
        End If
        If Me.lstNovoTom.SelectedIndex = -1 Then
            MsgBox("Selecione um TOM ORIGINAL e um NOVO TOM.", , "Selecionar item...")
            Exit Sub
        End If

        iTomOriginal = Me.lstTomOriginal.SelectedIndex
        iNovoTom = Me.lstNovoTom.SelectedIndex
        intAlteraTom = iNovoTom - iTomOriginal
        ' Wraps negative differences into 0–11, e.g. original index 9, new index 2: 2−9 = −7, +12
        ' = 5.
        If intAlteraTom < 0 Then
            intAlteraTom = intAlteraTom + 12
        End If
        Me.Close()
    End Sub
    Private Sub frmAlteraOTom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Preselecting the first entries means the empty-selection checks only fire if the user
        ' clears a list.
        Me.lstTomOriginal.SetSelected(0, True)
        Me.lstNovoTom.SetSelected(0, True)
        intAlteraTom = 0

    End Sub

End Class
