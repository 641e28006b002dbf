<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmissaoPlanilhaCaixa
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
    Friend WithEvents grpDados As System.Windows.Forms.GroupBox
    Public WithEvents btnImprimir As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents txtDataEmissao As System.Windows.Forms.TextBox
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkImprimeBomba As System.Windows.Forms.CheckBox
    Friend WithEvents chkExclusivoConveniencia As System.Windows.Forms.CheckBox
    Friend WithEvents chkExclusivoPosto As System.Windows.Forms.CheckBox
    Friend WithEvents cboSelecionarProduto As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoSubEstoque As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkImprimeSemEstoque As System.Windows.Forms.CheckBox
    Friend WithEvents chkImprimeAberturaBomba As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoPlanilhaCaixa))
        Me.grpDados = New System.Windows.Forms.GroupBox
        Me.chkImprimeSemEstoque = New System.Windows.Forms.CheckBox
        Me.cboTipoSubEstoque = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkImprimeBomba = New System.Windows.Forms.CheckBox
        Me.chkExclusivoConveniencia = New System.Windows.Forms.CheckBox
        Me.chkExclusivoPosto = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboSelecionarProduto = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDataEmissao = New System.Windows.Forms.TextBox
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.btnImprimir = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.chkImprimeAberturaBomba = New System.Windows.Forms.CheckBox
        Me.grpDados.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDados
        '
        Me.grpDados.Controls.Add(Me.chkImprimeAberturaBomba)
        Me.grpDados.Controls.Add(Me.chkImprimeSemEstoque)
        Me.grpDados.Controls.Add(Me.cboTipoSubEstoque)
        Me.grpDados.Controls.Add(Me.Label3)
        Me.grpDados.Controls.Add(Me.chkImprimeBomba)
        Me.grpDados.Controls.Add(Me.chkExclusivoConveniencia)
        Me.grpDados.Controls.Add(Me.chkExclusivoPosto)
        Me.grpDados.Controls.Add(Me.Label2)
        Me.grpDados.Controls.Add(Me.cboSelecionarProduto)
        Me.grpDados.Controls.Add(Me.Label1)
        Me.grpDados.Controls.Add(Me.txtDataEmissao)
        Me.grpDados.Controls.Add(Me._Label3_1)
        Me.grpDados.Location = New System.Drawing.Point(8, 4)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(532, 208)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'chkImprimeSemEstoque
        '
        Me.chkImprimeSemEstoque.Location = New System.Drawing.Point(172, 152)
        Me.chkImprimeSemEstoque.Name = "chkImprimeSemEstoque"
        Me.chkImprimeSemEstoque.Size = New System.Drawing.Size(304, 20)
        Me.chkImprimeSemEstoque.TabIndex = 28
        Me.chkImprimeSemEstoque.Text = "Imprime produtos sem quantidade no estoque"
        '
        'cboTipoSubEstoque
        '
        Me.cboTipoSubEstoque.Location = New System.Drawing.Point(172, 68)
        Me.cboTipoSubEstoque.Name = "cboTipoSubEstoque"
        Me.cboTipoSubEstoque.Size = New System.Drawing.Size(208, 21)
        Me.cboTipoSubEstoque.TabIndex = 27
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(160, 17)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "&Tipo de Sub-Estoque"
        '
        'chkImprimeBomba
        '
        Me.chkImprimeBomba.Location = New System.Drawing.Point(172, 122)
        Me.chkImprimeBomba.Name = "chkImprimeBomba"
        Me.chkImprimeBomba.Size = New System.Drawing.Size(224, 20)
        Me.chkImprimeBomba.TabIndex = 25
        Me.chkImprimeBomba.Text = "Imprime bombas de combustíveis"
        '
        'chkExclusivoConveniencia
        '
        Me.chkExclusivoConveniencia.Location = New System.Drawing.Point(348, 94)
        Me.chkExclusivoConveniencia.Name = "chkExclusivoConveniencia"
        Me.chkExclusivoConveniencia.Size = New System.Drawing.Size(160, 20)
        Me.chkExclusivoConveniencia.TabIndex = 24
        Me.chkExclusivoConveniencia.Text = "Exclusivo da conveniência"
        '
        'chkExclusivoPosto
        '
        Me.chkExclusivoPosto.Location = New System.Drawing.Point(172, 94)
        Me.chkExclusivoPosto.Name = "chkExclusivoPosto"
        Me.chkExclusivoPosto.Size = New System.Drawing.Size(160, 20)
        Me.chkExclusivoPosto.TabIndex = 23
        Me.chkExclusivoPosto.Text = "Exclusivo do posto"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(160, 17)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "&Imprimir produto"
        '
        'cboSelecionarProduto
        '
        Me.cboSelecionarProduto.Location = New System.Drawing.Point(172, 40)
        Me.cboSelecionarProduto.Name = "cboSelecionarProduto"
        Me.cboSelecionarProduto.Size = New System.Drawing.Size(280, 21)
        Me.cboSelecionarProduto.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(160, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "&Selecionar produtos por"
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
        Me.btnImprimir.Location = New System.Drawing.Point(148, 219)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 57
        Me.btnImprimir.Text = "&Imp."
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(304, 219)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 56
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'chkImprimeAberturaBomba
        '
        Me.chkImprimeAberturaBomba.Location = New System.Drawing.Point(172, 180)
        Me.chkImprimeAberturaBomba.Name = "chkImprimeAberturaBomba"
        Me.chkImprimeAberturaBomba.Size = New System.Drawing.Size(224, 20)
        Me.chkImprimeAberturaBomba.TabIndex = 29
        Me.chkImprimeAberturaBomba.Text = "Imprime abertura das bombas"
        '
        'EmissaoPlanilhaCaixa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(548, 282)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmissaoPlanilhaCaixa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão da Planilha de Caixa"
        Me.grpDados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
