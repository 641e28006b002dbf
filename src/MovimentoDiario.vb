' Defines a Windows Forms window that holds the controls and working values for a screen of daily
' entries. The controls are grouped under group boxes and tab pages named for pumps, cash and
' post-dated cheques, card payments, expenses, supply notes, issued and received supply vouchers,
' stock transfers and a composition grid. Every control field is declared WithEvents, so any
' handler in the class that names a field in a Handles clause follows whichever control is
' currently assigned to that field. The private fields after the controls are plain values that
' keep their language defaults until something assigns them: numbers start at zero, Booleans at
' False, and Date fields at Date.MinValue. String fields, the table style and the component
' container start as Nothing.
Partial Public Class MovimentoDiario
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Visual Basic compiles each WithEvents field as a property. Assigning a different control, or
    ''' Nothing, detaches any Handles-bound handlers from the old control and attaches them to the
    ''' new one, so swapping a control at run time needs no extra wiring. Because these fields are
    ''' Friend, other code in the same assembly can also read and reassign them, and that
    ''' reassignment moves the handlers the same way.
    ''' </summary>
    Friend WithEvents txtNotaAbastecimentoNumero As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The numbered Label fields carry only a suffix, and the numbers say nothing about where a
    ''' label appears. On-screen placement comes from each control's Location and the container it
    ''' is added to, and stacking comes from the order of Controls.Add, not from the order of these
    ''' declarations.
    ''' </summary>
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents cboValeAbastecimentoRecebidoPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents cboValeAbastecimentoRecebidoTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents txtBombaData As System.Windows.Forms.TextBox
    Friend WithEvents txtValeAbastecimentoRecebidoDataRecebimento As System.Windows.Forms.TextBox
    Friend WithEvents cboBombaPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents txtBombaNumeroSubCaixa As System.Windows.Forms.TextBox
    Friend WithEvents chkBombaSubCaixa As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    ''' <summary>
    ''' A GroupBox contains only the controls added to its own Controls collection. Declaring a
    ''' field here does not put a control inside grbBomba or any other group box or tab page, and
    ''' moving a control to another group means changing the parent it is added to.
    ''' </summary>
    Friend WithEvents grbBomba As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The TabControl shows one TabPage at a time. The pages declared in this class
    ''' (tabTransferencia, tabBombas, tabChequePreDatado, tabNotasAbastecimento) appear as tabs only
    ''' after they are added to its TabPages collection, and a page left out of that collection is
    ''' never displayed.
    ''' </summary>
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    ''' <summary>
    ''' dtgBomba, DataGrid3 and DataGrid1 use the older System.Windows.Forms.DataGrid. Its columns
    ''' come from a DataGridTableStyle in its TableStyles collection whose MappingName matches the
    ''' bound list or table name. When no style matches, the grid generates default columns for
    ''' every public column of the source.
    ''' </summary>
    Friend WithEvents dtgBomba As System.Windows.Forms.DataGrid
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtValeAbastecimentoRecebidoNumeroDocumento As System.Windows.Forms.TextBox
    Friend WithEvents grbComposicao As System.Windows.Forms.GroupBox
    Friend WithEvents grbChequePre As System.Windows.Forms.GroupBox
    Friend WithEvents grbCartao As System.Windows.Forms.GroupBox
    Friend WithEvents grbChequeVista As System.Windows.Forms.GroupBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents grbDespesa As System.Windows.Forms.GroupBox
    Friend WithEvents grbNota As System.Windows.Forms.GroupBox
    Friend WithEvents grbValeAbastecimentoRec As System.Windows.Forms.GroupBox
    Friend WithEvents grbValeAbastecimentoEmi As System.Windows.Forms.GroupBox
    Friend WithEvents tabTransferencia As System.Windows.Forms.TabPage
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents grbTransferenciaEstoque As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtTransferenciaData As System.Windows.Forms.TextBox
    Friend WithEvents txtValeAbastecimentoRecebidoValor As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents cboTransferenciaPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents txtTransferenciaNumeroIlha As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents txtTransferenciaCodigoFuncionario As System.Windows.Forms.TextBox
    Friend WithEvents cboTransferenciaFuncionario As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cboValeAbastecimentoRecebidoFuncionarioNome As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtValeAbastecimentoRecebidoFuncionarioID As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents cboTransferenciaSubEstoqueEntrada As System.Windows.Forms.ComboBox
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents chkTransferenciaTransferido As System.Windows.Forms.CheckBox
    Friend WithEvents tabBombas As System.Windows.Forms.TabPage
    Friend WithEvents tabChequePreDatado As System.Windows.Forms.TabPage
    Friend WithEvents tabNotasAbastecimento As System.Windows.Forms.TabPage
    Friend WithEvents txtValeAbastecimentoRecebidoClienteID As System.Windows.Forms.TextBox
    Friend WithEvents cboValeAbastecimentoRecebidoClienteNome As System.Windows.Forms.ComboBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtValeAbastecimentoRecebidoDataEmissao As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboValeAbastecimentoRecebidoPeriodoEmissao As System.Windows.Forms.ComboBox
    Friend WithEvents cboValeAbastecimentoRecebidoTipoMovimentoEmissao As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents cboValeAbastecimentoEmitidoFuncionarioNome As System.Windows.Forms.ComboBox
    Friend WithEvents txtValeAbastecimentoEmitidoFuncionarioID As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtValeAbastecimentoEmitidoValor As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents TxtValeAbastecimentoEmitidoClienteID As System.Windows.Forms.TextBox
    Friend WithEvents cboValeAbastecimentoEmitidoClienteNome As System.Windows.Forms.ComboBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents txtValeAbastecimentoEmitidoNumeroDocumento As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtValeAbastecimentoEmitidoData As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboValeAbastecimentoEmitidoPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents cboValeAbastecimentoEmitido As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNotaAbastecimentoPrecoTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtNotaAbastecimentoQuantidade As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtNotaAbastecimentoPrecoUnitario As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboNotaAbastecimentoProdutoNome As System.Windows.Forms.ComboBox
    Friend WithEvents txtNotaAbastecimentoProdutoID As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents txtNotaAbastecimentoDataAbastecimento As System.Windows.Forms.TextBox
    Friend WithEvents cboNotaAbastecimentoPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents cboNotaAbastecimentoTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents cboNotaAbastecimentoClienteConveniadoNome As System.Windows.Forms.ComboBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtNotaAbastecimentoClienteID As System.Windows.Forms.TextBox
    Friend WithEvents cboNotaAbastecimentoClienteNome As System.Windows.Forms.ComboBox
    Friend WithEvents txtNotaAbastecimentoClienteConveniadoID As System.Windows.Forms.TextBox
    Friend WithEvents txtNotaAbastecimentoTotalPeriodo As System.Windows.Forms.TextBox
    Friend WithEvents DataGrid3 As System.Windows.Forms.DataGrid
    Friend WithEvents txtDespesaTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents cboDespesaTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboDespesaPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents txtDespesaDataDigitacao As System.Windows.Forms.TextBox
    Friend WithEvents txtDespesaComplemento As System.Windows.Forms.TextBox
    Friend WithEvents txtDespesaNumeroDocumento As System.Windows.Forms.TextBox
    Friend WithEvents cboDespesaFornecedor As System.Windows.Forms.ComboBox
    Friend WithEvents txtDespesasValorVencimento As System.Windows.Forms.TextBox
    Friend WithEvents txtDespesaNumeroIlha As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtDespesaDataMovimento As System.Windows.Forms.TextBox
    Friend WithEvents txtDespesaNumeroRegistro As System.Windows.Forms.TextBox
    Friend WithEvents txtComposicaoTotal As System.Windows.Forms.TextBox
    Friend WithEvents cboComposicaoTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents cboComposicaoPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents txtComposicaoFuncionario As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtComposicaoNumeroIlha As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtComposicaoDataMovimento As System.Windows.Forms.TextBox
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtChequePrazoTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtChequePrazoDataEmissao As System.Windows.Forms.TextBox
    Friend WithEvents cboChequePrazoPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cboChequePrazoTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents txtChequePrazoValor As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtChequePrazoDataVencimento As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboComposicaoFuncionario As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtChequePrazoNumeroConta As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDespesaConta As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtChequePrazoNumeroCheque As System.Windows.Forms.TextBox
    Friend WithEvents txtChequePrazoNomeEmitente As System.Windows.Forms.TextBox
    Friend WithEvents txtChequePrazoTelefone As System.Windows.Forms.TextBox
    Friend WithEvents txtChequeVistaTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtCartaoCreditoTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtboxChequeVistaValor As System.Windows.Forms.TextBox
    Friend WithEvents txtCartaoCreditoNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCartaoCreditoValor As System.Windows.Forms.TextBox
    Friend WithEvents txtCartaoCreditoDataVencimento As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboChequeVistaTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents cboCartaoCreditoNome As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtCartaoCreditoId As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCartaoCreditoNumeroLancamento As System.Windows.Forms.TextBox
    Friend WithEvents cboChequeVistaPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents cboCartaoCreditoTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents cboCartaoCreditoPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtChequeVistaDataEmissao As System.Windows.Forms.TextBox
    Friend WithEvents txtCartaoCreditoDataEmissao As System.Windows.Forms.TextBox

