Partial Class frmAnotar
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Items.AddRange(New Object() {"1.OKOKOKOKOKPermitir mudar música inicial", "10.OKOKOKOKOKOKOKEditar/SelecionarTudo  ", "11.OKOKOKOKOKOK MouseClickRight:  PopUpEdit", "falta mudar o Cursor quando OVER ContextMenu", "7.OKOKOKOKOKOKNovo-Abrir  restaurar tamanhos dos MdiFilhos", "5.OKOKOKOKOKSalvar Apenas- 1.TextoOriginal  2.Título 3.Convertida( incluindo ", "as mudanças via DragDrop)", "", "", "2.Registro e Serial", "3.Imprimir", "4.O que fazer com btnPesquisar", "6.Posicionar cifras em Drop", "8.Permitir arquivos TXT, CFR e OUTROS de texto como .DOC", "9.Mais uma para CGHelp: Onde conseguir as músicas (Google, Yahoo...)", "12.frmFormText-ao colar algum texto não habilita Converter", "13.Add figura de cifra-avisar para salvar", "14.frmTexto-titulo não está correto"})
        Me.ListBox1.Location = New System.Drawing.Point(8, 24)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(448, 303)
        Me.ListBox1.TabIndex = 0
        '
        'frmAnotar
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(488, 333)
        Me.Controls.Add(Me.ListBox1)
        Me.Name = "frmAnotar"
        Me.Text = "frmAnotar"
        Me.ResumeLayout(False)

    End Sub

End Class
