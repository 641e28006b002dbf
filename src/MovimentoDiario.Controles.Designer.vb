Partial Public Class MovimentoDiario
    Inherits System.Windows.Forms.Form

#Region " Código gerado pelo Windows Form Designer "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoDiario))
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.tabBombas = New System.Windows.Forms.TabPage
        Me.grbBomba = New System.Windows.Forms.GroupBox
        Me.cboBombaPeriodo = New System.Windows.Forms.ComboBox
        Me.txtBombaNumeroSubCaixa = New System.Windows.Forms.TextBox
        Me.chkBombaSubCaixa = New System.Windows.Forms.CheckBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.txtBombaData = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.dtgBomba = New System.Windows.Forms.DataGrid
        Me.BombaGridTableStyle = New System.Windows.Forms.DataGridTableStyle
        Me.BombaColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BombaColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BombaColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BombaColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BombaColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BombaColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BombaColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.BombaColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.tabChequePreDatado = New System.Windows.Forms.TabPage
        Me.grbChequePre = New System.Windows.Forms.GroupBox
        Me.txtChequePrazoTotal = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtChequePrazoTelefone = New System.Windows.Forms.TextBox
        Me.txtChequePrazoNomeEmitente = New System.Windows.Forms.TextBox
        Me.txtChequePrazoNumeroCheque = New System.Windows.Forms.TextBox
        Me.txtChequePrazoNumeroConta = New System.Windows.Forms.TextBox
        Me.txtChequePrazoDataVencimento = New System.Windows.Forms.TextBox
        Me.txtChequePrazoValor = New System.Windows.Forms.TextBox
        Me.cboChequePrazoTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboChequePrazoPeriodo = New System.Windows.Forms.ComboBox
        Me.txtChequePrazoDataEmissao = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.tabNotasAbastecimento = New System.Windows.Forms.TabPage
        Me.grbNota = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.txtNotaAbastecimentoTotalPeriodo = New System.Windows.Forms.TextBox
        Me.txtNotaAbastecimentoPrecoTotal = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtNotaAbastecimentoQuantidade = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.txtNotaAbastecimentoPrecoUnitario = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.cboNotaAbastecimentoProdutoNome = New System.Windows.Forms.ComboBox
        Me.txtNotaAbastecimentoProdutoID = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtNotaAbastecimentoNumero = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtNotaAbastecimentoClienteConveniadoID = New System.Windows.Forms.TextBox
        Me.cboNotaAbastecimentoClienteNome = New System.Windows.Forms.ComboBox
        Me.txtNotaAbastecimentoClienteID = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.cboNotaAbastecimentoClienteConveniadoNome = New System.Windows.Forms.ComboBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.cboNotaAbastecimentoTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboNotaAbastecimentoPeriodo = New System.Windows.Forms.ComboBox
        Me.txtNotaAbastecimentoDataAbastecimento = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.DataGrid3 = New System.Windows.Forms.DataGrid
        Me.tabCartaoCredito = New System.Windows.Forms.TabPage
        Me.grbCartao = New System.Windows.Forms.GroupBox
        Me.txtCartaoCreditoTotal = New System.Windows.Forms.TextBox
        Me.txtCartaoCreditoNumero = New System.Windows.Forms.TextBox
        Me.txtCartaoCreditoValor = New System.Windows.Forms.TextBox
        Me.txtCartaoCreditoDataVencimento = New System.Windows.Forms.TextBox
        Me.cboCartaoCreditoNome = New System.Windows.Forms.ComboBox
        Me.txtCartaoCreditoId = New System.Windows.Forms.TextBox
        Me.txtCartaoCreditoNumeroLancamento = New System.Windows.Forms.TextBox
        Me.cboCartaoCreditoTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboCartaoCreditoPeriodo = New System.Windows.Forms.ComboBox
        Me.txtCartaoCreditoDataEmissao = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabValeAbastecimentoEmitido = New System.Windows.Forms.TabPage
        Me.grbValeAbastecimentoEmi = New System.Windows.Forms.GroupBox
        Me.txtValeAbastecimentoEmitidoFuncionarioID = New System.Windows.Forms.TextBox
        Me.cboValeAbastecimentoEmitidoFuncionarioNome = New System.Windows.Forms.ComboBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtValeAbastecimentoEmitidoValor = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.cboValeAbastecimentoEmitidoClienteNome = New System.Windows.Forms.ComboBox
        Me.TxtValeAbastecimentoEmitidoClienteID = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.txtValeAbastecimentoEmitidoNumeroDocumento = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.cboValeAbastecimentoEmitido = New System.Windows.Forms.ComboBox
        Me.cboValeAbastecimentoEmitidoPeriodo = New System.Windows.Forms.ComboBox
        Me.txtValeAbastecimentoEmitidoData = New System.Windows.Forms.TextBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.tabDespesasCaixa = New System.Windows.Forms.TabPage
        Me.grbDespesa = New System.Windows.Forms.GroupBox
        Me.txtDespesaTotal = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.cboDespesaTipoMovimento = New System.Windows.Forms.ComboBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.cboDespesaPeriodo = New System.Windows.Forms.ComboBox
        Me.txtDespesaDataDigitacao = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtDespesaComplemento = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.cboDespesaConta = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtDespesaNumeroDocumento = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cboDespesaFornecedor = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtDespesaNumeroIlha = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtDespesaDataMovimento = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtDespesaNumeroRegistro = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtDespesasValorVencimento = New System.Windows.Forms.TextBox
        Me.tabChequeVista = New System.Windows.Forms.TabPage
        Me.grbChequeVista = New System.Windows.Forms.GroupBox
        Me.txtChequeVistaTotal = New System.Windows.Forms.TextBox
        Me.txtboxChequeVistaValor = New System.Windows.Forms.TextBox
        Me.cboChequeVistaTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboChequeVistaPeriodo = New System.Windows.Forms.ComboBox
        Me.txtChequeVistaDataEmissao = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.tabProduto = New System.Windows.Forms.TabPage
        Me.grbProduto = New System.Windows.Forms.GroupBox
        Me.DataGrid2 = New System.Windows.Forms.DataGrid
        Me.cboVendaProdutosTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboVendaProdutosPeriodo = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.txtVendaProdutoQuantidade = New System.Windows.Forms.TextBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtVendaProdutoPrecoUnitario = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.txtVendaProdutoProdutoID = New System.Windows.Forms.TextBox
        Me.cboVendaProdutoProdutoNome = New System.Windows.Forms.ComboBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtVendaProdutoFuncionarioID = New System.Windows.Forms.TextBox
        Me.cboVendaProdutosFuncionarioNome = New System.Windows.Forms.ComboBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtVendaProdutoNumeroIlha = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtVendaProdutoDataMovimento = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtVendaProdutoPrecoTotal = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.tabComposicaoCaixa = New System.Windows.Forms.TabPage
        Me.grbComposicao = New System.Windows.Forms.GroupBox
        Me.txtComposicaoTotal = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.cboComposicaoTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboComposicaoPeriodo = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtComposicaoFuncionario = New System.Windows.Forms.TextBox
        Me.txtComposicaoNumeroIlha = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtComposicaoDataMovimento = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.cboComposicaoFuncionario = New System.Windows.Forms.ComboBox
        Me.tabValeAbastecimentoRecebido = New System.Windows.Forms.TabPage
        Me.grbValeAbastecimentoRec = New System.Windows.Forms.GroupBox
        Me.cboValeAbastecimentoRecebidoTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboValeAbastecimentoRecebidoPeriodo = New System.Windows.Forms.ComboBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.txtValeAbastecimentoRecebidoDataRecebimento = New System.Windows.Forms.TextBox
        Me.Label77 = New System.Windows.Forms.Label
        Me.txtValeAbastecimentoRecebidoNumeroDocumento = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtValeAbastecimentoRecebidoFuncionarioID = New System.Windows.Forms.TextBox
        Me.cboValeAbastecimentoRecebidoFuncionarioNome = New System.Windows.Forms.ComboBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtValeAbastecimentoRecebidoValor = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.cboValeAbastecimentoRecebidoClienteNome = New System.Windows.Forms.ComboBox
        Me.txtValeAbastecimentoRecebidoClienteID = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.cboValeAbastecimentoRecebidoTipoMovimentoEmissao = New System.Windows.Forms.ComboBox
        Me.cboValeAbastecimentoRecebidoPeriodoEmissao = New System.Windows.Forms.ComboBox
        Me.txtValeAbastecimentoRecebidoDataEmissao = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.tabTransferencia = New System.Windows.Forms.TabPage
        Me.grbTransferenciaEstoque = New System.Windows.Forms.GroupBox
        Me.cboTransferenciaSubEstoqueSaida = New System.Windows.Forms.ComboBox
        Me.Label82 = New System.Windows.Forms.Label
        Me.dtgTransferencia = New sgp_cadastro.DataGridTeste
        Me.chkTransferenciaTransferido = New System.Windows.Forms.CheckBox
        Me.cboTransferenciaSubEstoqueEntrada = New System.Windows.Forms.ComboBox
        Me.Label85 = New System.Windows.Forms.Label
        Me.txtTransferenciaCodigoFuncionario = New System.Windows.Forms.TextBox
        Me.cboTransferenciaFuncionario = New System.Windows.Forms.ComboBox
        Me.txtTransferenciaNumeroIlha = New System.Windows.Forms.TextBox
        Me.cboTransferenciaPeriodo = New System.Windows.Forms.ComboBox
        Me.txtTransferenciaData = New System.Windows.Forms.TextBox
        Me.Label81 = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.tabSuprimentoCaixa = New System.Windows.Forms.TabPage
        Me.grbSuprimentoCaixa = New System.Windows.Forms.GroupBox
        Me.dtgSuprimentoCaixa = New sgp_cadastro.DataGridTeste
        Me.txtSuprimentoCaixaNumeroIlha = New System.Windows.Forms.TextBox
        Me.cboSuprimentoCaixaPeriodo = New System.Windows.Forms.ComboBox
        Me.txtSuprimentoCaixaData = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.btnSair = New System.Windows.Forms.Button
        Me.grbMove = New System.Windows.Forms.GroupBox
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.TabControl.SuspendLayout()
        Me.tabBombas.SuspendLayout()
        Me.grbBomba.SuspendLayout()
        CType(Me.dtgBomba, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChequePreDatado.SuspendLayout()
        Me.grbChequePre.SuspendLayout()
        Me.tabNotasAbastecimento.SuspendLayout()
        Me.grbNota.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCartaoCredito.SuspendLayout()
        Me.grbCartao.SuspendLayout()
        Me.tabValeAbastecimentoEmitido.SuspendLayout()
        Me.grbValeAbastecimentoEmi.SuspendLayout()
        Me.tabDespesasCaixa.SuspendLayout()
        Me.grbDespesa.SuspendLayout()
        Me.tabChequeVista.SuspendLayout()
        Me.grbChequeVista.SuspendLayout()
        Me.tabProduto.SuspendLayout()
        Me.grbProduto.SuspendLayout()
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabComposicaoCaixa.SuspendLayout()
        Me.grbComposicao.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabValeAbastecimentoRecebido.SuspendLayout()
        Me.grbValeAbastecimentoRec.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.tabTransferencia.SuspendLayout()
        Me.grbTransferenciaEstoque.SuspendLayout()
        CType(Me.dtgTransferencia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSuprimentoCaixa.SuspendLayout()
        Me.grbSuprimentoCaixa.SuspendLayout()
        CType(Me.dtgSuprimentoCaixa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbMove.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(12, 429)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 38
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnAlterar
        '
        Me.btnAlterar.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
        Me.btnAlterar.Location = New System.Drawing.Point(72, 429)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 39
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnExcluir
        '
        Me.btnExcluir.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
        Me.btnExcluir.Location = New System.Drawing.Point(132, 429)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 40
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPesquisa
        '
        Me.btnPesquisa.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
        Me.btnPesquisa.Location = New System.Drawing.Point(192, 429)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 41
        Me.btnPesquisa.Text = "&Pesq."
        Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnOk
        '
        Me.btnOk.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(616, 429)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 45
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(676, 429)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 46
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.tabBombas)
        Me.TabControl.Controls.Add(Me.tabChequePreDatado)
        Me.TabControl.Controls.Add(Me.tabNotasAbastecimento)
        Me.TabControl.Controls.Add(Me.tabCartaoCredito)
        Me.TabControl.Controls.Add(Me.tabValeAbastecimentoEmitido)
        Me.TabControl.Controls.Add(Me.tabDespesasCaixa)
        Me.TabControl.Controls.Add(Me.tabChequeVista)
        Me.TabControl.Controls.Add(Me.tabProduto)
        Me.TabControl.Controls.Add(Me.tabComposicaoCaixa)
        Me.TabControl.Controls.Add(Me.tabValeAbastecimentoRecebido)
        Me.TabControl.Controls.Add(Me.tabTransferencia)
        Me.TabControl.Controls.Add(Me.tabSuprimentoCaixa)
        Me.TabControl.Location = New System.Drawing.Point(4, 4)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(724, 416)
        Me.TabControl.TabIndex = 47
        '
        'tabBombas
        '
        Me.tabBombas.Controls.Add(Me.grbBomba)
        Me.tabBombas.Location = New System.Drawing.Point(4, 40)
        Me.tabBombas.Name = "tabBombas"
        Me.tabBombas.Size = New System.Drawing.Size(716, 372)
        Me.tabBombas.TabIndex = 0
        Me.tabBombas.Text = "Bombas"
        '
        'grbBomba
        '
        Me.grbBomba.Controls.Add(Me.cboBombaPeriodo)
        Me.grbBomba.Controls.Add(Me.txtBombaNumeroSubCaixa)
        Me.grbBomba.Controls.Add(Me.chkBombaSubCaixa)
        Me.grbBomba.Controls.Add(Me.Label80)
        Me.grbBomba.Controls.Add(Me.txtBombaData)
        Me.grbBomba.Controls.Add(Me.Label62)
        Me.grbBomba.Controls.Add(Me.dtgBomba)
        Me.grbBomba.Location = New System.Drawing.Point(4, 0)
        Me.grbBomba.Name = "grbBomba"
        Me.grbBomba.Size = New System.Drawing.Size(708, 388)
        Me.grbBomba.TabIndex = 0
        Me.grbBomba.TabStop = False
        '
        'cboBombaPeriodo
        '
        Me.cboBombaPeriodo.Location = New System.Drawing.Point(132, 44)
        Me.cboBombaPeriodo.Name = "cboBombaPeriodo"
        Me.cboBombaPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboBombaPeriodo.TabIndex = 65
        '
        'txtBombaNumeroSubCaixa
        '
        Me.txtBombaNumeroSubCaixa.Location = New System.Drawing.Point(464, 18)
        Me.txtBombaNumeroSubCaixa.MaxLength = 3
        Me.txtBombaNumeroSubCaixa.Name = "txtBombaNumeroSubCaixa"
        Me.txtBombaNumeroSubCaixa.Size = New System.Drawing.Size(36, 20)
        Me.txtBombaNumeroSubCaixa.TabIndex = 6
        Me.txtBombaNumeroSubCaixa.Text = ""
        '
        'chkBombaSubCaixa
        '
        Me.chkBombaSubCaixa.Location = New System.Drawing.Point(340, 18)
        Me.chkBombaSubCaixa.Name = "chkBombaSubCaixa"
        Me.chkBombaSubCaixa.Size = New System.Drawing.Size(120, 20)
        Me.chkBombaSubCaixa.TabIndex = 5
        Me.chkBombaSubCaixa.Text = "Sub caixa nº.:"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(8, 44)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(120, 20)
        Me.Label80.TabIndex = 3
        Me.Label80.Text = "&Período"
        '
        'txtBombaData
        '
        Me.txtBombaData.Location = New System.Drawing.Point(132, 18)
        Me.txtBombaData.MaxLength = 10
        Me.txtBombaData.Name = "txtBombaData"
        Me.txtBombaData.TabIndex = 2
        Me.txtBombaData.Text = ""
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(8, 16)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(120, 20)
        Me.Label62.TabIndex = 1
        Me.Label62.Text = "&Data do movimento"
        '
        'dtgBomba
        '
        Me.dtgBomba.DataMember = ""
        Me.dtgBomba.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgBomba.Location = New System.Drawing.Point(4, 68)
        Me.dtgBomba.Name = "dtgBomba"
        Me.dtgBomba.Size = New System.Drawing.Size(700, 316)
        Me.dtgBomba.TabIndex = 0
        Me.dtgBomba.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.BombaGridTableStyle})
        '
        'BombaGridTableStyle
        '
        Me.BombaGridTableStyle.DataGrid = Me.dtgBomba
        Me.BombaGridTableStyle.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.BombaColumn1, Me.BombaColumn2, Me.BombaColumn3, Me.BombaColumn4, Me.BombaColumn5, Me.BombaColumn6, Me.BombaColumn7, Me.BombaColumn8})
        Me.BombaGridTableStyle.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.BombaGridTableStyle.MappingName = "Movimento_Bomba"
        '
        'BombaColumn1
        '
        Me.BombaColumn1.Format = ""
        Me.BombaColumn1.FormatInfo = Nothing
        Me.BombaColumn1.HeaderText = "Bico"
        Me.BombaColumn1.MappingName = "Bico"
        Me.BombaColumn1.ReadOnly = True
        Me.BombaColumn1.Width = 75
        '
        'BombaColumn2
        '
        Me.BombaColumn2.Format = ""
        Me.BombaColumn2.FormatInfo = Nothing
        Me.BombaColumn2.HeaderText = "Combustível"
        Me.BombaColumn2.MappingName = "Combustível"
        Me.BombaColumn2.ReadOnly = True
        Me.BombaColumn2.Width = 75
        '
        'BombaColumn3
        '
        Me.BombaColumn3.Format = "##,##0.0000"
        Me.BombaColumn3.FormatInfo = Nothing
        Me.BombaColumn3.HeaderText = "Preço de Venda"
        Me.BombaColumn3.MappingName = "Preco de Venda"
        Me.BombaColumn3.Width = 75
        '
        'BombaColumn4
        '
        Me.BombaColumn4.Format = "###,###,###.00"
        Me.BombaColumn4.FormatInfo = Nothing
        Me.BombaColumn4.HeaderText = "Abertura"
        Me.BombaColumn4.MappingName = "Abertura"
        Me.BombaColumn4.Width = 75
        '
        'BombaColumn5
        '
        Me.BombaColumn5.Format = "###,###,###.00"
        Me.BombaColumn5.FormatInfo = Nothing
        Me.BombaColumn5.HeaderText = "Encerrante"
        Me.BombaColumn5.MappingName = "Encerrante"
        Me.BombaColumn5.Width = 75
        '
        'BombaColumn6
        '
        Me.BombaColumn6.Format = "###,###,##0.00"
        Me.BombaColumn6.FormatInfo = Nothing
        Me.BombaColumn6.HeaderText = "Litros Vendidos"
        Me.BombaColumn6.MappingName = "Litros Vendidos"
        Me.BombaColumn6.ReadOnly = True
        Me.BombaColumn6.Width = 75
        '
        'BombaColumn7
        '
        Me.BombaColumn7.Format = "###,###,##0.00"
        Me.BombaColumn7.FormatInfo = Nothing
        Me.BombaColumn7.HeaderText = "Total"
        Me.BombaColumn7.MappingName = "Total"
        Me.BombaColumn7.ReadOnly = True
        Me.BombaColumn7.Width = 75
        '
        'BombaColumn8
        '
        Me.BombaColumn8.Format = ""
        Me.BombaColumn8.FormatInfo = Nothing
        Me.BombaColumn8.HeaderText = "Tanque"
        Me.BombaColumn8.MappingName = "Tanque"
        Me.BombaColumn8.ReadOnly = True
        Me.BombaColumn8.Width = 75
        '
        'tabChequePreDatado
        '
        Me.tabChequePreDatado.Controls.Add(Me.grbChequePre)
        Me.tabChequePreDatado.Location = New System.Drawing.Point(4, 40)
        Me.tabChequePreDatado.Name = "tabChequePreDatado"
        Me.tabChequePreDatado.Size = New System.Drawing.Size(716, 372)
        Me.tabChequePreDatado.TabIndex = 3
        Me.tabChequePreDatado.Text = "Cheque Pré Datado"
        '
        'grbChequePre
        '
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoTotal)
        Me.grbChequePre.Controls.Add(Me.Label24)
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoTelefone)
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoNomeEmitente)
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoNumeroCheque)
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoNumeroConta)
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoDataVencimento)
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoValor)
        Me.grbChequePre.Controls.Add(Me.cboChequePrazoTipoMovimento)
        Me.grbChequePre.Controls.Add(Me.cboChequePrazoPeriodo)
        Me.grbChequePre.Controls.Add(Me.txtChequePrazoDataEmissao)
        Me.grbChequePre.Controls.Add(Me.Label15)
        Me.grbChequePre.Controls.Add(Me.Label17)
        Me.grbChequePre.Controls.Add(Me.Label18)
        Me.grbChequePre.Controls.Add(Me.Label19)
        Me.grbChequePre.Controls.Add(Me.Label20)
        Me.grbChequePre.Controls.Add(Me.Label21)
        Me.grbChequePre.Controls.Add(Me.Label22)
        Me.grbChequePre.Controls.Add(Me.Label23)
        Me.grbChequePre.Controls.Add(Me.Label16)
        Me.grbChequePre.Location = New System.Drawing.Point(8, 8)
        Me.grbChequePre.Name = "grbChequePre"
        Me.grbChequePre.Size = New System.Drawing.Size(692, 364)
        Me.grbChequePre.TabIndex = 1
        Me.grbChequePre.TabStop = False
        '
        'txtChequePrazoTotal
        '
        Me.txtChequePrazoTotal.Location = New System.Drawing.Point(495, 213)
        Me.txtChequePrazoTotal.Name = "txtChequePrazoTotal"
        Me.txtChequePrazoTotal.TabIndex = 67
        Me.txtChequePrazoTotal.Text = ""
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(12, 291)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(120, 20)
        Me.Label24.TabIndex = 66
        Me.Label24.Text = "No&me do emitente"
        '
        'txtChequePrazoTelefone
        '
        Me.txtChequePrazoTelefone.Location = New System.Drawing.Point(136, 330)
        Me.txtChequePrazoTelefone.Name = "txtChequePrazoTelefone"
        Me.txtChequePrazoTelefone.TabIndex = 65
        Me.txtChequePrazoTelefone.Text = ""
        '
        'txtChequePrazoNomeEmitente
        '
        Me.txtChequePrazoNomeEmitente.Location = New System.Drawing.Point(136, 291)
        Me.txtChequePrazoNomeEmitente.Name = "txtChequePrazoNomeEmitente"
        Me.txtChequePrazoNomeEmitente.Size = New System.Drawing.Size(540, 20)
        Me.txtChequePrazoNomeEmitente.TabIndex = 64
        Me.txtChequePrazoNomeEmitente.Text = ""
        '
        'txtChequePrazoNumeroCheque
        '
        Me.txtChequePrazoNumeroCheque.Location = New System.Drawing.Point(136, 252)
        Me.txtChequePrazoNumeroCheque.Name = "txtChequePrazoNumeroCheque"
        Me.txtChequePrazoNumeroCheque.Size = New System.Drawing.Size(50, 20)
        Me.txtChequePrazoNumeroCheque.TabIndex = 63
        Me.txtChequePrazoNumeroCheque.Text = ""
        '
        'txtChequePrazoNumeroConta
        '
        Me.txtChequePrazoNumeroConta.Location = New System.Drawing.Point(136, 213)
        Me.txtChequePrazoNumeroConta.Name = "txtChequePrazoNumeroConta"
        Me.txtChequePrazoNumeroConta.TabIndex = 62
        Me.txtChequePrazoNumeroConta.Text = ""
        '
        'txtChequePrazoDataVencimento
        '
        Me.txtChequePrazoDataVencimento.Location = New System.Drawing.Point(136, 174)
        Me.txtChequePrazoDataVencimento.Name = "txtChequePrazoDataVencimento"
        Me.txtChequePrazoDataVencimento.TabIndex = 60
        Me.txtChequePrazoDataVencimento.Text = ""
        '
        'txtChequePrazoValor
        '
        Me.txtChequePrazoValor.Location = New System.Drawing.Point(136, 135)
        Me.txtChequePrazoValor.Name = "txtChequePrazoValor"
        Me.txtChequePrazoValor.TabIndex = 59
        Me.txtChequePrazoValor.Text = ""
        '
        'cboChequePrazoTipoMovimento
        '
        Me.cboChequePrazoTipoMovimento.Location = New System.Drawing.Point(136, 96)
        Me.cboChequePrazoTipoMovimento.Name = "cboChequePrazoTipoMovimento"
        Me.cboChequePrazoTipoMovimento.Size = New System.Drawing.Size(540, 21)
        Me.cboChequePrazoTipoMovimento.TabIndex = 58
        '
        'cboChequePrazoPeriodo
        '
        Me.cboChequePrazoPeriodo.Location = New System.Drawing.Point(136, 57)
        Me.cboChequePrazoPeriodo.Name = "cboChequePrazoPeriodo"
        Me.cboChequePrazoPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboChequePrazoPeriodo.TabIndex = 57
        '
        'txtChequePrazoDataEmissao
        '
        Me.txtChequePrazoDataEmissao.Location = New System.Drawing.Point(136, 18)
        Me.txtChequePrazoDataEmissao.Name = "txtChequePrazoDataEmissao"
        Me.txtChequePrazoDataEmissao.TabIndex = 56
        Me.txtChequePrazoDataEmissao.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(12, 330)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 20)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "&Telefone"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(12, 252)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(120, 20)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "Nú&mero do cheque"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(12, 213)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 20)
        Me.Label18.TabIndex = 52
        Me.Label18.Text = "&Número da conta"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(12, 135)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 20)
        Me.Label19.TabIndex = 51
        Me.Label19.Text = "&Valor do cheque"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(12, 174)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(120, 20)
        Me.Label20.TabIndex = 50
        Me.Label20.Text = "D&ata do vencimento"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(12, 96)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(120, 20)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "&Tipo de movimento"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(12, 57)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(120, 20)
        Me.Label22.TabIndex = 48
        Me.Label22.Text = "&Período"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(12, 18)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(120, 20)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "&Data da emissão"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(370, 213)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 16)
        Me.Label16.TabIndex = 54
        Me.Label16.Text = "Total"
        '
        'tabNotasAbastecimento
        '
        Me.tabNotasAbastecimento.Controls.Add(Me.grbNota)
        Me.tabNotasAbastecimento.Controls.Add(Me.DataGrid3)
        Me.tabNotasAbastecimento.Location = New System.Drawing.Point(4, 40)
        Me.tabNotasAbastecimento.Name = "tabNotasAbastecimento"
        Me.tabNotasAbastecimento.Size = New System.Drawing.Size(716, 372)
        Me.tabNotasAbastecimento.TabIndex = 7
        Me.tabNotasAbastecimento.Text = "Notas de Abastecimento"
        '
        'grbNota
        '
        Me.grbNota.Controls.Add(Me.GroupBox9)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoPrecoTotal)
        Me.grbNota.Controls.Add(Me.Label61)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoQuantidade)
        Me.grbNota.Controls.Add(Me.Label60)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoPrecoUnitario)
        Me.grbNota.Controls.Add(Me.Label59)
        Me.grbNota.Controls.Add(Me.cboNotaAbastecimentoProdutoNome)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoProdutoID)
        Me.grbNota.Controls.Add(Me.Label58)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoNumero)
        Me.grbNota.Controls.Add(Me.Label57)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoClienteConveniadoID)
        Me.grbNota.Controls.Add(Me.cboNotaAbastecimentoClienteNome)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoClienteID)
        Me.grbNota.Controls.Add(Me.Label56)
        Me.grbNota.Controls.Add(Me.cboNotaAbastecimentoClienteConveniadoNome)
        Me.grbNota.Controls.Add(Me.Label55)
        Me.grbNota.Controls.Add(Me.cboNotaAbastecimentoTipoMovimento)
        Me.grbNota.Controls.Add(Me.cboNotaAbastecimentoPeriodo)
        Me.grbNota.Controls.Add(Me.txtNotaAbastecimentoDataAbastecimento)
        Me.grbNota.Controls.Add(Me.Label52)
        Me.grbNota.Controls.Add(Me.Label53)
        Me.grbNota.Controls.Add(Me.Label54)
        Me.grbNota.Location = New System.Drawing.Point(12, 12)
        Me.grbNota.Name = "grbNota"
        Me.grbNota.Size = New System.Drawing.Size(692, 288)
        Me.grbNota.TabIndex = 1
        Me.grbNota.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtNotaAbastecimentoTotalPeriodo)
        Me.GroupBox9.Location = New System.Drawing.Point(524, 200)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(148, 48)
        Me.GroupBox9.TabIndex = 77
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Total de notas no período"
        '
        'txtNotaAbastecimentoTotalPeriodo
        '
        Me.txtNotaAbastecimentoTotalPeriodo.Location = New System.Drawing.Point(20, 20)
        Me.txtNotaAbastecimentoTotalPeriodo.Name = "txtNotaAbastecimentoTotalPeriodo"
        Me.txtNotaAbastecimentoTotalPeriodo.TabIndex = 48
        Me.txtNotaAbastecimentoTotalPeriodo.Text = ""
        '
        'txtNotaAbastecimentoPrecoTotal
        '
        Me.txtNotaAbastecimentoPrecoTotal.Location = New System.Drawing.Point(470, 96)
        Me.txtNotaAbastecimentoPrecoTotal.Name = "txtNotaAbastecimentoPrecoTotal"
        Me.txtNotaAbastecimentoPrecoTotal.TabIndex = 76
        Me.txtNotaAbastecimentoPrecoTotal.Text = ""
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(340, 96)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(120, 20)
        Me.Label61.TabIndex = 75
        Me.Label61.Text = "Preço total"
        '
        'txtNotaAbastecimentoQuantidade
        '
        Me.txtNotaAbastecimentoQuantidade.Location = New System.Drawing.Point(470, 57)
        Me.txtNotaAbastecimentoQuantidade.Name = "txtNotaAbastecimentoQuantidade"
        Me.txtNotaAbastecimentoQuantidade.TabIndex = 74
        Me.txtNotaAbastecimentoQuantidade.Text = ""
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(340, 57)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(120, 20)
        Me.Label60.TabIndex = 73
        Me.Label60.Text = "Quantidade"
        '
        'txtNotaAbastecimentoPrecoUnitario
        '
        Me.txtNotaAbastecimentoPrecoUnitario.Location = New System.Drawing.Point(470, 18)
        Me.txtNotaAbastecimentoPrecoUnitario.Name = "txtNotaAbastecimentoPrecoUnitario"
        Me.txtNotaAbastecimentoPrecoUnitario.TabIndex = 72
        Me.txtNotaAbastecimentoPrecoUnitario.Text = ""
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(340, 18)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(120, 20)
        Me.Label59.TabIndex = 71
        Me.Label59.Text = " Preço unitário"
        '
        'cboNotaAbastecimentoProdutoNome
        '
        Me.cboNotaAbastecimentoProdutoNome.Location = New System.Drawing.Point(188, 252)
        Me.cboNotaAbastecimentoProdutoNome.Name = "cboNotaAbastecimentoProdutoNome"
        Me.cboNotaAbastecimentoProdutoNome.Size = New System.Drawing.Size(485, 21)
        Me.cboNotaAbastecimentoProdutoNome.TabIndex = 70
        '
        'txtNotaAbastecimentoProdutoID
        '
        Me.txtNotaAbastecimentoProdutoID.Location = New System.Drawing.Point(136, 252)
        Me.txtNotaAbastecimentoProdutoID.Name = "txtNotaAbastecimentoProdutoID"
        Me.txtNotaAbastecimentoProdutoID.Size = New System.Drawing.Size(50, 20)
        Me.txtNotaAbastecimentoProdutoID.TabIndex = 69
        Me.txtNotaAbastecimentoProdutoID.Text = ""
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(12, 252)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(120, 20)
        Me.Label58.TabIndex = 68
        Me.Label58.Text = "Produto"
        '
        'txtNotaAbastecimentoNumero
        '
        Me.txtNotaAbastecimentoNumero.Location = New System.Drawing.Point(136, 213)
        Me.txtNotaAbastecimentoNumero.Name = "txtNotaAbastecimentoNumero"
        Me.txtNotaAbastecimentoNumero.TabIndex = 67
        Me.txtNotaAbastecimentoNumero.Text = ""
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(12, 213)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(120, 20)
        Me.Label57.TabIndex = 66
        Me.Label57.Text = "Número da nota"
        '
        'txtNotaAbastecimentoClienteConveniadoID
        '
        Me.txtNotaAbastecimentoClienteConveniadoID.Location = New System.Drawing.Point(136, 174)
        Me.txtNotaAbastecimentoClienteConveniadoID.Name = "txtNotaAbastecimentoClienteConveniadoID"
        Me.txtNotaAbastecimentoClienteConveniadoID.Size = New System.Drawing.Size(50, 20)
        Me.txtNotaAbastecimentoClienteConveniadoID.TabIndex = 65
        Me.txtNotaAbastecimentoClienteConveniadoID.Text = ""
        '
        'cboNotaAbastecimentoClienteNome
        '
        Me.cboNotaAbastecimentoClienteNome.Location = New System.Drawing.Point(188, 135)
        Me.cboNotaAbastecimentoClienteNome.Name = "cboNotaAbastecimentoClienteNome"
        Me.cboNotaAbastecimentoClienteNome.Size = New System.Drawing.Size(485, 21)
        Me.cboNotaAbastecimentoClienteNome.TabIndex = 64
        '
        'txtNotaAbastecimentoClienteID
        '
        Me.txtNotaAbastecimentoClienteID.Location = New System.Drawing.Point(136, 135)
        Me.txtNotaAbastecimentoClienteID.Name = "txtNotaAbastecimentoClienteID"
        Me.txtNotaAbastecimentoClienteID.Size = New System.Drawing.Size(50, 20)
        Me.txtNotaAbastecimentoClienteID.TabIndex = 63
        Me.txtNotaAbastecimentoClienteID.Text = ""
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(12, 135)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(120, 20)
        Me.Label56.TabIndex = 62
        Me.Label56.Text = "Cliente"
        '
        'cboNotaAbastecimentoClienteConveniadoNome
        '
        Me.cboNotaAbastecimentoClienteConveniadoNome.Location = New System.Drawing.Point(188, 174)
        Me.cboNotaAbastecimentoClienteConveniadoNome.Name = "cboNotaAbastecimentoClienteConveniadoNome"
        Me.cboNotaAbastecimentoClienteConveniadoNome.Size = New System.Drawing.Size(485, 21)
        Me.cboNotaAbastecimentoClienteConveniadoNome.TabIndex = 61
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(12, 174)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(120, 20)
        Me.Label55.TabIndex = 60
        Me.Label55.Text = "Cliente Conveniado"
        '
        'cboNotaAbastecimentoTipoMovimento
        '
        Me.cboNotaAbastecimentoTipoMovimento.Location = New System.Drawing.Point(136, 96)
        Me.cboNotaAbastecimentoTipoMovimento.Name = "cboNotaAbastecimentoTipoMovimento"
        Me.cboNotaAbastecimentoTipoMovimento.Size = New System.Drawing.Size(200, 21)
        Me.cboNotaAbastecimentoTipoMovimento.TabIndex = 59
        '
        'cboNotaAbastecimentoPeriodo
        '
        Me.cboNotaAbastecimentoPeriodo.Location = New System.Drawing.Point(136, 57)
        Me.cboNotaAbastecimentoPeriodo.Name = "cboNotaAbastecimentoPeriodo"
        Me.cboNotaAbastecimentoPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboNotaAbastecimentoPeriodo.TabIndex = 58
        '
        'txtNotaAbastecimentoDataAbastecimento
        '
        Me.txtNotaAbastecimentoDataAbastecimento.Location = New System.Drawing.Point(136, 18)
        Me.txtNotaAbastecimentoDataAbastecimento.Name = "txtNotaAbastecimentoDataAbastecimento"
        Me.txtNotaAbastecimentoDataAbastecimento.TabIndex = 57
        Me.txtNotaAbastecimentoDataAbastecimento.Text = ""
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(12, 96)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(120, 20)
        Me.Label52.TabIndex = 56
        Me.Label52.Text = "&Tipo de movimento"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(12, 57)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(120, 20)
        Me.Label53.TabIndex = 55
        Me.Label53.Text = "&Período"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(12, 18)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(120, 20)
        Me.Label54.TabIndex = 54
        Me.Label54.Text = "Data do abastecimento"
        '
        'DataGrid3
        '
        Me.DataGrid3.DataMember = ""
        Me.DataGrid3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid3.Location = New System.Drawing.Point(8, 304)
        Me.DataGrid3.Name = "DataGrid3"
        Me.DataGrid3.Size = New System.Drawing.Size(696, 80)
        Me.DataGrid3.TabIndex = 0
        '
        'tabCartaoCredito
        '
        Me.tabCartaoCredito.Controls.Add(Me.grbCartao)
        Me.tabCartaoCredito.Location = New System.Drawing.Point(4, 40)
        Me.tabCartaoCredito.Name = "tabCartaoCredito"
        Me.tabCartaoCredito.Size = New System.Drawing.Size(716, 372)
        Me.tabCartaoCredito.TabIndex = 1
        Me.tabCartaoCredito.Text = "Cartão de Crédito"
        '
        'grbCartao
        '
        Me.grbCartao.Controls.Add(Me.txtCartaoCreditoTotal)
        Me.grbCartao.Controls.Add(Me.txtCartaoCreditoNumero)
        Me.grbCartao.Controls.Add(Me.txtCartaoCreditoValor)
        Me.grbCartao.Controls.Add(Me.txtCartaoCreditoDataVencimento)
        Me.grbCartao.Controls.Add(Me.cboCartaoCreditoNome)
        Me.grbCartao.Controls.Add(Me.txtCartaoCreditoId)
        Me.grbCartao.Controls.Add(Me.txtCartaoCreditoNumeroLancamento)
        Me.grbCartao.Controls.Add(Me.cboCartaoCreditoTipoMovimento)
        Me.grbCartao.Controls.Add(Me.cboCartaoCreditoPeriodo)
        Me.grbCartao.Controls.Add(Me.txtCartaoCreditoDataEmissao)
        Me.grbCartao.Controls.Add(Me.Label9)
        Me.grbCartao.Controls.Add(Me.Label8)
        Me.grbCartao.Controls.Add(Me.Label7)
        Me.grbCartao.Controls.Add(Me.Label6)
        Me.grbCartao.Controls.Add(Me.Label5)
        Me.grbCartao.Controls.Add(Me.Label4)
        Me.grbCartao.Controls.Add(Me.Label3)
        Me.grbCartao.Controls.Add(Me.Label2)
        Me.grbCartao.Controls.Add(Me.Label1)
        Me.grbCartao.Location = New System.Drawing.Point(8, 8)
        Me.grbCartao.Name = "grbCartao"
        Me.grbCartao.Size = New System.Drawing.Size(688, 368)
        Me.grbCartao.TabIndex = 0
        Me.grbCartao.TabStop = False
        '
        'txtCartaoCreditoTotal
        '
        Me.txtCartaoCreditoTotal.Location = New System.Drawing.Point(136, 330)
        Me.txtCartaoCreditoTotal.Name = "txtCartaoCreditoTotal"
        Me.txtCartaoCreditoTotal.TabIndex = 46
        Me.txtCartaoCreditoTotal.Text = ""
        '
        'txtCartaoCreditoNumero
        '
        Me.txtCartaoCreditoNumero.Location = New System.Drawing.Point(136, 291)
        Me.txtCartaoCreditoNumero.Name = "txtCartaoCreditoNumero"
        Me.txtCartaoCreditoNumero.Size = New System.Drawing.Size(50, 20)
        Me.txtCartaoCreditoNumero.TabIndex = 45
        Me.txtCartaoCreditoNumero.Text = ""
        '
        'txtCartaoCreditoValor
        '
        Me.txtCartaoCreditoValor.Location = New System.Drawing.Point(136, 252)
        Me.txtCartaoCreditoValor.Name = "txtCartaoCreditoValor"
        Me.txtCartaoCreditoValor.TabIndex = 44
        Me.txtCartaoCreditoValor.Text = ""
        '
        'txtCartaoCreditoDataVencimento
        '
        Me.txtCartaoCreditoDataVencimento.Location = New System.Drawing.Point(136, 213)
        Me.txtCartaoCreditoDataVencimento.Name = "txtCartaoCreditoDataVencimento"
        Me.txtCartaoCreditoDataVencimento.TabIndex = 43
        Me.txtCartaoCreditoDataVencimento.Text = ""
        '
        'cboCartaoCreditoNome
        '
        Me.cboCartaoCreditoNome.Location = New System.Drawing.Point(191, 174)
        Me.cboCartaoCreditoNome.Name = "cboCartaoCreditoNome"
        Me.cboCartaoCreditoNome.Size = New System.Drawing.Size(485, 21)
        Me.cboCartaoCreditoNome.TabIndex = 42
        '
        'txtCartaoCreditoId
        '
        Me.txtCartaoCreditoId.Location = New System.Drawing.Point(136, 174)
        Me.txtCartaoCreditoId.Name = "txtCartaoCreditoId"
        Me.txtCartaoCreditoId.Size = New System.Drawing.Size(50, 20)
        Me.txtCartaoCreditoId.TabIndex = 41
        Me.txtCartaoCreditoId.Text = ""
        '
        'txtCartaoCreditoNumeroLancamento
        '
        Me.txtCartaoCreditoNumeroLancamento.Location = New System.Drawing.Point(136, 135)
        Me.txtCartaoCreditoNumeroLancamento.Name = "txtCartaoCreditoNumeroLancamento"
        Me.txtCartaoCreditoNumeroLancamento.Size = New System.Drawing.Size(50, 20)
        Me.txtCartaoCreditoNumeroLancamento.TabIndex = 40
        Me.txtCartaoCreditoNumeroLancamento.Text = ""
        '
        'cboCartaoCreditoTipoMovimento
        '
        Me.cboCartaoCreditoTipoMovimento.Location = New System.Drawing.Point(136, 96)
        Me.cboCartaoCreditoTipoMovimento.Name = "cboCartaoCreditoTipoMovimento"
        Me.cboCartaoCreditoTipoMovimento.Size = New System.Drawing.Size(540, 21)
        Me.cboCartaoCreditoTipoMovimento.TabIndex = 39
        '
        'cboCartaoCreditoPeriodo
        '
        Me.cboCartaoCreditoPeriodo.Location = New System.Drawing.Point(136, 57)
        Me.cboCartaoCreditoPeriodo.Name = "cboCartaoCreditoPeriodo"
        Me.cboCartaoCreditoPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboCartaoCreditoPeriodo.TabIndex = 38
        '
        'txtCartaoCreditoDataEmissao
        '
        Me.txtCartaoCreditoDataEmissao.Location = New System.Drawing.Point(136, 18)
        Me.txtCartaoCreditoDataEmissao.Name = "txtCartaoCreditoDataEmissao"
        Me.txtCartaoCreditoDataEmissao.TabIndex = 37
        Me.txtCartaoCreditoDataEmissao.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 330)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(120, 20)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Total"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 291)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 20)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "&Número do cartão"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 252)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "&Valor do cartão"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 213)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "&Data do vencimento"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 135)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "N. de lançamento"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "C&artão"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "&Tipo de movimento"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "&Período"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Data da &emissão"
        '
        'tabValeAbastecimentoEmitido
        '
        Me.tabValeAbastecimentoEmitido.Controls.Add(Me.grbValeAbastecimentoEmi)
        Me.tabValeAbastecimentoEmitido.Location = New System.Drawing.Point(4, 40)
        Me.tabValeAbastecimentoEmitido.Name = "tabValeAbastecimentoEmitido"
        Me.tabValeAbastecimentoEmitido.Size = New System.Drawing.Size(716, 372)
        Me.tabValeAbastecimentoEmitido.TabIndex = 8
        Me.tabValeAbastecimentoEmitido.Text = "Vale Abastecimento Emitido "
        '
        'grbValeAbastecimentoEmi
        '
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.txtValeAbastecimentoEmitidoFuncionarioID)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.cboValeAbastecimentoEmitidoFuncionarioNome)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.Label69)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.txtValeAbastecimentoEmitidoValor)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.Label68)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.cboValeAbastecimentoEmitidoClienteNome)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.TxtValeAbastecimentoEmitidoClienteID)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.Label67)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.txtValeAbastecimentoEmitidoNumeroDocumento)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.Label66)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.cboValeAbastecimentoEmitido)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.cboValeAbastecimentoEmitidoPeriodo)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.txtValeAbastecimentoEmitidoData)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.Label63)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.Label64)
        Me.grbValeAbastecimentoEmi.Controls.Add(Me.Label65)
        Me.grbValeAbastecimentoEmi.Location = New System.Drawing.Point(8, 8)
        Me.grbValeAbastecimentoEmi.Name = "grbValeAbastecimentoEmi"
        Me.grbValeAbastecimentoEmi.Size = New System.Drawing.Size(696, 376)
        Me.grbValeAbastecimentoEmi.TabIndex = 0
        Me.grbValeAbastecimentoEmi.TabStop = False
        '
        'txtValeAbastecimentoEmitidoFuncionarioID
        '
        Me.txtValeAbastecimentoEmitidoFuncionarioID.Location = New System.Drawing.Point(136, 252)
        Me.txtValeAbastecimentoEmitidoFuncionarioID.Name = "txtValeAbastecimentoEmitidoFuncionarioID"
        Me.txtValeAbastecimentoEmitidoFuncionarioID.Size = New System.Drawing.Size(50, 20)
        Me.txtValeAbastecimentoEmitidoFuncionarioID.TabIndex = 74
        Me.txtValeAbastecimentoEmitidoFuncionarioID.Text = ""
        '
        'cboValeAbastecimentoEmitidoFuncionarioNome
        '
        Me.cboValeAbastecimentoEmitidoFuncionarioNome.Location = New System.Drawing.Point(188, 252)
        Me.cboValeAbastecimentoEmitidoFuncionarioNome.Name = "cboValeAbastecimentoEmitidoFuncionarioNome"
        Me.cboValeAbastecimentoEmitidoFuncionarioNome.Size = New System.Drawing.Size(485, 21)
        Me.cboValeAbastecimentoEmitidoFuncionarioNome.TabIndex = 75
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(12, 252)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(120, 20)
        Me.Label69.TabIndex = 73
        Me.Label69.Text = "&Funcionário"
        '
        'txtValeAbastecimentoEmitidoValor
        '
        Me.txtValeAbastecimentoEmitidoValor.Location = New System.Drawing.Point(136, 213)
        Me.txtValeAbastecimentoEmitidoValor.Name = "txtValeAbastecimentoEmitidoValor"
        Me.txtValeAbastecimentoEmitidoValor.TabIndex = 72
        Me.txtValeAbastecimentoEmitidoValor.Text = ""
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(12, 213)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(120, 20)
        Me.Label68.TabIndex = 71
        Me.Label68.Text = "&Valor"
        '
        'cboValeAbastecimentoEmitidoClienteNome
        '
        Me.cboValeAbastecimentoEmitidoClienteNome.Location = New System.Drawing.Point(188, 174)
        Me.cboValeAbastecimentoEmitidoClienteNome.Name = "cboValeAbastecimentoEmitidoClienteNome"
        Me.cboValeAbastecimentoEmitidoClienteNome.Size = New System.Drawing.Size(485, 21)
        Me.cboValeAbastecimentoEmitidoClienteNome.TabIndex = 70
        '
        'TxtValeAbastecimentoEmitidoClienteID
        '
        Me.TxtValeAbastecimentoEmitidoClienteID.Location = New System.Drawing.Point(136, 174)
        Me.TxtValeAbastecimentoEmitidoClienteID.Name = "TxtValeAbastecimentoEmitidoClienteID"
        Me.TxtValeAbastecimentoEmitidoClienteID.Size = New System.Drawing.Size(50, 20)
        Me.TxtValeAbastecimentoEmitidoClienteID.TabIndex = 69
        Me.TxtValeAbastecimentoEmitidoClienteID.Text = ""
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(12, 174)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(120, 20)
        Me.Label67.TabIndex = 68
        Me.Label67.Text = "C&liente"
        '
        'txtValeAbastecimentoEmitidoNumeroDocumento
        '
        Me.txtValeAbastecimentoEmitidoNumeroDocumento.Location = New System.Drawing.Point(136, 135)
        Me.txtValeAbastecimentoEmitidoNumeroDocumento.Name = "txtValeAbastecimentoEmitidoNumeroDocumento"
        Me.txtValeAbastecimentoEmitidoNumeroDocumento.TabIndex = 67
        Me.txtValeAbastecimentoEmitidoNumeroDocumento.Text = ""
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(12, 135)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(120, 20)
        Me.Label66.TabIndex = 66
        Me.Label66.Text = "&Número do documento"
        '
        'cboValeAbastecimentoEmitido
        '
        Me.cboValeAbastecimentoEmitido.Location = New System.Drawing.Point(136, 96)
        Me.cboValeAbastecimentoEmitido.Name = "cboValeAbastecimentoEmitido"
        Me.cboValeAbastecimentoEmitido.Size = New System.Drawing.Size(200, 21)
        Me.cboValeAbastecimentoEmitido.TabIndex = 65
        '
        'cboValeAbastecimentoEmitidoPeriodo
        '
        Me.cboValeAbastecimentoEmitidoPeriodo.Location = New System.Drawing.Point(136, 57)
        Me.cboValeAbastecimentoEmitidoPeriodo.Name = "cboValeAbastecimentoEmitidoPeriodo"
        Me.cboValeAbastecimentoEmitidoPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboValeAbastecimentoEmitidoPeriodo.TabIndex = 64
        '
        'txtValeAbastecimentoEmitidoData
        '
        Me.txtValeAbastecimentoEmitidoData.Location = New System.Drawing.Point(136, 18)
        Me.txtValeAbastecimentoEmitidoData.Name = "txtValeAbastecimentoEmitidoData"
        Me.txtValeAbastecimentoEmitidoData.TabIndex = 63
        Me.txtValeAbastecimentoEmitidoData.Text = ""
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(12, 96)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(120, 20)
        Me.Label63.TabIndex = 62
        Me.Label63.Text = "&Tipo de movimento"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(12, 57)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(120, 20)
        Me.Label64.TabIndex = 61
        Me.Label64.Text = "&Período"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(12, 18)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(120, 20)
        Me.Label65.TabIndex = 60
        Me.Label65.Text = "&Data"
        '
        'tabDespesasCaixa
        '
        Me.tabDespesasCaixa.Controls.Add(Me.grbDespesa)
        Me.tabDespesasCaixa.Location = New System.Drawing.Point(4, 40)
        Me.tabDespesasCaixa.Name = "tabDespesasCaixa"
        Me.tabDespesasCaixa.Size = New System.Drawing.Size(716, 372)
        Me.tabDespesasCaixa.TabIndex = 5
        Me.tabDespesasCaixa.Text = "Despesas do Caixa"
        '
        'grbDespesa
        '
        Me.grbDespesa.Controls.Add(Me.txtDespesaTotal)
        Me.grbDespesa.Controls.Add(Me.Label42)
        Me.grbDespesa.Controls.Add(Me.cboDespesaTipoMovimento)
        Me.grbDespesa.Controls.Add(Me.Label41)
        Me.grbDespesa.Controls.Add(Me.cboDespesaPeriodo)
        Me.grbDespesa.Controls.Add(Me.txtDespesaDataDigitacao)
        Me.grbDespesa.Controls.Add(Me.Label40)
        Me.grbDespesa.Controls.Add(Me.Label39)
        Me.grbDespesa.Controls.Add(Me.txtDespesaComplemento)
        Me.grbDespesa.Controls.Add(Me.Label38)
        Me.grbDespesa.Controls.Add(Me.cboDespesaConta)
        Me.grbDespesa.Controls.Add(Me.Label37)
        Me.grbDespesa.Controls.Add(Me.txtDespesaNumeroDocumento)
        Me.grbDespesa.Controls.Add(Me.Label36)
        Me.grbDespesa.Controls.Add(Me.cboDespesaFornecedor)
        Me.grbDespesa.Controls.Add(Me.Label35)
        Me.grbDespesa.Controls.Add(Me.Label34)
        Me.grbDespesa.Controls.Add(Me.txtDespesaNumeroIlha)
        Me.grbDespesa.Controls.Add(Me.Button2)
        Me.grbDespesa.Controls.Add(Me.Label33)
        Me.grbDespesa.Controls.Add(Me.txtDespesaDataMovimento)
        Me.grbDespesa.Controls.Add(Me.Label32)
        Me.grbDespesa.Controls.Add(Me.txtDespesaNumeroRegistro)
        Me.grbDespesa.Controls.Add(Me.Label31)
        Me.grbDespesa.Controls.Add(Me.txtDespesasValorVencimento)
        Me.grbDespesa.Location = New System.Drawing.Point(8, 8)
        Me.grbDespesa.Name = "grbDespesa"
        Me.grbDespesa.Size = New System.Drawing.Size(696, 376)
        Me.grbDespesa.TabIndex = 0
        Me.grbDespesa.TabStop = False
        '
        'txtDespesaTotal
        '
        Me.txtDespesaTotal.Location = New System.Drawing.Point(470, 174)
        Me.txtDespesaTotal.Name = "txtDespesaTotal"
        Me.txtDespesaTotal.TabIndex = 24
        Me.txtDespesaTotal.Text = ""
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(340, 174)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(120, 20)
        Me.Label42.TabIndex = 23
        Me.Label42.Text = "Total"
        '
        'cboDespesaTipoMovimento
        '
        Me.cboDespesaTipoMovimento.Location = New System.Drawing.Point(470, 96)
        Me.cboDespesaTipoMovimento.Name = "cboDespesaTipoMovimento"
        Me.cboDespesaTipoMovimento.Size = New System.Drawing.Size(121, 21)
        Me.cboDespesaTipoMovimento.TabIndex = 22
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(340, 96)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(120, 20)
        Me.Label41.TabIndex = 21
        Me.Label41.Text = "&Tipo do movimento"
        '
        'cboDespesaPeriodo
        '
        Me.cboDespesaPeriodo.Location = New System.Drawing.Point(470, 57)
        Me.cboDespesaPeriodo.Name = "cboDespesaPeriodo"
        Me.cboDespesaPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboDespesaPeriodo.TabIndex = 20
        '
        'txtDespesaDataDigitacao
        '
        Me.txtDespesaDataDigitacao.Location = New System.Drawing.Point(470, 18)
        Me.txtDespesaDataDigitacao.Name = "txtDespesaDataDigitacao"
        Me.txtDespesaDataDigitacao.TabIndex = 19
        Me.txtDespesaDataDigitacao.Text = ""
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(340, 57)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(120, 20)
        Me.Label40.TabIndex = 18
        Me.Label40.Text = "&Período"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(340, 18)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(120, 20)
        Me.Label39.TabIndex = 17
        Me.Label39.Text = "Data da digitação"
        '
        'txtDespesaComplemento
        '
        Me.txtDespesaComplemento.Location = New System.Drawing.Point(136, 291)
        Me.txtDespesaComplemento.Name = "txtDespesaComplemento"
        Me.txtDespesaComplemento.Size = New System.Drawing.Size(544, 20)
        Me.txtDespesaComplemento.TabIndex = 16
        Me.txtDespesaComplemento.Text = ""
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(12, 291)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(120, 20)
        Me.Label38.TabIndex = 15
        Me.Label38.Text = "Co&mplemento"
        '
        'cboDespesaConta
        '
        Me.cboDespesaConta.Location = New System.Drawing.Point(136, 252)
        Me.cboDespesaConta.Name = "cboDespesaConta"
        Me.cboDespesaConta.Size = New System.Drawing.Size(544, 21)
        Me.cboDespesaConta.TabIndex = 14
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(12, 252)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(120, 20)
        Me.Label37.TabIndex = 13
        Me.Label37.Text = "Cont&a"
        '
        'txtDespesaNumeroDocumento
        '
        Me.txtDespesaNumeroDocumento.Location = New System.Drawing.Point(136, 213)
        Me.txtDespesaNumeroDocumento.Name = "txtDespesaNumeroDocumento"
        Me.txtDespesaNumeroDocumento.TabIndex = 12
        Me.txtDespesaNumeroDocumento.Text = ""
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(12, 213)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(120, 20)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "&Número do documento"
        '
        'cboDespesaFornecedor
        '
        Me.cboDespesaFornecedor.Location = New System.Drawing.Point(136, 135)
        Me.cboDespesaFornecedor.Name = "cboDespesaFornecedor"
        Me.cboDespesaFornecedor.Size = New System.Drawing.Size(544, 21)
        Me.cboDespesaFornecedor.TabIndex = 10
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(12, 174)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(120, 20)
        Me.Label35.TabIndex = 9
        Me.Label35.Text = "&Valor do vencimento"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(12, 135)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(120, 20)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "&Fornecedor"
        '
        'txtDespesaNumeroIlha
        '
        Me.txtDespesaNumeroIlha.Location = New System.Drawing.Point(136, 96)
        Me.txtDespesaNumeroIlha.Name = "txtDespesaNumeroIlha"
        Me.txtDespesaNumeroIlha.Size = New System.Drawing.Size(50, 20)
        Me.txtDespesaNumeroIlha.TabIndex = 6
        Me.txtDespesaNumeroIlha.Text = ""
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(237, 57)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(27, 23)
        Me.Button2.TabIndex = 5
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(12, 96)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 20)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Número da &ilha"
        '
        'txtDespesaDataMovimento
        '
        Me.txtDespesaDataMovimento.Location = New System.Drawing.Point(136, 57)
        Me.txtDespesaDataMovimento.Name = "txtDespesaDataMovimento"
        Me.txtDespesaDataMovimento.TabIndex = 3
        Me.txtDespesaDataMovimento.Text = ""
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(12, 57)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(120, 20)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "&Data do movimento"
        '
        'txtDespesaNumeroRegistro
        '
        Me.txtDespesaNumeroRegistro.Location = New System.Drawing.Point(136, 18)
        Me.txtDespesaNumeroRegistro.Name = "txtDespesaNumeroRegistro"
        Me.txtDespesaNumeroRegistro.Size = New System.Drawing.Size(50, 20)
        Me.txtDespesaNumeroRegistro.TabIndex = 1
        Me.txtDespesaNumeroRegistro.Text = ""
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(12, 18)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(120, 20)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Número do registro"
        '
        'txtDespesasValorVencimento
        '
        Me.txtDespesasValorVencimento.Location = New System.Drawing.Point(136, 174)
        Me.txtDespesasValorVencimento.Name = "txtDespesasValorVencimento"
        Me.txtDespesasValorVencimento.TabIndex = 8
        Me.txtDespesasValorVencimento.Text = ""
        '
        'tabChequeVista
        '
        Me.tabChequeVista.Controls.Add(Me.grbChequeVista)
        Me.tabChequeVista.Location = New System.Drawing.Point(4, 40)
        Me.tabChequeVista.Name = "tabChequeVista"
        Me.tabChequeVista.Size = New System.Drawing.Size(716, 372)
        Me.tabChequeVista.TabIndex = 2
        Me.tabChequeVista.Text = "Cheque à Vista"
        '
        'grbChequeVista
        '
        Me.grbChequeVista.Controls.Add(Me.txtChequeVistaTotal)
        Me.grbChequeVista.Controls.Add(Me.txtboxChequeVistaValor)
        Me.grbChequeVista.Controls.Add(Me.cboChequeVistaTipoMovimento)
        Me.grbChequeVista.Controls.Add(Me.cboChequeVistaPeriodo)
        Me.grbChequeVista.Controls.Add(Me.txtChequeVistaDataEmissao)
        Me.grbChequeVista.Controls.Add(Me.Label14)
        Me.grbChequeVista.Controls.Add(Me.Label13)
        Me.grbChequeVista.Controls.Add(Me.Label12)
        Me.grbChequeVista.Controls.Add(Me.Label11)
        Me.grbChequeVista.Controls.Add(Me.Label10)
        Me.grbChequeVista.Location = New System.Drawing.Point(8, 8)
        Me.grbChequeVista.Name = "grbChequeVista"
        Me.grbChequeVista.Size = New System.Drawing.Size(692, 368)
        Me.grbChequeVista.TabIndex = 0
        Me.grbChequeVista.TabStop = False
        '
        'txtChequeVistaTotal
        '
        Me.txtChequeVistaTotal.Location = New System.Drawing.Point(136, 174)
        Me.txtChequeVistaTotal.Name = "txtChequeVistaTotal"
        Me.txtChequeVistaTotal.TabIndex = 42
        Me.txtChequeVistaTotal.Text = ""
        '
        'txtboxChequeVistaValor
        '
        Me.txtboxChequeVistaValor.Location = New System.Drawing.Point(136, 135)
        Me.txtboxChequeVistaValor.Name = "txtboxChequeVistaValor"
        Me.txtboxChequeVistaValor.TabIndex = 41
        Me.txtboxChequeVistaValor.Text = ""
        '
        'cboChequeVistaTipoMovimento
        '
        Me.cboChequeVistaTipoMovimento.Location = New System.Drawing.Point(136, 96)
        Me.cboChequeVistaTipoMovimento.Name = "cboChequeVistaTipoMovimento"
        Me.cboChequeVistaTipoMovimento.Size = New System.Drawing.Size(540, 21)
        Me.cboChequeVistaTipoMovimento.TabIndex = 40
        '
        'cboChequeVistaPeriodo
        '
        Me.cboChequeVistaPeriodo.Location = New System.Drawing.Point(136, 57)
        Me.cboChequeVistaPeriodo.Name = "cboChequeVistaPeriodo"
        Me.cboChequeVistaPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboChequeVistaPeriodo.TabIndex = 6
        '
        'txtChequeVistaDataEmissao
        '
        Me.txtChequeVistaDataEmissao.Location = New System.Drawing.Point(136, 18)
        Me.txtChequeVistaDataEmissao.Name = "txtChequeVistaDataEmissao"
        Me.txtChequeVistaDataEmissao.TabIndex = 5
        Me.txtChequeVistaDataEmissao.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(12, 174)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 20)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Total"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 135)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(120, 20)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "&Valor do cheque"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(12, 96)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(120, 20)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "&Tipo de movimento"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 57)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 20)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "&Período"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(120, 20)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "&Data de emissão"
        '
        'tabProduto
        '
        Me.tabProduto.Controls.Add(Me.grbProduto)
        Me.tabProduto.Location = New System.Drawing.Point(4, 40)
        Me.tabProduto.Name = "tabProduto"
        Me.tabProduto.Size = New System.Drawing.Size(716, 372)
        Me.tabProduto.TabIndex = 6
        Me.tabProduto.Text = "Venda Produtos"
        '
        'grbProduto
        '
        Me.grbProduto.Controls.Add(Me.DataGrid2)
        Me.grbProduto.Controls.Add(Me.cboVendaProdutosTipoMovimento)
        Me.grbProduto.Controls.Add(Me.cboVendaProdutosPeriodo)
        Me.grbProduto.Controls.Add(Me.Label50)
        Me.grbProduto.Controls.Add(Me.Label51)
        Me.grbProduto.Controls.Add(Me.txtVendaProdutoQuantidade)
        Me.grbProduto.Controls.Add(Me.Label48)
        Me.grbProduto.Controls.Add(Me.txtVendaProdutoPrecoUnitario)
        Me.grbProduto.Controls.Add(Me.Label47)
        Me.grbProduto.Controls.Add(Me.txtVendaProdutoProdutoID)
        Me.grbProduto.Controls.Add(Me.cboVendaProdutoProdutoNome)
        Me.grbProduto.Controls.Add(Me.Label46)
        Me.grbProduto.Controls.Add(Me.txtVendaProdutoFuncionarioID)
        Me.grbProduto.Controls.Add(Me.cboVendaProdutosFuncionarioNome)
        Me.grbProduto.Controls.Add(Me.Label45)
        Me.grbProduto.Controls.Add(Me.txtVendaProdutoNumeroIlha)
        Me.grbProduto.Controls.Add(Me.Label44)
        Me.grbProduto.Controls.Add(Me.txtVendaProdutoDataMovimento)
        Me.grbProduto.Controls.Add(Me.Label43)
        Me.grbProduto.Controls.Add(Me.txtVendaProdutoPrecoTotal)
        Me.grbProduto.Controls.Add(Me.Label49)
        Me.grbProduto.Location = New System.Drawing.Point(8, 8)
        Me.grbProduto.Name = "grbProduto"
        Me.grbProduto.Size = New System.Drawing.Size(704, 352)
        Me.grbProduto.TabIndex = 77
        Me.grbProduto.TabStop = False
        Me.grbProduto.Text = "Vendas de Produtos"
        '
        'DataGrid2
        '
        Me.DataGrid2.DataMember = ""
        Me.DataGrid2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid2.Location = New System.Drawing.Point(24, 240)
        Me.DataGrid2.Name = "DataGrid2"
        Me.DataGrid2.Size = New System.Drawing.Size(664, 112)
        Me.DataGrid2.TabIndex = 93
        '
        'cboVendaProdutosTipoMovimento
        '
        Me.cboVendaProdutosTipoMovimento.Location = New System.Drawing.Point(464, 64)
        Me.cboVendaProdutosTipoMovimento.Name = "cboVendaProdutosTipoMovimento"
        Me.cboVendaProdutosTipoMovimento.Size = New System.Drawing.Size(100, 21)
        Me.cboVendaProdutosTipoMovimento.TabIndex = 92
        '
        'cboVendaProdutosPeriodo
        '
        Me.cboVendaProdutosPeriodo.Location = New System.Drawing.Point(464, 24)
        Me.cboVendaProdutosPeriodo.Name = "cboVendaProdutosPeriodo"
        Me.cboVendaProdutosPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboVendaProdutosPeriodo.TabIndex = 91
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(328, 64)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(120, 20)
        Me.Label50.TabIndex = 90
        Me.Label50.Text = "&Tipo do movimento"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(328, 24)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(120, 20)
        Me.Label51.TabIndex = 89
        Me.Label51.Text = "&Período"
        '
        'txtVendaProdutoQuantidade
        '
        Me.txtVendaProdutoQuantidade.Location = New System.Drawing.Point(136, 208)
        Me.txtVendaProdutoQuantidade.Name = "txtVendaProdutoQuantidade"
        Me.txtVendaProdutoQuantidade.TabIndex = 88
        Me.txtVendaProdutoQuantidade.Text = ""
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(16, 200)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(120, 20)
        Me.Label48.TabIndex = 87
        Me.Label48.Text = "&Quantidade"
        '
        'txtVendaProdutoPrecoUnitario
        '
        Me.txtVendaProdutoPrecoUnitario.Location = New System.Drawing.Point(136, 168)
        Me.txtVendaProdutoPrecoUnitario.Name = "txtVendaProdutoPrecoUnitario"
        Me.txtVendaProdutoPrecoUnitario.TabIndex = 86
        Me.txtVendaProdutoPrecoUnitario.Text = ""
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(16, 168)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(120, 20)
        Me.Label47.TabIndex = 85
        Me.Label47.Text = "Preço &unitário"
        '
        'txtVendaProdutoProdutoID
        '
        Me.txtVendaProdutoProdutoID.Location = New System.Drawing.Point(136, 136)
        Me.txtVendaProdutoProdutoID.Name = "txtVendaProdutoProdutoID"
        Me.txtVendaProdutoProdutoID.Size = New System.Drawing.Size(50, 20)
        Me.txtVendaProdutoProdutoID.TabIndex = 83
        Me.txtVendaProdutoProdutoID.Text = ""
        '
        'cboVendaProdutoProdutoNome
        '
        Me.cboVendaProdutoProdutoNome.Location = New System.Drawing.Point(192, 136)
        Me.cboVendaProdutoProdutoNome.Name = "cboVendaProdutoProdutoNome"
        Me.cboVendaProdutoProdutoNome.Size = New System.Drawing.Size(485, 21)
        Me.cboVendaProdutoProdutoNome.TabIndex = 84
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(16, 136)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(120, 20)
        Me.Label46.TabIndex = 82
        Me.Label46.Text = "P&roduto"
        '
        'txtVendaProdutoFuncionarioID
        '
        Me.txtVendaProdutoFuncionarioID.Location = New System.Drawing.Point(136, 104)
        Me.txtVendaProdutoFuncionarioID.Name = "txtVendaProdutoFuncionarioID"
        Me.txtVendaProdutoFuncionarioID.Size = New System.Drawing.Size(50, 20)
        Me.txtVendaProdutoFuncionarioID.TabIndex = 80
        Me.txtVendaProdutoFuncionarioID.Text = ""
        '
        'cboVendaProdutosFuncionarioNome
        '
        Me.cboVendaProdutosFuncionarioNome.Location = New System.Drawing.Point(192, 104)
        Me.cboVendaProdutosFuncionarioNome.Name = "cboVendaProdutosFuncionarioNome"
        Me.cboVendaProdutosFuncionarioNome.Size = New System.Drawing.Size(485, 21)
        Me.cboVendaProdutosFuncionarioNome.TabIndex = 81
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(16, 104)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(120, 20)
        Me.Label45.TabIndex = 79
        Me.Label45.Text = "&Funcionário"
        '
        'txtVendaProdutoNumeroIlha
        '
        Me.txtVendaProdutoNumeroIlha.Location = New System.Drawing.Point(136, 64)
        Me.txtVendaProdutoNumeroIlha.Name = "txtVendaProdutoNumeroIlha"
        Me.txtVendaProdutoNumeroIlha.Size = New System.Drawing.Size(50, 20)
        Me.txtVendaProdutoNumeroIlha.TabIndex = 78
        Me.txtVendaProdutoNumeroIlha.Text = ""
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(16, 64)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(120, 20)
        Me.Label44.TabIndex = 77
        Me.Label44.Text = "Número da &ilha"
        '
        'txtVendaProdutoDataMovimento
        '
        Me.txtVendaProdutoDataMovimento.Location = New System.Drawing.Point(136, 24)
        Me.txtVendaProdutoDataMovimento.Name = "txtVendaProdutoDataMovimento"
        Me.txtVendaProdutoDataMovimento.TabIndex = 76
        Me.txtVendaProdutoDataMovimento.Text = ""
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(16, 24)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(120, 20)
        Me.Label43.TabIndex = 75
        Me.Label43.Text = "&Data do movimento"
        '
        'txtVendaProdutoPrecoTotal
        '
        Me.txtVendaProdutoPrecoTotal.Location = New System.Drawing.Point(448, 200)
        Me.txtVendaProdutoPrecoTotal.Name = "txtVendaProdutoPrecoTotal"
        Me.txtVendaProdutoPrecoTotal.TabIndex = 74
        Me.txtVendaProdutoPrecoTotal.Text = ""
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(320, 200)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(120, 20)
        Me.Label49.TabIndex = 73
        Me.Label49.Text = "Pr&eço total"
        '
        'tabComposicaoCaixa
        '
        Me.tabComposicaoCaixa.Controls.Add(Me.grbComposicao)
        Me.tabComposicaoCaixa.Location = New System.Drawing.Point(4, 40)
        Me.tabComposicaoCaixa.Name = "tabComposicaoCaixa"
        Me.tabComposicaoCaixa.Size = New System.Drawing.Size(716, 372)
        Me.tabComposicaoCaixa.TabIndex = 4
        Me.tabComposicaoCaixa.Text = "Composição do Caixa"
        '
        'grbComposicao
        '
        Me.grbComposicao.Controls.Add(Me.txtComposicaoTotal)
        Me.grbComposicao.Controls.Add(Me.Label30)
        Me.grbComposicao.Controls.Add(Me.cboComposicaoTipoMovimento)
        Me.grbComposicao.Controls.Add(Me.cboComposicaoPeriodo)
        Me.grbComposicao.Controls.Add(Me.Label29)
        Me.grbComposicao.Controls.Add(Me.Label28)
        Me.grbComposicao.Controls.Add(Me.txtComposicaoFuncionario)
        Me.grbComposicao.Controls.Add(Me.txtComposicaoNumeroIlha)
        Me.grbComposicao.Controls.Add(Me.Button1)
        Me.grbComposicao.Controls.Add(Me.txtComposicaoDataMovimento)
        Me.grbComposicao.Controls.Add(Me.Label27)
        Me.grbComposicao.Controls.Add(Me.Label26)
        Me.grbComposicao.Controls.Add(Me.Label25)
        Me.grbComposicao.Controls.Add(Me.DataGrid1)
        Me.grbComposicao.Controls.Add(Me.cboComposicaoFuncionario)
        Me.grbComposicao.Location = New System.Drawing.Point(8, 8)
        Me.grbComposicao.Name = "grbComposicao"
        Me.grbComposicao.Size = New System.Drawing.Size(688, 376)
        Me.grbComposicao.TabIndex = 0
        Me.grbComposicao.TabStop = False
        '
        'txtComposicaoTotal
        '
        Me.txtComposicaoTotal.Location = New System.Drawing.Point(470, 340)
        Me.txtComposicaoTotal.Name = "txtComposicaoTotal"
        Me.txtComposicaoTotal.TabIndex = 67
        Me.txtComposicaoTotal.Text = ""
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(340, 340)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(120, 20)
        Me.Label30.TabIndex = 66
        Me.Label30.Text = "Total"
        '
        'cboComposicaoTipoMovimento
        '
        Me.cboComposicaoTipoMovimento.Location = New System.Drawing.Point(470, 57)
        Me.cboComposicaoTipoMovimento.Name = "cboComposicaoTipoMovimento"
        Me.cboComposicaoTipoMovimento.Size = New System.Drawing.Size(100, 21)
        Me.cboComposicaoTipoMovimento.TabIndex = 65
        '
        'cboComposicaoPeriodo
        '
        Me.cboComposicaoPeriodo.Location = New System.Drawing.Point(470, 18)
        Me.cboComposicaoPeriodo.Name = "cboComposicaoPeriodo"
        Me.cboComposicaoPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboComposicaoPeriodo.TabIndex = 64
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(340, 57)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(120, 20)
        Me.Label29.TabIndex = 63
        Me.Label29.Text = "&Tipo do movimento"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(340, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(120, 20)
        Me.Label28.TabIndex = 62
        Me.Label28.Text = "&Período"
        '
        'txtComposicaoFuncionario
        '
        Me.txtComposicaoFuncionario.Location = New System.Drawing.Point(136, 96)
        Me.txtComposicaoFuncionario.Name = "txtComposicaoFuncionario"
        Me.txtComposicaoFuncionario.Size = New System.Drawing.Size(50, 20)
        Me.txtComposicaoFuncionario.TabIndex = 7
        Me.txtComposicaoFuncionario.Text = ""
        '
        'txtComposicaoNumeroIlha
        '
        Me.txtComposicaoNumeroIlha.Location = New System.Drawing.Point(136, 57)
        Me.txtComposicaoNumeroIlha.Name = "txtComposicaoNumeroIlha"
        Me.txtComposicaoNumeroIlha.Size = New System.Drawing.Size(50, 20)
        Me.txtComposicaoNumeroIlha.TabIndex = 6
        Me.txtComposicaoNumeroIlha.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(238, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 23)
        Me.Button1.TabIndex = 5
        '
        'txtComposicaoDataMovimento
        '
        Me.txtComposicaoDataMovimento.Location = New System.Drawing.Point(136, 18)
        Me.txtComposicaoDataMovimento.Name = "txtComposicaoDataMovimento"
        Me.txtComposicaoDataMovimento.TabIndex = 4
        Me.txtComposicaoDataMovimento.Text = ""
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(12, 96)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(120, 20)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "&Funcionário"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(12, 57)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(120, 20)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Número da &ilha"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(12, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 20)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "&Data do movimento"
        '
        'DataGrid1
        '
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(8, 136)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.Size = New System.Drawing.Size(664, 192)
        Me.DataGrid1.TabIndex = 0
        '
        'cboComposicaoFuncionario
        '
        Me.cboComposicaoFuncionario.Location = New System.Drawing.Point(190, 96)
        Me.cboComposicaoFuncionario.Name = "cboComposicaoFuncionario"
        Me.cboComposicaoFuncionario.Size = New System.Drawing.Size(485, 21)
        Me.cboComposicaoFuncionario.TabIndex = 61
        '
        'tabValeAbastecimentoRecebido
        '
        Me.tabValeAbastecimentoRecebido.Controls.Add(Me.grbValeAbastecimentoRec)
        Me.tabValeAbastecimentoRecebido.Controls.Add(Me.GroupBox11)
        Me.tabValeAbastecimentoRecebido.Location = New System.Drawing.Point(4, 40)
        Me.tabValeAbastecimentoRecebido.Name = "tabValeAbastecimentoRecebido"
        Me.tabValeAbastecimentoRecebido.Size = New System.Drawing.Size(716, 372)
        Me.tabValeAbastecimentoRecebido.TabIndex = 9
        Me.tabValeAbastecimentoRecebido.Text = "Vale Abastecimento Recebido"
        '
        'grbValeAbastecimentoRec
        '
        Me.grbValeAbastecimentoRec.Controls.Add(Me.cboValeAbastecimentoRecebidoTipoMovimento)
        Me.grbValeAbastecimentoRec.Controls.Add(Me.cboValeAbastecimentoRecebidoPeriodo)
        Me.grbValeAbastecimentoRec.Controls.Add(Me.Label78)
        Me.grbValeAbastecimentoRec.Controls.Add(Me.Label79)
        Me.grbValeAbastecimentoRec.Controls.Add(Me.txtValeAbastecimentoRecebidoDataRecebimento)
        Me.grbValeAbastecimentoRec.Controls.Add(Me.Label77)
        Me.grbValeAbastecimentoRec.Controls.Add(Me.txtValeAbastecimentoRecebidoNumeroDocumento)
        Me.grbValeAbastecimentoRec.Controls.Add(Me.Label76)
        Me.grbValeAbastecimentoRec.Location = New System.Drawing.Point(16, 224)
        Me.grbValeAbastecimentoRec.Name = "grbValeAbastecimentoRec"
        Me.grbValeAbastecimentoRec.Size = New System.Drawing.Size(688, 156)
        Me.grbValeAbastecimentoRec.TabIndex = 1
        Me.grbValeAbastecimentoRec.TabStop = False
        Me.grbValeAbastecimentoRec.Text = "Dados do Recebimento"
        '
        'cboValeAbastecimentoRecebidoTipoMovimento
        '
        Me.cboValeAbastecimentoRecebidoTipoMovimento.Location = New System.Drawing.Point(136, 104)
        Me.cboValeAbastecimentoRecebidoTipoMovimento.Name = "cboValeAbastecimentoRecebidoTipoMovimento"
        Me.cboValeAbastecimentoRecebidoTipoMovimento.Size = New System.Drawing.Size(200, 21)
        Me.cboValeAbastecimentoRecebidoTipoMovimento.TabIndex = 75
        '
        'cboValeAbastecimentoRecebidoPeriodo
        '
        Me.cboValeAbastecimentoRecebidoPeriodo.Location = New System.Drawing.Point(136, 76)
        Me.cboValeAbastecimentoRecebidoPeriodo.Name = "cboValeAbastecimentoRecebidoPeriodo"
        Me.cboValeAbastecimentoRecebidoPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboValeAbastecimentoRecebidoPeriodo.TabIndex = 74
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(12, 104)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(120, 20)
        Me.Label78.TabIndex = 73
        Me.Label78.Text = "&Tipo de movimento"
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(12, 76)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(120, 20)
        Me.Label79.TabIndex = 72
        Me.Label79.Text = "&Período"
        '
        'txtValeAbastecimentoRecebidoDataRecebimento
        '
        Me.txtValeAbastecimentoRecebidoDataRecebimento.Location = New System.Drawing.Point(136, 48)
        Me.txtValeAbastecimentoRecebidoDataRecebimento.Name = "txtValeAbastecimentoRecebidoDataRecebimento"
        Me.txtValeAbastecimentoRecebidoDataRecebimento.TabIndex = 71
        Me.txtValeAbastecimentoRecebidoDataRecebimento.Text = ""
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(12, 48)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(120, 20)
        Me.Label77.TabIndex = 70
        Me.Label77.Text = "Data do recebimento"
        '
        'txtValeAbastecimentoRecebidoNumeroDocumento
        '
        Me.txtValeAbastecimentoRecebidoNumeroDocumento.Location = New System.Drawing.Point(136, 20)
        Me.txtValeAbastecimentoRecebidoNumeroDocumento.Name = "txtValeAbastecimentoRecebidoNumeroDocumento"
        Me.txtValeAbastecimentoRecebidoNumeroDocumento.TabIndex = 69
        Me.txtValeAbastecimentoRecebidoNumeroDocumento.Text = ""
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(12, 20)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(120, 20)
        Me.Label76.TabIndex = 68
        Me.Label76.Text = "&Número do documento"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtValeAbastecimentoRecebidoFuncionarioID)
        Me.GroupBox11.Controls.Add(Me.cboValeAbastecimentoRecebidoFuncionarioNome)
        Me.GroupBox11.Controls.Add(Me.Label74)
        Me.GroupBox11.Controls.Add(Me.txtValeAbastecimentoRecebidoValor)
        Me.GroupBox11.Controls.Add(Me.Label75)
        Me.GroupBox11.Controls.Add(Me.cboValeAbastecimentoRecebidoClienteNome)
        Me.GroupBox11.Controls.Add(Me.txtValeAbastecimentoRecebidoClienteID)
        Me.GroupBox11.Controls.Add(Me.Label73)
        Me.GroupBox11.Controls.Add(Me.cboValeAbastecimentoRecebidoTipoMovimentoEmissao)
        Me.GroupBox11.Controls.Add(Me.cboValeAbastecimentoRecebidoPeriodoEmissao)
        Me.GroupBox11.Controls.Add(Me.txtValeAbastecimentoRecebidoDataEmissao)
        Me.GroupBox11.Controls.Add(Me.Label70)
        Me.GroupBox11.Controls.Add(Me.Label71)
        Me.GroupBox11.Controls.Add(Me.Label72)
        Me.GroupBox11.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(688, 196)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Dados da emissão"
        '
        'txtValeAbastecimentoRecebidoFuncionarioID
        '
        Me.txtValeAbastecimentoRecebidoFuncionarioID.Location = New System.Drawing.Point(136, 160)
        Me.txtValeAbastecimentoRecebidoFuncionarioID.Name = "txtValeAbastecimentoRecebidoFuncionarioID"
        Me.txtValeAbastecimentoRecebidoFuncionarioID.Size = New System.Drawing.Size(50, 20)
        Me.txtValeAbastecimentoRecebidoFuncionarioID.TabIndex = 79
        Me.txtValeAbastecimentoRecebidoFuncionarioID.Text = ""
        '
        'cboValeAbastecimentoRecebidoFuncionarioNome
        '
        Me.cboValeAbastecimentoRecebidoFuncionarioNome.Location = New System.Drawing.Point(188, 160)
        Me.cboValeAbastecimentoRecebidoFuncionarioNome.Name = "cboValeAbastecimentoRecebidoFuncionarioNome"
        Me.cboValeAbastecimentoRecebidoFuncionarioNome.Size = New System.Drawing.Size(485, 21)
        Me.cboValeAbastecimentoRecebidoFuncionarioNome.TabIndex = 80
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(12, 160)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(120, 20)
        Me.Label74.TabIndex = 78
        Me.Label74.Text = "&Funcionário"
        '
        'txtValeAbastecimentoRecebidoValor
        '
        Me.txtValeAbastecimentoRecebidoValor.Location = New System.Drawing.Point(136, 132)
        Me.txtValeAbastecimentoRecebidoValor.Name = "txtValeAbastecimentoRecebidoValor"
        Me.txtValeAbastecimentoRecebidoValor.TabIndex = 77
        Me.txtValeAbastecimentoRecebidoValor.Text = ""
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(12, 132)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(120, 20)
        Me.Label75.TabIndex = 76
        Me.Label75.Text = "&Valor"
        '
        'cboValeAbastecimentoRecebidoClienteNome
        '
        Me.cboValeAbastecimentoRecebidoClienteNome.Location = New System.Drawing.Point(188, 104)
        Me.cboValeAbastecimentoRecebidoClienteNome.Name = "cboValeAbastecimentoRecebidoClienteNome"
        Me.cboValeAbastecimentoRecebidoClienteNome.Size = New System.Drawing.Size(485, 21)
        Me.cboValeAbastecimentoRecebidoClienteNome.TabIndex = 74
        '
        'txtValeAbastecimentoRecebidoClienteID
        '
        Me.txtValeAbastecimentoRecebidoClienteID.Location = New System.Drawing.Point(136, 104)
        Me.txtValeAbastecimentoRecebidoClienteID.Name = "txtValeAbastecimentoRecebidoClienteID"
        Me.txtValeAbastecimentoRecebidoClienteID.Size = New System.Drawing.Size(50, 20)
        Me.txtValeAbastecimentoRecebidoClienteID.TabIndex = 73
        Me.txtValeAbastecimentoRecebidoClienteID.Text = ""
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(12, 104)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(120, 20)
        Me.Label73.TabIndex = 72
        Me.Label73.Text = "Cliente"
        '
        'cboValeAbastecimentoRecebidoTipoMovimentoEmissao
        '
        Me.cboValeAbastecimentoRecebidoTipoMovimentoEmissao.Location = New System.Drawing.Point(136, 76)
        Me.cboValeAbastecimentoRecebidoTipoMovimentoEmissao.Name = "cboValeAbastecimentoRecebidoTipoMovimentoEmissao"
        Me.cboValeAbastecimentoRecebidoTipoMovimentoEmissao.Size = New System.Drawing.Size(200, 21)
        Me.cboValeAbastecimentoRecebidoTipoMovimentoEmissao.TabIndex = 71
        '
        'cboValeAbastecimentoRecebidoPeriodoEmissao
        '
        Me.cboValeAbastecimentoRecebidoPeriodoEmissao.Location = New System.Drawing.Point(136, 48)
        Me.cboValeAbastecimentoRecebidoPeriodoEmissao.Name = "cboValeAbastecimentoRecebidoPeriodoEmissao"
        Me.cboValeAbastecimentoRecebidoPeriodoEmissao.Size = New System.Drawing.Size(50, 21)
        Me.cboValeAbastecimentoRecebidoPeriodoEmissao.TabIndex = 70
        '
        'txtValeAbastecimentoRecebidoDataEmissao
        '
        Me.txtValeAbastecimentoRecebidoDataEmissao.Location = New System.Drawing.Point(136, 20)
        Me.txtValeAbastecimentoRecebidoDataEmissao.Name = "txtValeAbastecimentoRecebidoDataEmissao"
        Me.txtValeAbastecimentoRecebidoDataEmissao.TabIndex = 69
        Me.txtValeAbastecimentoRecebidoDataEmissao.Text = ""
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(12, 76)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(120, 20)
        Me.Label70.TabIndex = 68
        Me.Label70.Text = "&Tipo de movimento"
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(12, 48)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(120, 20)
        Me.Label71.TabIndex = 67
        Me.Label71.Text = "&Período"
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(12, 20)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(120, 20)
        Me.Label72.TabIndex = 66
        Me.Label72.Text = "&Data"
        '
        'tabTransferencia
        '
        Me.tabTransferencia.Controls.Add(Me.grbTransferenciaEstoque)
        Me.tabTransferencia.Location = New System.Drawing.Point(4, 40)
        Me.tabTransferencia.Name = "tabTransferencia"
        Me.tabTransferencia.Size = New System.Drawing.Size(716, 372)
        Me.tabTransferencia.TabIndex = 10
        Me.tabTransferencia.Text = "Transf. Estoque"
        '
        'grbTransferenciaEstoque
        '
        Me.grbTransferenciaEstoque.Controls.Add(Me.cboTransferenciaSubEstoqueSaida)
        Me.grbTransferenciaEstoque.Controls.Add(Me.Label82)
        Me.grbTransferenciaEstoque.Controls.Add(Me.dtgTransferencia)
        Me.grbTransferenciaEstoque.Controls.Add(Me.chkTransferenciaTransferido)
        Me.grbTransferenciaEstoque.Controls.Add(Me.cboTransferenciaSubEstoqueEntrada)
        Me.grbTransferenciaEstoque.Controls.Add(Me.Label85)
        Me.grbTransferenciaEstoque.Controls.Add(Me.txtTransferenciaCodigoFuncionario)
        Me.grbTransferenciaEstoque.Controls.Add(Me.cboTransferenciaFuncionario)
        Me.grbTransferenciaEstoque.Controls.Add(Me.txtTransferenciaNumeroIlha)
        Me.grbTransferenciaEstoque.Controls.Add(Me.cboTransferenciaPeriodo)
        Me.grbTransferenciaEstoque.Controls.Add(Me.txtTransferenciaData)
        Me.grbTransferenciaEstoque.Controls.Add(Me.Label81)
        Me.grbTransferenciaEstoque.Controls.Add(Me.Label86)
        Me.grbTransferenciaEstoque.Controls.Add(Me.Label87)
        Me.grbTransferenciaEstoque.Controls.Add(Me.Label88)
        Me.grbTransferenciaEstoque.ForeColor = System.Drawing.Color.Black
        Me.grbTransferenciaEstoque.Location = New System.Drawing.Point(4, 0)
        Me.grbTransferenciaEstoque.Name = "grbTransferenciaEstoque"
        Me.grbTransferenciaEstoque.Size = New System.Drawing.Size(708, 364)
        Me.grbTransferenciaEstoque.TabIndex = 0
        Me.grbTransferenciaEstoque.TabStop = False
        Me.grbTransferenciaEstoque.Text = "Dados da Transferência de Estoque"
        '
        'cboTransferenciaSubEstoqueSaida
        '
        Me.cboTransferenciaSubEstoqueSaida.Location = New System.Drawing.Point(168, 100)
        Me.cboTransferenciaSubEstoqueSaida.Name = "cboTransferenciaSubEstoqueSaida"
        Me.cboTransferenciaSubEstoqueSaida.Size = New System.Drawing.Size(100, 21)
        Me.cboTransferenciaSubEstoqueSaida.TabIndex = 11
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(8, 100)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(156, 20)
        Me.Label82.TabIndex = 10
        Me.Label82.Text = "&Sub-Estoque de Saída"
        '
        'dtgTransferencia
        '
        Me.dtgTransferencia.DataMember = ""
        Me.dtgTransferencia.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgTransferencia.Location = New System.Drawing.Point(8, 156)
        Me.dtgTransferencia.Name = "dtgTransferencia"
        Me.dtgTransferencia.Size = New System.Drawing.Size(696, 204)
        Me.dtgTransferencia.TabIndex = 15
        '
        'chkTransferenciaTransferido
        '
        Me.chkTransferenciaTransferido.Location = New System.Drawing.Point(8, 128)
        Me.chkTransferenciaTransferido.Name = "chkTransferenciaTransferido"
        Me.chkTransferenciaTransferido.Size = New System.Drawing.Size(216, 24)
        Me.chkTransferenciaTransferido.TabIndex = 14
        Me.chkTransferenciaTransferido.Text = "Produtos Transferidos"
        '
        'cboTransferenciaSubEstoqueEntrada
        '
        Me.cboTransferenciaSubEstoqueEntrada.Location = New System.Drawing.Point(556, 100)
        Me.cboTransferenciaSubEstoqueEntrada.Name = "cboTransferenciaSubEstoqueEntrada"
        Me.cboTransferenciaSubEstoqueEntrada.Size = New System.Drawing.Size(100, 21)
        Me.cboTransferenciaSubEstoqueEntrada.TabIndex = 13
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(396, 100)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(156, 20)
        Me.Label85.TabIndex = 12
        Me.Label85.Text = "&Sub-Estoque de Entrada"
        '
        'txtTransferenciaCodigoFuncionario
        '
        Me.txtTransferenciaCodigoFuncionario.Location = New System.Drawing.Point(168, 72)
        Me.txtTransferenciaCodigoFuncionario.MaxLength = 4
        Me.txtTransferenciaCodigoFuncionario.Name = "txtTransferenciaCodigoFuncionario"
        Me.txtTransferenciaCodigoFuncionario.Size = New System.Drawing.Size(50, 20)
        Me.txtTransferenciaCodigoFuncionario.TabIndex = 8
        Me.txtTransferenciaCodigoFuncionario.Text = ""
        '
        'cboTransferenciaFuncionario
        '
        Me.cboTransferenciaFuncionario.Location = New System.Drawing.Point(220, 72)
        Me.cboTransferenciaFuncionario.Name = "cboTransferenciaFuncionario"
        Me.cboTransferenciaFuncionario.Size = New System.Drawing.Size(356, 21)
        Me.cboTransferenciaFuncionario.TabIndex = 9
        '
        'txtTransferenciaNumeroIlha
        '
        Me.txtTransferenciaNumeroIlha.Location = New System.Drawing.Point(168, 44)
        Me.txtTransferenciaNumeroIlha.MaxLength = 1
        Me.txtTransferenciaNumeroIlha.Name = "txtTransferenciaNumeroIlha"
        Me.txtTransferenciaNumeroIlha.Size = New System.Drawing.Size(24, 20)
        Me.txtTransferenciaNumeroIlha.TabIndex = 6
        Me.txtTransferenciaNumeroIlha.Text = ""
        '
        'cboTransferenciaPeriodo
        '
        Me.cboTransferenciaPeriodo.Location = New System.Drawing.Point(548, 20)
        Me.cboTransferenciaPeriodo.MaxLength = 1
        Me.cboTransferenciaPeriodo.Name = "cboTransferenciaPeriodo"
        Me.cboTransferenciaPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboTransferenciaPeriodo.TabIndex = 4
        '
        'txtTransferenciaData
        '
        Me.txtTransferenciaData.Location = New System.Drawing.Point(168, 20)
        Me.txtTransferenciaData.MaxLength = 10
        Me.txtTransferenciaData.Name = "txtTransferenciaData"
        Me.txtTransferenciaData.TabIndex = 2
        Me.txtTransferenciaData.Text = ""
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(8, 20)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(156, 20)
        Me.Label81.TabIndex = 1
        Me.Label81.Text = "&Data da Transferência"
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(8, 72)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(156, 20)
        Me.Label86.TabIndex = 7
        Me.Label86.Text = "&Funcionário"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(388, 20)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(156, 20)
        Me.Label87.TabIndex = 3
        Me.Label87.Text = "&Período"
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(8, 44)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(156, 20)
        Me.Label88.TabIndex = 5
        Me.Label88.Text = "Número da &ilha"
        '
        'tabSuprimentoCaixa
        '
        Me.tabSuprimentoCaixa.Controls.Add(Me.grbSuprimentoCaixa)
        Me.tabSuprimentoCaixa.Location = New System.Drawing.Point(4, 40)
        Me.tabSuprimentoCaixa.Name = "tabSuprimentoCaixa"
        Me.tabSuprimentoCaixa.Size = New System.Drawing.Size(716, 372)
        Me.tabSuprimentoCaixa.TabIndex = 11
        Me.tabSuprimentoCaixa.Text = "Suprimento de Caixa"
        '
        'grbSuprimentoCaixa
        '
        Me.grbSuprimentoCaixa.Controls.Add(Me.dtgSuprimentoCaixa)
        Me.grbSuprimentoCaixa.Controls.Add(Me.txtSuprimentoCaixaNumeroIlha)
        Me.grbSuprimentoCaixa.Controls.Add(Me.cboSuprimentoCaixaPeriodo)
        Me.grbSuprimentoCaixa.Controls.Add(Me.txtSuprimentoCaixaData)
        Me.grbSuprimentoCaixa.Controls.Add(Me.Label83)
        Me.grbSuprimentoCaixa.Controls.Add(Me.Label84)
        Me.grbSuprimentoCaixa.Controls.Add(Me.Label89)
        Me.grbSuprimentoCaixa.Location = New System.Drawing.Point(4, 0)
        Me.grbSuprimentoCaixa.Name = "grbSuprimentoCaixa"
        Me.grbSuprimentoCaixa.Size = New System.Drawing.Size(708, 364)
        Me.grbSuprimentoCaixa.TabIndex = 0
        Me.grbSuprimentoCaixa.TabStop = False
        Me.grbSuprimentoCaixa.Text = "Dados do Suprimento de Caixa"
        '
        'dtgSuprimentoCaixa
        '
        Me.dtgSuprimentoCaixa.DataMember = ""
        Me.dtgSuprimentoCaixa.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgSuprimentoCaixa.Location = New System.Drawing.Point(6, 72)
        Me.dtgSuprimentoCaixa.Name = "dtgSuprimentoCaixa"
        Me.dtgSuprimentoCaixa.Size = New System.Drawing.Size(696, 204)
        Me.dtgSuprimentoCaixa.TabIndex = 16
        '
        'txtSuprimentoCaixaNumeroIlha
        '
        Me.txtSuprimentoCaixaNumeroIlha.Location = New System.Drawing.Point(168, 44)
        Me.txtSuprimentoCaixaNumeroIlha.MaxLength = 1
        Me.txtSuprimentoCaixaNumeroIlha.Name = "txtSuprimentoCaixaNumeroIlha"
        Me.txtSuprimentoCaixaNumeroIlha.Size = New System.Drawing.Size(24, 20)
        Me.txtSuprimentoCaixaNumeroIlha.TabIndex = 12
        Me.txtSuprimentoCaixaNumeroIlha.Text = ""
        '
        'cboSuprimentoCaixaPeriodo
        '
        Me.cboSuprimentoCaixaPeriodo.Location = New System.Drawing.Point(548, 20)
        Me.cboSuprimentoCaixaPeriodo.MaxLength = 1
        Me.cboSuprimentoCaixaPeriodo.Name = "cboSuprimentoCaixaPeriodo"
        Me.cboSuprimentoCaixaPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboSuprimentoCaixaPeriodo.TabIndex = 10
        '
        'txtSuprimentoCaixaData
        '
        Me.txtSuprimentoCaixaData.Location = New System.Drawing.Point(168, 20)
        Me.txtSuprimentoCaixaData.MaxLength = 10
        Me.txtSuprimentoCaixaData.Name = "txtSuprimentoCaixaData"
        Me.txtSuprimentoCaixaData.TabIndex = 8
        Me.txtSuprimentoCaixaData.Text = ""
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(8, 20)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(156, 20)
        Me.Label83.TabIndex = 7
        Me.Label83.Text = "&Data"
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(388, 20)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(156, 20)
        Me.Label84.TabIndex = 9
        Me.Label84.Text = "&Período"
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(8, 44)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(156, 20)
        Me.Label89.TabIndex = 11
        Me.Label89.Text = "Número da &ilha"
        '
        'btnSair
        '
        Me.btnSair.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(252, 429)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 48
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'grbMove
        '
        Me.grbMove.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.grbMove.BackColor = System.Drawing.SystemColors.Control
        Me.grbMove.Controls.Add(Me.btnPrimeiro)
        Me.grbMove.Controls.Add(Me.btnUltimo)
        Me.grbMove.Controls.Add(Me.btnAnterior)
        Me.grbMove.Controls.Add(Me.btnProximo)
        Me.grbMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbMove.Location = New System.Drawing.Point(584, 421)
        Me.grbMove.Name = "grbMove"
        Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbMove.Size = New System.Drawing.Size(145, 65)
        Me.grbMove.TabIndex = 50
        Me.grbMove.TabStop = False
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
        Me.btnPrimeiro.TabIndex = 29
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnUltimo.TabIndex = 32
        Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnAnterior.TabIndex = 30
        Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnProximo.TabIndex = 31
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'MovimentoDiario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(736, 502)
        Me.Controls.Add(Me.grbMove)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Name = "MovimentoDiario"
        Me.Text = "Movimentação Diária"
        Me.TabControl.ResumeLayout(False)
        Me.tabBombas.ResumeLayout(False)
        Me.grbBomba.ResumeLayout(False)
        CType(Me.dtgBomba, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChequePreDatado.ResumeLayout(False)
        Me.grbChequePre.ResumeLayout(False)
        Me.tabNotasAbastecimento.ResumeLayout(False)
        Me.grbNota.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCartaoCredito.ResumeLayout(False)
        Me.grbCartao.ResumeLayout(False)
        Me.tabValeAbastecimentoEmitido.ResumeLayout(False)
        Me.grbValeAbastecimentoEmi.ResumeLayout(False)
        Me.tabDespesasCaixa.ResumeLayout(False)
        Me.grbDespesa.ResumeLayout(False)
        Me.tabChequeVista.ResumeLayout(False)
        Me.grbChequeVista.ResumeLayout(False)
        Me.tabProduto.ResumeLayout(False)
        Me.grbProduto.ResumeLayout(False)
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabComposicaoCaixa.ResumeLayout(False)
        Me.grbComposicao.ResumeLayout(False)
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabValeAbastecimentoRecebido.ResumeLayout(False)
        Me.grbValeAbastecimentoRec.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.tabTransferencia.ResumeLayout(False)
        Me.grbTransferenciaEstoque.ResumeLayout(False)
        CType(Me.dtgTransferencia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSuprimentoCaixa.ResumeLayout(False)
        Me.grbSuprimentoCaixa.ResumeLayout(False)
        CType(Me.dtgSuprimentoCaixa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbMove.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
