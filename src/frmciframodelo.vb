' When it loads, this form places its read-only rich text box inside frmCifra's picBase panel,
' sizing it from frmCifra's maximized client area and using lblC's font.
Option Compare Text

Public Class frmciframodelo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Function SalvarMusicaConvertida() As Boolean

    End Function

    Private Sub frmciframodelo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing first leaves rchCifra as the only control in picBase.
        frmCifra.picBase.Controls.Clear()
        Cursor.Current = Cursors.WaitCursor
        frmCifra.WindowState = FormWindowState.Maximized
        frmCifra.picBase.Size = frmCifra.ClientSize
        ' picBase becomes ten client heights tall: 700 pixels gives 7000.
        frmCifra.picBase.Height = frmCifra.ClientSize.Height * 10
        ' The box takes picBase's full size, so it shows long, unwrapped text without its own
        ' scroll bars.
        rchCifra.Size = frmCifra.picBase.Size
        rchCifra.ReadOnly = True
        rchCifra.Font = New Font(frmCifra.lblC.Font, FontStyle.Regular)
        frmCifra.picBase.Controls.Add(rchCifra)
        rchCifra.Top = 0
        rchCifra.ScrollBars = RichTextBoxScrollBars.None
        rchCifra.WordWrap = False
        rchCifra.BringToFront()
        rchCifra.Visible = True
        frmCifra.picBase.Visible = True
    End Sub

End Class
