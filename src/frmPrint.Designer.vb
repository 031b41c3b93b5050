<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PrintCifra As System.Drawing.Printing.PrintDocument

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PrintPreviewCifra As System.Windows.Forms.PrintPreviewDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPrint))
    Me.PrintCifra = New System.Drawing.Printing.PrintDocument
    Me.PrintPreviewCifra = New System.Windows.Forms.PrintPreviewDialog
    Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
    '
    'PrintCifra
    '
    Me.PrintCifra.DocumentName = "Música convertida"
    '
    'PrintPreviewCifra
    '
    Me.PrintPreviewCifra.AutoScrollMargin = New System.Drawing.Size(0, 0)
    Me.PrintPreviewCifra.AutoScrollMinSize = New System.Drawing.Size(0, 0)
    Me.PrintPreviewCifra.ClientSize = New System.Drawing.Size(400, 300)
    Me.PrintPreviewCifra.Enabled = True
    Me.PrintPreviewCifra.Icon = CType(resources.GetObject("PrintPreviewCifra.Icon"), System.Drawing.Icon)
    Me.PrintPreviewCifra.Location = New System.Drawing.Point(274, 16)
    Me.PrintPreviewCifra.MinimumSize = New System.Drawing.Size(375, 250)
    Me.PrintPreviewCifra.Name = "PrintPreviewCifra"
    Me.PrintPreviewCifra.TransparencyKey = System.Drawing.Color.Empty
    Me.PrintPreviewCifra.Visible = False
    '
    'frmPrint
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(292, 273)
    Me.Name = "frmPrint"
    Me.Text = "frmPrint"

  End Sub

End Class
