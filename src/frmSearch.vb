' Takes a name typed by the user and turns it into a pattern according to the selected radio
' button. It then hides the form and passes the pattern to APesquisarAcordesIguaisArrayArquivo,
' showing any matches with AMostrarCifrasPesquisadas or a message box when none are found. Closing
' is always cancelled, so the same instance, with its text, is only hidden and can be shown again.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class frmSearch

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
    End Sub

    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' A blank or whitespace-only name returns before the form is closed, so the user can type
        ' again.
        If Trim(txtNome.Text) = "" Then
            MsgBox("Digite o nome da cifra para pesquisa.", _
                    MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Digite um nome...")

            Exit Sub
        End If

        Dim strAchar As String

        strAchar = Trim(txtNome.Text)

        Dim qtdeDif As Integer

        ' The Closing handler cancels this close and hides the form, so it is out of the way
        ' before the results are shown.
        Call Me.Close()
        ' Mono ignores Close while the modal converted window is active, so it is hidden as well.
        Me.Hide()

        ' rdbMesmo leaves the text as typed.
        If rdbMesmo.Checked Then
        ElseIf rdbIniciando.Checked Then
            '"Afio*"       "Aquarela*"
            strAchar = strAchar & "*"
        ElseIf rdbQualquer.Checked Then
            '"*Afio*"      '"*Mantiqueira*"
            strAchar = "*" & strAchar & "*"
        End If

        Dim arrCifrasEncontradas As ArrayList

        '------------------------------------------
        'PESQUISA A PRIMEIRA PASSO - todas as cifras
        arrCifrasEncontradas = APesquisarAcordesIguaisArrayArquivo(strAchar)
        '------------------------------------------

        qtdeDif = arrCifrasEncontradas.Count

        If qtdeDif > 0 Then
            strTemp = "Resultado da pesquisa..."
            '------------------------------------------
            'MOSTRA NO GRÁFICO APARTIR DE UM ArrayList
            Call AMostrarCifrasPesquisadas(arrCifrasEncontradas, "Resultado da pesquisa...")
            '-----------------------------------------
        Else
            MsgBox("Nenhuma cifra encontrada!", _
                MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Resultado da pesquisa...")
        End If

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Every close becomes a hide, and the whole text is preselected so the next search can
    ''' overwrite it directly.
    ''' </summary>
    Private Sub frmSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        txtNome.SelectionStart = 0
        txtNome.SelectAll()
        txtNome.Focus()

        Me.Visible = False

        e.Cancel = True

    End Sub

    Private Sub frmSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        txtNome.SelectionStart = 0
        txtNome.SelectAll()
        txtNome.Focus()

    End Sub

    ''' <summary>
    ''' Close goes through the Closing handler above, so the form is only hidden, never disposed.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
        Me.Hide()

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub
End Class
