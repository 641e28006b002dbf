Partial Public Class MovimentoDiario
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabCartaoCredito As System.Windows.Forms.TabPage
    Friend WithEvents tabValeAbastecimentoEmitido As System.Windows.Forms.TabPage
    Friend WithEvents tabDespesasCaixa As System.Windows.Forms.TabPage
    Friend WithEvents tabChequeVista As System.Windows.Forms.TabPage
    Friend WithEvents tabProduto As System.Windows.Forms.TabPage
    Friend WithEvents tabComposicaoCaixa As System.Windows.Forms.TabPage
    Friend WithEvents tabValeAbastecimentoRecebido As System.Windows.Forms.TabPage
    Friend WithEvents grbProduto As System.Windows.Forms.GroupBox
    Friend WithEvents txtVendaProdutoPrecoTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtVendaProdutoFuncionarioID As System.Windows.Forms.TextBox
    Friend WithEvents cboVendaProdutosFuncionarioNome As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtVendaProdutoNumeroIlha As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtVendaProdutoDataMovimento As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtVendaProdutoProdutoID As System.Windows.Forms.TextBox
    Friend WithEvents cboVendaProdutoProdutoNome As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtVendaProdutoQuantidade As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents txtVendaProdutoPrecoUnitario As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cboVendaProdutosTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents cboVendaProdutosPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents DataGrid2 As System.Windows.Forms.DataGrid
    Friend WithEvents dtgTransferencia As DataGridTeste
    Friend WithEvents BombaGridTableStyle As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents BombaColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BombaColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BombaColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BombaColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BombaColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BombaColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BombaColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents BombaColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents cboTransferenciaSubEstoqueSaida As System.Windows.Forms.ComboBox
    Friend WithEvents tabSuprimentoCaixa As System.Windows.Forms.TabPage
    Friend WithEvents grbSuprimentoCaixa As System.Windows.Forms.GroupBox
    Friend WithEvents txtSuprimentoCaixaNumeroIlha As System.Windows.Forms.TextBox
    Friend WithEvents cboSuprimentoCaixaPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents txtSuprimentoCaixaData As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents dtgSuprimentoCaixa As sgp_cadastro.DataGridTeste

End Class