#End Region


#Region "Variáveis Privadas"
    ''' <summary>
    ''' Short holds -32768 to 32767. Visual Basic checks integer overflow by default, so assigning
    ''' an out-of-range wider value throws OverflowException instead of wrapping; for example,
    ''' putting the Integer 40000 into lFlagMovimento throws. The same limit applies to lOpcao,
    ''' lEmpresa, lQtdPeriodo, the period, island and code fields, and lQtdGrid.
    ''' </summary>
    Private lFlagMovimento As Short
    Private lOpcao As Short
    ''' <summary>
    ''' String fields start as Nothing. Calling an instance member such as Length or Trim on one
    ''' that was never assigned throws NullReferenceException, while Visual Basic functions such as
    ''' Len return 0 for Nothing.
    ''' </summary>
    Private lTipoMovimento As String
    Private lNomeGuiaBomba As String
    Private lNomeGuiaChequeVista As String
    Private lNomeGuiaChequePrazo As String
    Private lNomeGuiaTransferencia As String
    Private lNomeGuiaSuprimentoCaixa As String

    ''' <summary>
    ''' Date is a value type, so this field and the other Date fields never hold a null. Before
    ''' assignment they equal Date.MinValue, and in Visual Basic comparing a Date with Nothing
    ''' compares it with Date.MinValue. A test for "not yet set" therefore cannot tell an unassigned
    ''' field apart from one deliberately set to that minimum.
    ''' </summary>
    Private lDataBase As Date
    Private lEmpresa As Short
    Private lSQl As String
    Private lQtdPeriodo As Short
    ''' <summary>
    ''' lBombaData and lBombaDataECF are separate Date fields, so setting one never changes the
    ''' other; any rule that keeps them in step has to assign both.
    ''' </summary>
    Private lBombaData As Date
    Private lBombaPeriodo As Short
    Private lBombaDataECF As Date
    Private lBombaNumeroSubCaixa As Short

    ''' <summary>
    ''' The transfer values are kept in individual fields rather than in one record, so each must be
    ''' assigned on its own. A reset that clears some of them leaves the others holding their
    ''' previous values.
    ''' </summary>
    Private lTransferenciaData As Date
    Private lTransferenciaPeriodo As Short
    Private lTransferenciaIlha As Short
    Private lTransferenciaSubEstoqueEntrada As Short
    ''' <summary>
    ''' lTransferenciaCodigoProduto is the only Integer in this group, so it accepts values up to
    ''' 2147483647. The Short fields beside it overflow above 32767, so copying it into one of them,
    ''' for example a value of 50000, throws OverflowException.
    ''' </summary>
    Private lTransferenciaCodigoProduto As Integer
    Private lTransferenciaCodigoFuncionario As Short
    ''' <summary>
    ''' lTransferenciaTransferido starts as False. Because it is a Boolean, not a nullable type, it
    ''' cannot tell "not yet known" apart from "not transferred".
    ''' </summary>
    Private lTransferenciaTransferido As Boolean

    ''' <summary>
    ''' lTableStyle is Nothing until assigned. A DataGridTableStyle only affects a DataGrid after it
    ''' is added to that grid's TableStyles collection. Its GridColumnStyles define which columns
    ''' show, their headers and their widths, and any column left out of a non-empty
    ''' GridColumnStyles collection is not shown.
    ''' </summary>
    Private lTableStyle As DataGridTableStyle

    ''' <summary>
    ''' The cash-supply fields mirror the transfer ones: a date plus Short period, island and code
    ''' values, each holding its default until assigned.
    ''' </summary>
    Private lSuprimentoCaixaData As Date
    Private lSuprimentoCaixaPeriodo As Short
    Private lSuprimentoCaixaIlha As Short
    Private lSuprimentoCaixaCodigo As Short

    Private lQtdGrid As Short

    ''' <summary>
    ''' components is an IContainer that starts as Nothing. Disposing a
    ''' System.ComponentModel.Container disposes every component added to it, so components placed
    ''' here are released by that single Dispose call instead of one by one.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

End Class
