' Provides a text window inside an MDI parent, built around a rich text box with a right-click
' edit menu. Edits in the box enable commands on the parent's toolbar and main menu, and which
' commands depend on whether the form's Tag is "original" or "texto". The context menu can copy,
' cut, paste, select all, undo, or append the selection to the title window or the text window.
' Closing is refused unless the shared flag fimOk is True, and every activation resets that flag.
Option Compare Text

Public Class frmFormText

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmFormText_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmFormText_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Move

    End Sub

    ''' <summary>
    ''' Cancels by default, so a close only succeeds when fimOk was set to True after this form was
    ''' last activated.
    ''' </summary>
    Private Sub frmFormText_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = True
        If fimOk Then e.Cancel = False


    End Sub

    Private Sub frmFormText_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.HandleCreated

    End Sub

    Private Sub frmFormText_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Clearing the flag here means a close permission granted earlier does not carry over once
        ' the user returns to this window.
        fimOk = False

    End Sub

    Private Sub frmFormText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged

    End Sub

    Private Sub rchTexto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rchTexto.TextChanged
        ' Habilita e desabilita os menus do TextBox do Texto para Musica

        Dim t As String
        Dim x As Form
        Dim fMenuT As MainMenu
        Dim fTb As ToolStrip

        t = rchTexto.Text

        ' The window whose text changed decides which commands are enabled, whichever child is
        ' active. Requires an MDI parent.
        x = Me

        ' For the "original" window, any edit enables toolbar items 3 and 4 and several File and
        ' Edit menu entries, and records that the original text was changed.
        If x.Tag Is "original" Then

            ' Assumes the parent's first control is its ToolStrip; CType throws if it is some
            ' other control.
            fTb = CType(MdiParent.Controls.Item(0), ToolStrip)
            fTb.Items(3).Enabled = True
            fTb.Items(4).Enabled = True
            fMenuT = MdiParent.Menu

            fMenuT.MenuItems(0).MenuItems(4).Enabled = True
            fMenuT.MenuItems(0).MenuItems(6).Enabled = True

            fMenuT.MenuItems(1).MenuItems(3).Enabled = True
            fMenuT.MenuItems(1).MenuItems(5).Enabled = True
            fMenuT.MenuItems(1).MenuItems(6).Enabled = True
            fMenuT.MenuItems(1).MenuItems(7).Enabled = True

            textoOriginalAlterado = True
        End If

        If x.Tag Is "texto" Then
            Dim w As ToolStrip
            Dim m As MainMenu

            ' For the "texto" window, an edit enables toolbar item 6 and entries 0 and 2 of the
            ' third top-level menu.
            w = CType(MdiParent.Controls.Item(0), ToolStrip)
            w.Items(6).Enabled = True
            m = MdiParent.Menu
            m.MenuItems(2).MenuItems(0).Enabled = True
            m.MenuItems(2).MenuItems(2).Enabled = True

        End If


    End Sub

    Private Sub ZZCodigoSemUso()

    End Sub
    Private Sub rchTexto_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rchTexto.MouseDown
        Dim f As Form
        Dim iData As System.Windows.Forms.IDataObject
        Dim mp As Point



        f = MdiParent.ActiveMdiChild

        ' A click on an inactive child only moves focus to that child and stops, so the first
        ' click activates the window instead of opening the menu.
        If rchTexto.Parent Is f Then
            'não faz nada
        Else
            rchTexto.Parent.Focus()
            Exit Sub
        End If

        ' Only the right button goes on to build and show the context menu.
        If System.Windows.Forms.Control.MouseButtons = Windows.Forms.MouseButtons.Right Then
            'não faz nada
        Else
            Exit Sub
        End If

        ' With a selection, items 0, 2 and 4 are enabled, and items 6 and 7 only in the "original"
        ' window; without one, only item 4 of these stays enabled.
        If rchTexto.SelectedText.Length > 0 Then
            ContextMenu1.MenuItems(0).Enabled = True
            ContextMenu1.MenuItems(2).Enabled = True
            ContextMenu1.MenuItems(4).Enabled = True
            If Me.Tag Is "original" Then
                ContextMenu1.MenuItems(6).Enabled = True
                ContextMenu1.MenuItems(7).Enabled = True
            Else
                ContextMenu1.MenuItems(6).Enabled = False
                ContextMenu1.MenuItems(7).Enabled = False
            End If
        Else
            ContextMenu1.MenuItems(0).Enabled = False
            ContextMenu1.MenuItems(2).Enabled = False
            ContextMenu1.MenuItems(4).Enabled = True
            ContextMenu1.MenuItems(6).Enabled = False
            ContextMenu1.MenuItems(7).Enabled = False
        End If

        iData = Clipboard.GetDataObject()
        ' Colar is enabled only while the clipboard holds text.
        ' Mono returns Nothing for an empty clipboard, where Windows returns an empty data object.
        If iData IsNot Nothing AndAlso iData.GetDataPresent(DataFormats.Text) Then
            ContextMenu1.MenuItems(1).Enabled = True
        Else
            ContextMenu1.MenuItems(1).Enabled = False
        End If

        If rchTexto.CanUndo Then
            mnuDesfazer.Enabled = True
        Else
            mnuDesfazer.Enabled = False
        End If

        ' Converts the screen cursor position to text box coordinates so the menu opens under the
        ' pointer.
        mp = rchTexto.PointToClient(Control.MousePosition)
        ContextMenu1.Show(rchTexto, mp)
    End Sub
    Private Sub mnuSelecionar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelecionar.Click

        rchTexto.SelectAll()
    End Sub

    Private Sub mnuCopiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopiar.Click
        If rchTexto.SelectedText.Length = 0 Then Exit Sub
        ' Copies the selected text to the clipboard without changing the box.
        Clipboard.SetDataObject(rchTexto.SelectedText)

    End Sub

    Private Sub mnuCortar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCortar.Click
        If rchTexto.SelectedText.Length = 0 Then Exit Sub
        ' Copies the selection, then clears it; clearing raises TextChanged and so updates the
        ' parent's commands.
        Clipboard.SetDataObject(rchTexto.SelectedText)
        rchTexto.SelectedText = ""

    End Sub

    Private Sub mnuColar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColar.Click
        Dim iData As System.Windows.Forms.IDataObject

        iData = Clipboard.GetDataObject()

        ' Check to see if clipboard contains text data
        If iData IsNot Nothing AndAlso iData.GetDataPresent(DataFormats.Text) Then
            ' Replaces the selection with the clipboard text, or inserts at the caret when nothing
            ' is selected.
            rchTexto.SelectedText = iData.GetData(DataFormats.Text).ToString()
        End If

    End Sub
    Private Sub mnuColarTitulo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColarTitulo.Click
        If rchTexto.SelectedText.Length = 0 Then Exit Sub
        Dim c As String

        c = rchTexto.SelectedText
        ' Appends the selection to the end of the title window's text box.
        frmTitulo.rchTexto.Text &= c

    End Sub

    Private Sub mnuColarTexto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuColarTexto.Click
        If rchTexto.SelectedText.Length = 0 Then Exit Sub
        Dim c As String
        Dim b As Boolean

        c = rchTexto.SelectedText
        ' Keeps the original-changed flag as it was, so that TextChanged handling caused by
        ' appending to the text window cannot alter it.
        b = textoOriginalAlterado
        frmTexto.rchTexto.Text &= c
        textoOriginalAlterado = b

    End Sub

    Private Sub rchTexto_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles rchTexto.MouseLeave
        ' Puts the cursor back to the default arrow when the pointer leaves the box.
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub mnuDesfazer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDesfazer.Click
        ' Undoes only when the box has an action to reverse, matching the enabled state set when
        ' the menu opened.
        If rchTexto.CanUndo Then rchTexto.Undo()

    End Sub

End Class
