' Shows pictures in a scrolling grid like the search form, but keeps its layout state in its own
' public fields rather than module-level counters. Pictures are laid out again only in the
' ResizeEnd handler, with 5-pixel horizontal and 3-pixel vertical gaps, since SizeChanged returns
' at once. Closing hides the form instead of disposing it, and gaining focus also brings it
' forward and clears frmCifraA.TopMost.
Option Compare Text

Imports System
Imports prjCifra2.ModuleCifra
Imports System.ComponentModel

Public Class frmPesquisarA

    ''' <summary>
    ''' Grid state recomputed by ResizeEnd: pictures per row, origin of the next cell, and picture
    ''' size.
    ''' </summary>
    Public intFigurasPorLinha As Integer
    Public intOrigemX As Integer
    Public intOrigemY As Integer
    Public intLarguraFig As Integer
    Public intAlturaFig As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmPesquisarA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AutoScroll = True
    End Sub

    Private Sub frmPesquisarA_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Visible = False
        e.Cancel = True
    End Sub

    Private Sub frmPesquisarA_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Returns at once, so moving pictures waits for ResizeEnd instead of running on every
        ' intermediate size.
        Exit Sub
    End Sub

    Private Sub frmPesquisarA_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.AutoScrollPosition = New System.Drawing.Point(0, 0)
    End Sub

    Private Sub frmPesquisarA_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Me.Controls.Remove(picMoveOverfrmPesquisar)
        picMoveOverfrmPesquisar.Visible = False
    End Sub

    Private Sub frmPesquisarA_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        e.Effect = DragDropEffects.All
        Me.Controls.Add(picMoveOverfrmPesquisar)
    End Sub

    ''' <summary>
    ''' Removes the picture that DragEnter added, then suspends layout until GotFocus resumes it.
    ''' </summary>
    Private Sub frmPesquisarA_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DragLeave
        Me.Controls.Remove(picMoveOverfrmPesquisar)
        Me.SuspendLayout()
    End Sub

    Private Sub frmPesquisarA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.ResumeLayout()

        If frmPesquisarCifra.WindowState = FormWindowState.Minimized Then
            frmPesquisarCifra.WindowState = FormWindowState.Normal
        End If
        Me.BringToFront()
        ' With TopMost cleared, frmCifraA no longer stays above this form once it has been brought
        ' forward.
        frmCifraA.TopMost = False
    End Sub

    Private Sub frmPesquisarA_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        Me.AutoScrollPosition = New System.Drawing.Point(0, 0)
        'Reposicionar Figuras
        If Not picMoveOverfrmCifra Is Nothing Then
            frmPesquisarCifra.Controls.Remove(picMoveOverfrmCifra)
        End If
        Me.intLarguraFig = Me.picModelo.Width
        Me.intAlturaFig = Me.picModelo.Height
        ' Each column counts one 5-pixel gap: for a width of 300 and pictures 45 wide, 300 \ 50 =
        ' 6 per row.
        Me.intFigurasPorLinha = Me.ClientSize.Width \ (Me.picModelo.Width + 5)
        Me.intOrigemX = 0
        Me.intOrigemY = 0
        ' i is the 1-based position within the row; after the sixth of six pictures it wraps, so
        ' the seventh goes to (0, 48) when pictures are 45 high.
        Dim i As Integer = 1
        For Each s As Control In Me.Controls
            Dim p As PictureBox = DirectCast(s, PictureBox)
            p.Location = New Point(Me.intOrigemX, Me.intOrigemY)
            Me.intOrigemX += (Me.intLarguraFig + 5)
            i = i + 1
            If i > Me.intFigurasPorLinha Then
                i = 1
                Me.intOrigemX = 0
                Me.intOrigemY += (Me.intAlturaFig + 3)
            End If
        Next
    End Sub
End Class
