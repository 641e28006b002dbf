<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmissaoEspelhoNfProduto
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

    Friend WithEvents grpDados As System.Windows.Forms.GroupBox
    Public WithEvents btnImprimir As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents txtDataEmissao As System.Windows.Forms.TextBox
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Friend WithEvents dtgDados As sgp_cadastro.DataGridTeste
    Friend WithEvents btnDescmarcaTudo As System.Windows.Forms.Button
    Friend WithEvents btnMarcaTudo As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoEspelhoNfProduto))
        Me.grpDados = New System.Windows.Forms.GroupBox
        Me.btnDescmarcaTudo = New System.Windows.Forms.Button
        Me.btnMarcaTudo = New System.Windows.Forms.Button
        Me.dtgDados = New sgp_cadastro.DataGridTeste
        Me.txtDataEmissao = New System.Windows.Forms.TextBox
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.btnImprimir = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.grpDados.SuspendLayout()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDados
        '
        Me.grpDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpDados.Controls.Add(Me.btnDescmarcaTudo)
        Me.grpDados.Controls.Add(Me.btnMarcaTudo)
        Me.grpDados.Controls.Add(Me.dtgDados)
        Me.grpDados.Controls.Add(Me.txtDataEmissao)
        Me.grpDados.Controls.Add(Me._Label3_1)
        Me.grpDados.Location = New System.Drawing.Point(8, 4)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(608, 320)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'btnDescmarcaTudo
        '
        Me.btnDescmarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDescmarcaTudo.Location = New System.Drawing.Point(504, 16)
        Me.btnDescmarcaTudo.Name = "btnDescmarcaTudo"
        Me.btnDescmarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnDescmarcaTudo.TabIndex = 22
        Me.btnDescmarcaTudo.Text = "Desmarca &Todos"
        '
        'btnMarcaTudo
        '
        Me.btnMarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMarcaTudo.Location = New System.Drawing.Point(376, 16)
        Me.btnMarcaTudo.Name = "btnMarcaTudo"
        Me.btnMarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnMarcaTudo.TabIndex = 21
        Me.btnMarcaTudo.Text = "&Marca Todos"
        '
        'dtgDados
        '
        Me.dtgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtgDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dtgDados.CaptionVisible = False
        Me.dtgDados.DataMember = ""
        Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgDados.Location = New System.Drawing.Point(4, 40)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.Size = New System.Drawing.Size(600, 276)
        Me.dtgDados.TabIndex = 20
        '
        'txtDataEmissao
        '
        Me.txtDataEmissao.AcceptsReturn = True
        Me.txtDataEmissao.AutoSize = False
        Me.txtDataEmissao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataEmissao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataEmissao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataEmissao.Location = New System.Drawing.Point(172, 16)
        Me.txtDataEmissao.MaxLength = 10
        Me.txtDataEmissao.Name = "txtDataEmissao"
        Me.txtDataEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataEmissao.Size = New System.Drawing.Size(73, 19)
        Me.txtDataEmissao.TabIndex = 19
        Me.txtDataEmissao.Text = ""
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_1.Location = New System.Drawing.Point(8, 16)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(160, 17)
        Me._Label3_1.TabIndex = 18
        Me._Label3_1.Text = "Data da &emissão"
        '
        'btnImprimir
        '
        Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(148, 331)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 57
        Me.btnImprimir.Text = "&Imp."
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(380, 331)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 56
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'EmissaoEspelhoNfProduto
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 394)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmissaoEspelhoNfProduto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão do Espelho de NF de Produto"
        Me.grpDados.ResumeLayout(False)
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
