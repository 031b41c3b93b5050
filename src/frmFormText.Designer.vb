Partial Public Class frmFormText
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents rchTexto As System.Windows.Forms.RichTextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelecionar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopiar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCortar As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColarTitulo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuColarTexto As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDesfazer As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmFormText))
        Me.rchTexto = New System.Windows.Forms.RichTextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuCopiar = New System.Windows.Forms.MenuItem
        Me.mnuColar = New System.Windows.Forms.MenuItem
        Me.mnuCortar = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuSelecionar = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuColarTitulo = New System.Windows.Forms.MenuItem
        Me.mnuColarTexto = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuDesfazer = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'rchTexto
        '
        Me.rchTexto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rchTexto.Location = New System.Drawing.Point(0, 0)
        Me.rchTexto.Name = "rchTexto"
        Me.rchTexto.Size = New System.Drawing.Size(292, 273)
        Me.rchTexto.TabIndex = 0
        Me.rchTexto.Text = ""
        Me.rchTexto.WordWrap = False
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopiar, Me.mnuColar, Me.mnuCortar, Me.MenuItem4, Me.mnuSelecionar, Me.MenuItem1, Me.mnuColarTitulo, Me.mnuColarTexto, Me.MenuItem2, Me.mnuDesfazer})
        '
        'mnuCopiar
        '
        Me.mnuCopiar.Index = 0
        Me.mnuCopiar.Text = "Copiar"
        '
        'mnuColar
        '
        Me.mnuColar.Index = 1
        Me.mnuColar.Text = "Colar"
        '
        'mnuCortar
        '
        Me.mnuCortar.Index = 2
        Me.mnuCortar.Text = "Cortar"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'mnuSelecionar
        '
        Me.mnuSelecionar.Index = 4
        Me.mnuSelecionar.Text = "Selecionar Tudo"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'mnuColarTitulo
        '
        Me.mnuColarTitulo.Enabled = False
        Me.mnuColarTitulo.Index = 6
        Me.mnuColarTitulo.Text = "Colar em Titulo da Musica"
        '
        'mnuColarTexto
        '
        Me.mnuColarTexto.Enabled = False
        Me.mnuColarTexto.Index = 7
        Me.mnuColarTexto.Text = "Colar em Texto a ser Convertido"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "-"
        '
        'mnuDesfazer
        '
        Me.mnuDesfazer.Index = 9
        Me.mnuDesfazer.Text = "Desfazer"
        '
        'frmFormText
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 15)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.Controls.Add(Me.rchTexto)
        Me.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmFormText"
        Me.Text = "frmFormText"
        Me.ResumeLayout(False)

    End Sub

End Class
