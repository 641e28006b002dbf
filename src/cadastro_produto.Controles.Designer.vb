Partial Friend Class cadastro_produto
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_produto))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpbDados = New System.Windows.Forms.GroupBox
        Me.rbtComissaoValor = New System.Windows.Forms.RadioButton
        Me.rbtComissaoPercentual = New System.Windows.Forms.RadioButton
        Me.txtPercentualComissao = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.chbImprimeCupomFiscal = New System.Windows.Forms.CheckBox
        Me.txtDescontoEspecial = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboTCS = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboCombustivel = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDataAcerto = New System.Windows.Forms.TextBox
        Me.txtDataUltimaCompra = New System.Windows.Forms.TextBox
        Me.cboAliquota = New System.Windows.Forms.ComboBox
        Me.cboSubGrupo = New System.Windows.Forms.ComboBox
        Me.cboGrupo = New System.Windows.Forms.ComboBox
        Me.chkExclusivoPosto = New System.Windows.Forms.CheckBox
        Me.chkExclusivoLoja = New System.Windows.Forms.CheckBox
        Me.txt_margem_lucro_desejada = New System.Windows.Forms.TextBox
        Me.chk_inativo = New System.Windows.Forms.CheckBox
        Me.chk_comissao = New System.Windows.Forms.CheckBox
        Me.txt_preco_venda = New System.Windows.Forms.TextBox
        Me.txt_unidade = New System.Windows.Forms.TextBox
        Me.txt_nome = New System.Windows.Forms.TextBox
        Me.txt_preco_custo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me._Label3_6 = New System.Windows.Forms.Label
        Me._Label3_5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_codigo_barra = New System.Windows.Forms.TextBox
        Me.txt_codigo = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me.grpbMove = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.grpbCodigo = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grpbDadosEstoque = New System.Windows.Forms.GroupBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txt_quantidade_maxima = New System.Windows.Forms.TextBox
        Me.txt_quantidade_minima = New System.Windows.Forms.TextBox
        Me.lbl_quantidade_estoque = New System.Windows.Forms.Label
        Me._Label3_4 = New System.Windows.Forms.Label
        Me._Label3_3 = New System.Windows.Forms.Label
        Me._Label3_0 = New System.Windows.Forms.Label
        Me.dtgEstoque = New sgp_cadastro.DataGridTeste
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grpbNFe = New System.Windows.Forms.GroupBox
        Me.txtCodigoANP = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtCodigoNCM = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtCstPis = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtCstCofins = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCstIpi = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtCstIcms = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtCEST = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.grpbDados.SuspendLayout()
        Me.grpbMove.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpbCodigo.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpbDadosEstoque.SuspendLayout()
        CType(Me.dtgEstoque, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.grpbNFe.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(4, 491)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 37
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
        '
        'btnAlterar
        '
        Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
        Me.btnAlterar.Location = New System.Drawing.Point(64, 491)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 38
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
        '
        'btnExcluir
        '
        Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
        Me.btnExcluir.Location = New System.Drawing.Point(124, 491)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 39
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
        '
        'btnPesquisa
        '
        Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
        Me.btnPesquisa.Location = New System.Drawing.Point(184, 491)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 40
        Me.btnPesquisa.Text = "&Pesq."
        Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa um registro específico.")
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(244, 491)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 41
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
        '
        'btnProximo
        '
        Me.btnProximo.BackColor = System.Drawing.SystemColors.Control
        Me.btnProximo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnProximo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProximo.Image = CType(resources.GetObject("btnProximo.Image"), System.Drawing.Image)
        Me.btnProximo.Location = New System.Drawing.Point(80, 16)
        Me.btnProximo.Name = "btnProximo"
        Me.btnProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnProximo.Size = New System.Drawing.Size(25, 41)
        Me.btnProximo.TabIndex = 45
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
        '
        'btnAnterior
        '
        Me.btnAnterior.BackColor = System.Drawing.SystemColors.Control
        Me.btnAnterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAnterior.Image = CType(resources.GetObject("btnAnterior.Image"), System.Drawing.Image)
        Me.btnAnterior.Location = New System.Drawing.Point(40, 16)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAnterior.Size = New System.Drawing.Size(25, 41)
        Me.btnAnterior.TabIndex = 44
        Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAnterior, "Vai para o registro anterior.")
        '
        'btnUltimo
        '
        Me.btnUltimo.BackColor = System.Drawing.SystemColors.Control
        Me.btnUltimo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUltimo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUltimo.Image = CType(resources.GetObject("btnUltimo.Image"), System.Drawing.Image)
        Me.btnUltimo.Location = New System.Drawing.Point(112, 16)
        Me.btnUltimo.Name = "btnUltimo"
        Me.btnUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUltimo.Size = New System.Drawing.Size(25, 41)
        Me.btnUltimo.TabIndex = 46
        Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnUltimo, "Vai para o último registro.")
        '
        'btnPrimeiro
        '
        Me.btnPrimeiro.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrimeiro.Image = CType(resources.GetObject("btnPrimeiro.Image"), System.Drawing.Image)
        Me.btnPrimeiro.Location = New System.Drawing.Point(8, 16)
        Me.btnPrimeiro.Name = "btnPrimeiro"
        Me.btnPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrimeiro.Size = New System.Drawing.Size(25, 41)
        Me.btnPrimeiro.TabIndex = 43
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(415, 491)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 36
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(355, 491)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 35
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
        '
        'grpbDados
        '
        Me.grpbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grpbDados.Controls.Add(Me.rbtComissaoValor)
        Me.grpbDados.Controls.Add(Me.rbtComissaoPercentual)
        Me.grpbDados.Controls.Add(Me.txtPercentualComissao)
        Me.grpbDados.Controls.Add(Me.Label14)
        Me.grpbDados.Controls.Add(Me.chbImprimeCupomFiscal)
        Me.grpbDados.Controls.Add(Me.txtDescontoEspecial)
        Me.grpbDados.Controls.Add(Me.Label13)
        Me.grpbDados.Controls.Add(Me.cboTCS)
        Me.grpbDados.Controls.Add(Me.Label11)
        Me.grpbDados.Controls.Add(Me.cboCombustivel)
        Me.grpbDados.Controls.Add(Me.Label10)
        Me.grpbDados.Controls.Add(Me.txtDataAcerto)
        Me.grpbDados.Controls.Add(Me.txtDataUltimaCompra)
        Me.grpbDados.Controls.Add(Me.cboAliquota)
        Me.grpbDados.Controls.Add(Me.cboSubGrupo)
        Me.grpbDados.Controls.Add(Me.cboGrupo)
        Me.grpbDados.Controls.Add(Me.chkExclusivoPosto)
        Me.grpbDados.Controls.Add(Me.chkExclusivoLoja)
        Me.grpbDados.Controls.Add(Me.txt_margem_lucro_desejada)
        Me.grpbDados.Controls.Add(Me.chk_inativo)
        Me.grpbDados.Controls.Add(Me.chk_comissao)
        Me.grpbDados.Controls.Add(Me.txt_preco_venda)
        Me.grpbDados.Controls.Add(Me.txt_unidade)
        Me.grpbDados.Controls.Add(Me.txt_nome)
        Me.grpbDados.Controls.Add(Me.txt_preco_custo)
        Me.grpbDados.Controls.Add(Me.Label8)
        Me.grpbDados.Controls.Add(Me._Label3_6)
        Me.grpbDados.Controls.Add(Me._Label3_5)
        Me.grpbDados.Controls.Add(Me.Label7)
        Me.grpbDados.Controls.Add(Me.Label6)
        Me.grpbDados.Controls.Add(Me._Label3_1)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me.Label1)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Enabled = False
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(4, 4)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(452, 408)
        Me.grpbDados.TabIndex = 5
        Me.grpbDados.TabStop = False
        '
        'rbtComissaoValor
        '
        Me.rbtComissaoValor.Checked = True
        Me.rbtComissaoValor.Location = New System.Drawing.Point(132, 260)
        Me.rbtComissaoValor.Name = "rbtComissaoValor"
        Me.rbtComissaoValor.Size = New System.Drawing.Size(116, 20)
        Me.rbtComissaoValor.TabIndex = 28
        Me.rbtComissaoValor.TabStop = True
        Me.rbtComissaoValor.Text = "Comissão em R$"
        '
        'rbtComissaoPercentual
        '
        Me.rbtComissaoPercentual.Location = New System.Drawing.Point(8, 260)
        Me.rbtComissaoPercentual.Name = "rbtComissaoPercentual"
        Me.rbtComissaoPercentual.Size = New System.Drawing.Size(116, 20)
        Me.rbtComissaoPercentual.TabIndex = 27
        Me.rbtComissaoPercentual.Text = "Comissão em %"
        '
        'txtPercentualComissao
        '
        Me.txtPercentualComissao.AcceptsReturn = True
        Me.txtPercentualComissao.AutoSize = False
        Me.txtPercentualComissao.BackColor = System.Drawing.SystemColors.Window
        Me.txtPercentualComissao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPercentualComissao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPercentualComissao.Location = New System.Drawing.Point(370, 260)
        Me.txtPercentualComissao.MaxLength = 6
        Me.txtPercentualComissao.Name = "txtPercentualComissao"
        Me.txtPercentualComissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPercentualComissao.Size = New System.Drawing.Size(76, 19)
        Me.txtPercentualComissao.TabIndex = 30
        Me.txtPercentualComissao.Text = ""
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(280, 260)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(88, 21)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "Comissão"
        '
        'chbImprimeCupomFiscal
        '
        Me.chbImprimeCupomFiscal.BackColor = System.Drawing.SystemColors.Control
        Me.chbImprimeCupomFiscal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbImprimeCupomFiscal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbImprimeCupomFiscal.Location = New System.Drawing.Point(8, 236)
        Me.chbImprimeCupomFiscal.Name = "chbImprimeCupomFiscal"
        Me.chbImprimeCupomFiscal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbImprimeCupomFiscal.Size = New System.Drawing.Size(136, 17)
        Me.chbImprimeCupomFiscal.TabIndex = 26
        Me.chbImprimeCupomFiscal.Text = "Imprime Cupom Fiscal"
        '
        'txtDescontoEspecial
        '
        Me.txtDescontoEspecial.AcceptsReturn = True
        Me.txtDescontoEspecial.AutoSize = False
        Me.txtDescontoEspecial.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescontoEspecial.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescontoEspecial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescontoEspecial.Location = New System.Drawing.Point(372, 160)
        Me.txtDescontoEspecial.MaxLength = 6
        Me.txtDescontoEspecial.Name = "txtDescontoEspecial"
        Me.txtDescontoEspecial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescontoEspecial.Size = New System.Drawing.Size(73, 19)
        Me.txtDescontoEspecial.TabIndex = 23
        Me.txtDescontoEspecial.Text = ""
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(232, 160)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(137, 21)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Desconto Especial"
        '
        'cboTCS
        '
        Me.cboTCS.BackColor = System.Drawing.SystemColors.Window
        Me.cboTCS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTCS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTCS.Location = New System.Drawing.Point(116, 340)
        Me.cboTCS.Name = "cboTCS"
        Me.cboTCS.Size = New System.Drawing.Size(328, 21)
        Me.cboTCS.TabIndex = 38
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 340)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(105, 21)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Códito TC Smart"
        '
        'cboCombustivel
        '
        Me.cboCombustivel.BackColor = System.Drawing.SystemColors.Window
        Me.cboCombustivel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCombustivel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCombustivel.Location = New System.Drawing.Point(116, 312)
        Me.cboCombustivel.Name = "cboCombustivel"
        Me.cboCombustivel.Size = New System.Drawing.Size(328, 21)
        Me.cboCombustivel.TabIndex = 36
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 312)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(105, 21)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Co&mbustível"
        '
        'txtDataAcerto
        '
        Me.txtDataAcerto.Location = New System.Drawing.Point(370, 284)
        Me.txtDataAcerto.Name = "txtDataAcerto"
        Me.txtDataAcerto.Size = New System.Drawing.Size(76, 20)
        Me.txtDataAcerto.TabIndex = 34
        Me.txtDataAcerto.Text = ""
        '
        'txtDataUltimaCompra
        '
        Me.txtDataUltimaCompra.Location = New System.Drawing.Point(116, 284)
        Me.txtDataUltimaCompra.Name = "txtDataUltimaCompra"
        Me.txtDataUltimaCompra.Size = New System.Drawing.Size(76, 20)
        Me.txtDataUltimaCompra.TabIndex = 32
        Me.txtDataUltimaCompra.Text = ""
        '
        'cboAliquota
        '
        Me.cboAliquota.BackColor = System.Drawing.SystemColors.Window
        Me.cboAliquota.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAliquota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAliquota.Location = New System.Drawing.Point(116, 112)
        Me.cboAliquota.Name = "cboAliquota"
        Me.cboAliquota.Size = New System.Drawing.Size(328, 21)
        Me.cboAliquota.TabIndex = 15
        '
        'cboSubGrupo
        '
        Me.cboSubGrupo.BackColor = System.Drawing.SystemColors.Window
        Me.cboSubGrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubGrupo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSubGrupo.Location = New System.Drawing.Point(116, 88)
        Me.cboSubGrupo.Name = "cboSubGrupo"
        Me.cboSubGrupo.Size = New System.Drawing.Size(328, 21)
        Me.cboSubGrupo.TabIndex = 13
        '
        'cboGrupo
        '
        Me.cboGrupo.BackColor = System.Drawing.SystemColors.Window
        Me.cboGrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGrupo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGrupo.Location = New System.Drawing.Point(116, 64)
        Me.cboGrupo.Name = "cboGrupo"
        Me.cboGrupo.Size = New System.Drawing.Size(328, 21)
        Me.cboGrupo.TabIndex = 11
        '
        'chkExclusivoPosto
        '
        Me.chkExclusivoPosto.BackColor = System.Drawing.SystemColors.Control
        Me.chkExclusivoPosto.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExclusivoPosto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExclusivoPosto.Location = New System.Drawing.Point(8, 188)
        Me.chkExclusivoPosto.Name = "chkExclusivoPosto"
        Me.chkExclusivoPosto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExclusivoPosto.Size = New System.Drawing.Size(136, 17)
        Me.chkExclusivoPosto.TabIndex = 22
        Me.chkExclusivoPosto.Text = "Exclusivo Posto"
        '
        'chkExclusivoLoja
        '
        Me.chkExclusivoLoja.BackColor = System.Drawing.SystemColors.Control
        Me.chkExclusivoLoja.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExclusivoLoja.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExclusivoLoja.Location = New System.Drawing.Point(312, 188)
        Me.chkExclusivoLoja.Name = "chkExclusivoLoja"
        Me.chkExclusivoLoja.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExclusivoLoja.Size = New System.Drawing.Size(136, 17)
        Me.chkExclusivoLoja.TabIndex = 23
        Me.chkExclusivoLoja.Text = "Exclusivo Loja"
        '
        'txt_margem_lucro_desejada
        '
        Me.txt_margem_lucro_desejada.AcceptsReturn = True
        Me.txt_margem_lucro_desejada.AutoSize = False
        Me.txt_margem_lucro_desejada.BackColor = System.Drawing.SystemColors.Window
        Me.txt_margem_lucro_desejada.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_margem_lucro_desejada.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_margem_lucro_desejada.Location = New System.Drawing.Point(372, 136)
        Me.txt_margem_lucro_desejada.MaxLength = 6
        Me.txt_margem_lucro_desejada.Name = "txt_margem_lucro_desejada"
        Me.txt_margem_lucro_desejada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_margem_lucro_desejada.Size = New System.Drawing.Size(73, 19)
        Me.txt_margem_lucro_desejada.TabIndex = 19
        Me.txt_margem_lucro_desejada.Text = ""
        '
        'chk_inativo
        '
        Me.chk_inativo.BackColor = System.Drawing.SystemColors.Control
        Me.chk_inativo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_inativo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_inativo.Location = New System.Drawing.Point(8, 212)
        Me.chk_inativo.Name = "chk_inativo"
        Me.chk_inativo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_inativo.Size = New System.Drawing.Size(136, 17)
        Me.chk_inativo.TabIndex = 24
        Me.chk_inativo.Text = "Produto &Inativo"
        '
        'chk_comissao
        '
        Me.chk_comissao.BackColor = System.Drawing.SystemColors.Control
        Me.chk_comissao.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_comissao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_comissao.Location = New System.Drawing.Point(312, 212)
        Me.chk_comissao.Name = "chk_comissao"
        Me.chk_comissao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_comissao.Size = New System.Drawing.Size(133, 17)
        Me.chk_comissao.TabIndex = 25
        Me.chk_comissao.Text = "&Produto c/ comissão"
        '
        'txt_preco_venda
        '
        Me.txt_preco_venda.AcceptsReturn = True
        Me.txt_preco_venda.AutoSize = False
        Me.txt_preco_venda.BackColor = System.Drawing.SystemColors.Window
        Me.txt_preco_venda.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_preco_venda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_preco_venda.Location = New System.Drawing.Point(116, 160)
        Me.txt_preco_venda.MaxLength = 13
        Me.txt_preco_venda.Name = "txt_preco_venda"
        Me.txt_preco_venda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_preco_venda.Size = New System.Drawing.Size(73, 19)
        Me.txt_preco_venda.TabIndex = 21
        Me.txt_preco_venda.Text = ""
        '
        'txt_unidade
        '
        Me.txt_unidade.AcceptsReturn = True
        Me.txt_unidade.AutoSize = False
        Me.txt_unidade.BackColor = System.Drawing.SystemColors.Window
        Me.txt_unidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_unidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_unidade.Location = New System.Drawing.Point(116, 40)
        Me.txt_unidade.MaxLength = 3
        Me.txt_unidade.Name = "txt_unidade"
        Me.txt_unidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_unidade.Size = New System.Drawing.Size(29, 19)
        Me.txt_unidade.TabIndex = 9
        Me.txt_unidade.Text = ""
        '
        'txt_nome
        '
        Me.txt_nome.AcceptsReturn = True
        Me.txt_nome.AutoSize = False
        Me.txt_nome.BackColor = System.Drawing.SystemColors.Window
        Me.txt_nome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_nome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_nome.Location = New System.Drawing.Point(116, 16)
        Me.txt_nome.MaxLength = 40
        Me.txt_nome.Name = "txt_nome"
        Me.txt_nome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_nome.Size = New System.Drawing.Size(329, 19)
        Me.txt_nome.TabIndex = 7
        Me.txt_nome.Text = ""
        '
        'txt_preco_custo
        '
        Me.txt_preco_custo.AcceptsReturn = True
        Me.txt_preco_custo.AutoSize = False
        Me.txt_preco_custo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_preco_custo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_preco_custo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_preco_custo.Location = New System.Drawing.Point(116, 136)
        Me.txt_preco_custo.MaxLength = 13
        Me.txt_preco_custo.Name = "txt_preco_custo"
        Me.txt_preco_custo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_preco_custo.Size = New System.Drawing.Size(73, 19)
        Me.txt_preco_custo.TabIndex = 17
        Me.txt_preco_custo.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(232, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(137, 21)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Margem Lucro Desejada"
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_6, CType(6, Short))
        Me._Label3_6.Location = New System.Drawing.Point(8, 88)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(105, 21)
        Me._Label3_6.TabIndex = 12
        Me._Label3_6.Text = "Sub-Grupo"
        '
        '_Label3_5
        '
        Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_5, CType(5, Short))
        Me._Label3_5.Location = New System.Drawing.Point(8, 112)
        Me._Label3_5.Name = "_Label3_5"
        Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_5.Size = New System.Drawing.Size(105, 21)
        Me._Label3_5.TabIndex = 14
        Me._Label3_5.Text = "Alíquo&ta"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(105, 21)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Preço de &Venda"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "&Unidade"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(8, 64)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(105, 21)
        Me._Label3_1.TabIndex = 10
        Me._Label3_1.Text = "&Grupo"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(105, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "&Nome"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 284)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(105, 21)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "&Data última Compra"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(234, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(132, 21)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Data &Acerto"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 21)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Preço de C&usto"
        '
        'txt_codigo_barra
        '
        Me.txt_codigo_barra.AcceptsReturn = True
        Me.txt_codigo_barra.AutoSize = False
        Me.txt_codigo_barra.BackColor = System.Drawing.SystemColors.Window
        Me.txt_codigo_barra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_codigo_barra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_codigo_barra.Location = New System.Drawing.Point(308, 12)
        Me.txt_codigo_barra.MaxLength = 18
        Me.txt_codigo_barra.Name = "txt_codigo_barra"
        Me.txt_codigo_barra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_codigo_barra.Size = New System.Drawing.Size(136, 20)
        Me.txt_codigo_barra.TabIndex = 4
        Me.txt_codigo_barra.Text = ""
        '
        'txt_codigo
        '
        Me.txt_codigo.AcceptsReturn = True
        Me.txt_codigo.AutoSize = False
        Me.txt_codigo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_codigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_codigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_codigo.Location = New System.Drawing.Point(116, 12)
        Me.txt_codigo.MaxLength = 5
        Me.txt_codigo.Name = "txt_codigo"
        Me.txt_codigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_codigo.Size = New System.Drawing.Size(48, 20)
        Me.txt_codigo.TabIndex = 2
        Me.txt_codigo.Text = ""
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(212, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(89, 20)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Código de Barra"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(4, 12)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(105, 20)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Código do P&roduto"
        '
        'grpbMove
        '
        Me.grpbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbMove.BackColor = System.Drawing.SystemColors.Control
        Me.grpbMove.Controls.Add(Me.btnProximo)
        Me.grpbMove.Controls.Add(Me.btnAnterior)
        Me.grpbMove.Controls.Add(Me.btnUltimo)
        Me.grpbMove.Controls.Add(Me.btnPrimeiro)
        Me.grpbMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbMove.Location = New System.Drawing.Point(323, 483)
        Me.grpbMove.Name = "grpbMove"
        Me.grpbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbMove.Size = New System.Drawing.Size(145, 65)
        Me.grpbMove.TabIndex = 42
        Me.grpbMove.TabStop = False
        '
        'grpbCodigo
        '
        Me.grpbCodigo.Controls.Add(Me.txt_codigo_barra)
        Me.grpbCodigo.Controls.Add(Me.txt_codigo)
        Me.grpbCodigo.Controls.Add(Me.Label9)
        Me.grpbCodigo.Controls.Add(Me._Label3_2)
        Me.grpbCodigo.Location = New System.Drawing.Point(4, 4)
        Me.grpbCodigo.Name = "grpbCodigo"
        Me.grpbCodigo.Size = New System.Drawing.Size(452, 40)
        Me.grpbCodigo.TabIndex = 0
        Me.grpbCodigo.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(4, 44)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(464, 440)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpbDados)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(456, 414)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Dados Principal"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grpbDadosEstoque)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(456, 414)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Estoque"
        '
        'grpbDadosEstoque
        '
        Me.grpbDadosEstoque.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbDadosEstoque.Controls.Add(Me.Label12)
        Me.grpbDadosEstoque.Controls.Add(Me.txt_quantidade_maxima)
        Me.grpbDadosEstoque.Controls.Add(Me.txt_quantidade_minima)
        Me.grpbDadosEstoque.Controls.Add(Me.lbl_quantidade_estoque)
        Me.grpbDadosEstoque.Controls.Add(Me._Label3_4)
        Me.grpbDadosEstoque.Controls.Add(Me._Label3_3)
        Me.grpbDadosEstoque.Controls.Add(Me._Label3_0)
        Me.grpbDadosEstoque.Controls.Add(Me.dtgEstoque)
        Me.grpbDadosEstoque.Enabled = False
        Me.grpbDadosEstoque.Location = New System.Drawing.Point(4, 4)
        Me.grpbDadosEstoque.Name = "grpbDadosEstoque"
        Me.grpbDadosEstoque.Size = New System.Drawing.Size(452, 408)
        Me.grpbDadosEstoque.TabIndex = 0
        Me.grpbDadosEstoque.TabStop = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 76)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(432, 16)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Estoque Padrão por Departamento"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt_quantidade_maxima
        '
        Me.txt_quantidade_maxima.AcceptsReturn = True
        Me.txt_quantidade_maxima.AutoSize = False
        Me.txt_quantidade_maxima.BackColor = System.Drawing.SystemColors.Window
        Me.txt_quantidade_maxima.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_quantidade_maxima.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_quantidade_maxima.Location = New System.Drawing.Point(372, 16)
        Me.txt_quantidade_maxima.MaxLength = 13
        Me.txt_quantidade_maxima.Name = "txt_quantidade_maxima"
        Me.txt_quantidade_maxima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_quantidade_maxima.Size = New System.Drawing.Size(73, 19)
        Me.txt_quantidade_maxima.TabIndex = 4
        Me.txt_quantidade_maxima.Text = ""
        '
        'txt_quantidade_minima
        '
        Me.txt_quantidade_minima.AcceptsReturn = True
        Me.txt_quantidade_minima.AutoSize = False
        Me.txt_quantidade_minima.BackColor = System.Drawing.SystemColors.Window
        Me.txt_quantidade_minima.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_quantidade_minima.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_quantidade_minima.Location = New System.Drawing.Point(116, 16)
        Me.txt_quantidade_minima.MaxLength = 13
        Me.txt_quantidade_minima.Name = "txt_quantidade_minima"
        Me.txt_quantidade_minima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_quantidade_minima.Size = New System.Drawing.Size(73, 19)
        Me.txt_quantidade_minima.TabIndex = 2
        Me.txt_quantidade_minima.Text = ""
        '
        'lbl_quantidade_estoque
        '
        Me.lbl_quantidade_estoque.BackColor = System.Drawing.Color.White
        Me.lbl_quantidade_estoque.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_quantidade_estoque.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_quantidade_estoque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_quantidade_estoque.Location = New System.Drawing.Point(116, 40)
        Me.lbl_quantidade_estoque.Name = "lbl_quantidade_estoque"
        Me.lbl_quantidade_estoque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_quantidade_estoque.Size = New System.Drawing.Size(73, 20)
        Me.lbl_quantidade_estoque.TabIndex = 6
        '
        '_Label3_4
        '
        Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_4.Location = New System.Drawing.Point(8, 40)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(105, 21)
        Me._Label3_4.TabIndex = 5
        Me._Label3_4.Text = "Quant. em Estoque"
        '
        '_Label3_3
        '
        Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_3.Location = New System.Drawing.Point(232, 16)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(136, 21)
        Me._Label3_3.TabIndex = 3
        Me._Label3_3.Text = "Quantidade &Máxima"
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_0.Location = New System.Drawing.Point(8, 16)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(105, 21)
        Me._Label3_0.TabIndex = 1
        Me._Label3_0.Text = "&Quantidade Mínima"
        '
        'dtgEstoque
        '
        Me.dtgEstoque.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtgEstoque.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgEstoque.CaptionVisible = False
        Me.dtgEstoque.DataMember = ""
        Me.dtgEstoque.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgEstoque.Location = New System.Drawing.Point(8, 96)
        Me.dtgEstoque.Name = "dtgEstoque"
        Me.dtgEstoque.Size = New System.Drawing.Size(440, 308)
        Me.dtgEstoque.TabIndex = 7
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grpbNFe)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(456, 414)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "NF-e"
        '
        'grpbNFe
        '
        Me.grpbNFe.Controls.Add(Me.txtCEST)
        Me.grpbNFe.Controls.Add(Me.Label21)
        Me.grpbNFe.Controls.Add(Me.txtCodigoANP)
        Me.grpbNFe.Controls.Add(Me.Label20)
        Me.grpbNFe.Controls.Add(Me.txtCodigoNCM)
        Me.grpbNFe.Controls.Add(Me.Label19)
        Me.grpbNFe.Controls.Add(Me.txtCstPis)
        Me.grpbNFe.Controls.Add(Me.Label18)
        Me.grpbNFe.Controls.Add(Me.txtCstCofins)
        Me.grpbNFe.Controls.Add(Me.Label17)
        Me.grpbNFe.Controls.Add(Me.txtCstIpi)
        Me.grpbNFe.Controls.Add(Me.Label16)
        Me.grpbNFe.Controls.Add(Me.txtCstIcms)
        Me.grpbNFe.Controls.Add(Me.Label15)
        Me.grpbNFe.Location = New System.Drawing.Point(4, 4)
        Me.grpbNFe.Name = "grpbNFe"
        Me.grpbNFe.Size = New System.Drawing.Size(452, 368)
        Me.grpbNFe.TabIndex = 0
        Me.grpbNFe.TabStop = False
        '
        'txtCodigoANP
        '
        Me.txtCodigoANP.AcceptsReturn = True
        Me.txtCodigoANP.AutoSize = False
        Me.txtCodigoANP.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoANP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoANP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoANP.Location = New System.Drawing.Point(116, 136)
        Me.txtCodigoANP.MaxLength = 20
        Me.txtCodigoANP.Name = "txtCodigoANP"
        Me.txtCodigoANP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoANP.Size = New System.Drawing.Size(176, 19)
        Me.txtCodigoANP.TabIndex = 12
        Me.txtCodigoANP.Text = ""
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 136)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(105, 21)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Codigo ANP"
        '
        'txtCodigoNCM
        '
        Me.txtCodigoNCM.AcceptsReturn = True
        Me.txtCodigoNCM.AutoSize = False
        Me.txtCodigoNCM.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoNCM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoNCM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoNCM.Location = New System.Drawing.Point(116, 112)
        Me.txtCodigoNCM.MaxLength = 20
        Me.txtCodigoNCM.Name = "txtCodigoNCM"
        Me.txtCodigoNCM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoNCM.Size = New System.Drawing.Size(176, 19)
        Me.txtCodigoNCM.TabIndex = 10
        Me.txtCodigoNCM.Text = ""
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 112)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(105, 21)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Codigo NCM"
        '
        'txtCstPis
        '
        Me.txtCstPis.AcceptsReturn = True
        Me.txtCstPis.AutoSize = False
        Me.txtCstPis.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstPis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstPis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstPis.Location = New System.Drawing.Point(116, 88)
        Me.txtCstPis.MaxLength = 2
        Me.txtCstPis.Name = "txtCstPis"
        Me.txtCstPis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstPis.Size = New System.Drawing.Size(32, 19)
        Me.txtCstPis.TabIndex = 8
        Me.txtCstPis.Text = ""
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 88)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(105, 21)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "CST Pis"
        '
        'txtCstCofins
        '
        Me.txtCstCofins.AcceptsReturn = True
        Me.txtCstCofins.AutoSize = False
        Me.txtCstCofins.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstCofins.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstCofins.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstCofins.Location = New System.Drawing.Point(116, 64)
        Me.txtCstCofins.MaxLength = 2
        Me.txtCstCofins.Name = "txtCstCofins"
        Me.txtCstCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstCofins.Size = New System.Drawing.Size(32, 19)
        Me.txtCstCofins.TabIndex = 6
        Me.txtCstCofins.Text = ""
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(105, 21)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "CST Cofins"
        '
        'txtCstIpi
        '
        Me.txtCstIpi.AcceptsReturn = True
        Me.txtCstIpi.AutoSize = False
        Me.txtCstIpi.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstIpi.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstIpi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstIpi.Location = New System.Drawing.Point(116, 40)
        Me.txtCstIpi.MaxLength = 2
        Me.txtCstIpi.Name = "txtCstIpi"
        Me.txtCstIpi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstIpi.Size = New System.Drawing.Size(32, 19)
        Me.txtCstIpi.TabIndex = 4
        Me.txtCstIpi.Text = ""
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(105, 21)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "CST Ipi"
        '
        'txtCstIcms
        '
        Me.txtCstIcms.AcceptsReturn = True
        Me.txtCstIcms.AutoSize = False
        Me.txtCstIcms.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstIcms.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstIcms.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstIcms.Location = New System.Drawing.Point(116, 16)
        Me.txtCstIcms.MaxLength = 3
        Me.txtCstIcms.Name = "txtCstIcms"
        Me.txtCstIcms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstIcms.Size = New System.Drawing.Size(40, 19)
        Me.txtCstIcms.TabIndex = 2
        Me.txtCstIcms.Text = ""
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(105, 21)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "CST Icms"
        '
        'txtCEST
        '
        Me.txtCEST.AcceptsReturn = True
        Me.txtCEST.AutoSize = False
        Me.txtCEST.BackColor = System.Drawing.SystemColors.Window
        Me.txtCEST.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCEST.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCEST.Location = New System.Drawing.Point(116, 160)
        Me.txtCEST.MaxLength = 20
        Me.txtCEST.Name = "txtCEST"
        Me.txtCEST.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCEST.Size = New System.Drawing.Size(176, 19)
        Me.txtCEST.TabIndex = 14
        Me.txtCEST.Text = ""
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 160)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(108, 21)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "CEST"
        '
        'cadastro_produto
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(472, 554)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.grpbCodigo)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpbMove)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(8, 129)
        Me.Name = "cadastro_produto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro de Produtos"
        Me.grpbDados.ResumeLayout(False)
        Me.grpbMove.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbCodigo.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.grpbDadosEstoque.ResumeLayout(False)
        CType(Me.dtgEstoque, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.grpbNFe.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
