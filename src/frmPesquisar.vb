' Lays out search-result pictures in a scrolling grid, filling each row left to right and wrapping
' once a row holds as many as fit across the client width. MostrarCifrasPesquisadas builds the
' grid from the image files that match strCifraPesquisada. The SizeChanged handler moves the
' existing pictures into place again when the window changes size. Both share the module-level
' counters intPosX, intPosY, intNumH, intCifraH and intCifraV, so each resets them before placing
' anything. Closing only hides the form, and drag events add and remove picMoveOverfrmPesquisar
' while a drag passes over it.
Option Compare Text
Option Strict On
Option Explicit On

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO

Public Class frmPesquisar

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmPesquisar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.AutoScroll = True
    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding instead keeps this instance and its pictures alive, so it
    ''' can be shown again without being rebuilt.
    ''' </summary>
    Private Sub frmPesquisar_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub frmPesquisar_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Dim ctrFigura As Integer

        ' Layout is skipped while minimized, so pictures keep the positions they will need on
        ' restore.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        ' Scrolling back to the origin first makes the locations set below measure from the
        ' top-left of the whole scrolled area.
        Me.AutoScrollPosition = New System.Drawing.Point(0, 0)

        'Reposicionar Figuras
        If Not picMoveOverfrmPesquisar Is Nothing Then
            frmPesquisarCifra.Controls.Remove(picMoveOverfrmPesquisar)
        End If

        intFormH = Me.ClientSize.Width
        intFormV = Me.ClientSize.Height

        intCifraH = picModelo.Width
        intCifraV = picModelo.Height

        ' Counts columns with a 10-pixel margin per picture, for example 300 \ (45 + 10) = 5,
        ' although each step below advances by the picture width alone.
        intNumH = Me.ClientSize.Width \ (picModelo.Width + 10)
        intPosX = 0
        intPosY = 0

        ' Each control goes at the current cursor, and after intNumH pictures the cursor returns
        ' to x 0 one picture height lower; with five per row, the sixth lands at (0, intCifraV).
        For Each s As Control In Me.Controls
            Dim p As PictureBox = DirectCast(s, PictureBox)
            p.Location = New Point(intPosX, intPosY)
            intPosX += intCifraH
            ctrFigura = ctrFigura + 1

            If ctrFigura >= intNumH Then
                ctrFigura = 0
                intPosX = 0
                intPosY += intCifraV
            End If
        Next

    End Sub

    Private Sub MostrarCifrasPesquisadas()
        'Mostrar Todas as Cifras Pesquisadas
        Dim ctrFiguras As Integer
        Dim pic As PictureBox, FName As String

        FName = strPathApp & "\imagens\"
        ' strCifraPesquisada is used as the file search pattern within the imagens folder under
        ' strPathApp.
        arrPesquisar = Directory.GetFiles(FName, strCifraPesquisada)

        Me.Controls.Clear() 'Eliminar todos os controls
        intPosX = 0 : intPosY = 0
        frmPesquisarCifra.AutoScroll = True
        ' Whole pictures per row, at least one: 292 \ 45 = 6, and a narrow window still gets one.
        intNumH = Math.Max(1, Me.ClientSize.Width \ picModelo.Width)
        intCifraH = picModelo.Width : intCifraV = picModelo.Height
        picModelo.Visible = False

        'arrPesquisar stores the path names to the pictures.
        Do While ctrFiguras <= arrPesquisar.GetUpperBound(0)

            For i As Integer = 0 To intNumH - 1
                pic = New PictureBox
                pic.Size = picModelo.Size
                Dim pName As String = CType(arrPesquisar.GetValue(ctrFiguras), String)
                pic.Image = Image.FromFile(pName)
                pic.BackColor = picModelo.BackColor
                pic.Location = New Point(intPosX, intPosY)
                ' The full path in Tag lets later code find the file a picture came from.
                pic.Tag = pName
                pic.TabStop = True
                pic.Visible = True

                frmPesquisarCifra.Controls.Add(pic)

                intPosX += intCifraH
                ctrFiguras = ctrFiguras + 1

                If ctrFiguras > arrPesquisar.GetUpperBound(0) Then
                    GoTo TheEnd
                End If
            Next i

            intPosY += intCifraV
            intPosX = 0
        Loop

TheEnd:
        frmPesquisarCifra.Visible = True

    End Sub

    Private Sub frmPesquisar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.AutoScrollPosition = New System.Drawing.Point(0, 0)
    End Sub

    Private Sub frmPesquisar_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Me.Controls.Remove(picMoveOverfrmPesquisar)
        picMoveOverfrmPesquisar.Visible = False
    End Sub

    Private Sub frmPesquisar_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        e.Effect = DragDropEffects.All
        Me.Controls.Add(picMoveOverfrmPesquisar)
        picMoveOverfrmPesquisar.Visible = True
    End Sub

    ''' <summary>
    ''' The layout suspended here stays suspended until the GotFocus handler resumes it.
    ''' </summary>
    Private Sub frmPesquisar_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DragLeave
        Me.SuspendLayout()
    End Sub

    Private Sub frmPesquisar_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.ResumeLayout()

        If frmPesquisarCifra.WindowState = FormWindowState.Minimized Then
            frmPesquisarCifra.WindowState = FormWindowState.Normal
        End If
    End Sub

End Class
