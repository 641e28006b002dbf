' Declares a Windows Forms form, split across a partial class, whose controls, working fields and
' business-object instances are shared by all of its event code. The constructor builds the
' controls through InitializeComponent, and Dispose releases the components container. The KeyDown
' handler passes every key event the form receives to TeclaFuncao, together with btnOk and
' btnSair. The many module-level fields keep values between event handlers instead of passing them
' as arguments, so any handler can read what another one stored.
Partial Friend Class mov_nota_abastecimento
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboProduto As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Friend WithEvents cboCliente As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Friend WithEvents btnUltimo As System.Windows.Forms.Button
    Friend WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents cbo_tipo_movimento As System.Windows.Forms.ComboBox
    Public WithEvents txt_quantidade As System.Windows.Forms.TextBox
    Public WithEvents txt_valor_unitario As System.Windows.Forms.TextBox
    Public WithEvents txt_produto As System.Windows.Forms.TextBox
    Public WithEvents txt_cliente_conveniado As System.Windows.Forms.TextBox
    Public WithEvents txt_cliente As System.Windows.Forms.TextBox
    Public WithEvents txt_numero_nota As System.Windows.Forms.TextBox
    Public WithEvents txt_valor_total As System.Windows.Forms.TextBox
    Friend WithEvents grpTotalNota As System.Windows.Forms.GroupBox
    Public WithEvents lbl_total_notas As System.Windows.Forms.Label
    Friend WithEvents cboClienteConveniado As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Friend WithEvents txtDataAbastecimento As System.Windows.Forms.TextBox
    Friend WithEvents lblOrigem As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' A VB6 compatibility control array, which lets labels be reached by index through one object;
    ''' the _Label3_n fields are declared as separate Label controls.
    ''' </summary>
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Public WithEvents cbo_periodo As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents _Label3_4 As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents _Label3_5 As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents _Label3_7 As System.Windows.Forms.Label
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents _Label3_10 As System.Windows.Forms.Label
    Public WithEvents _Label3_9 As System.Windows.Forms.Label
    Public WithEvents _Label3_8 As System.Windows.Forms.Label
    Friend WithEvents grbDados As System.Windows.Forms.GroupBox
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Friend WithEvents btnImprimir As System.Windows.Forms.Button

    ''' <summary>
    ''' Form-level fields live as long as the form instance and start at their type defaults (0,
    ''' Nothing or #12:00:00 AM#) unless initialized here, so a handler that reads one before any
    ''' assignment gets that default.
    ''' </summary>
    Dim lFlagMovimento As Short
    Dim lOpcao As Integer
    Dim lDataAbastecimento As Date
    Dim lPeriodo As String
    Dim lNota As Integer
    Dim lCliente As Integer
    Dim lCodigoProduto As Integer
    Dim lEmpresa As Short
    Dim lNumeroMovimentoCaixa As Integer
    Dim lSQl As String
    Dim lGravados As Integer
    Dim lTipoMovimento As String
    Dim lVezes As Short
    Dim lQtdPeriodo As Short
    Dim lCalcLitro As Boolean
    Dim lValorAnterior As Decimal
    ''' <summary>
    ''' The explicit False and 0 initializers only restate the defaults, so removing them changes
    ''' nothing.
    ''' </summary>
    Dim lBloqueiaCombustivel As Boolean = False
    Dim lOrdem As Short
    Dim lAutomacaoBico As Short
    Dim lAutomacaoData As Date
    Dim lAutomacaoHora As Date
    Dim lBaixarEstoque As Boolean
    Dim lPortaImpressora As String
    Dim lDestacarAcrescimo As Boolean = False
    Dim lCaixaIndividual As Boolean = False
    Dim lValorNota As Decimal = 0
    Dim lValorDesconto As Decimal = 0
    Dim lValorAcrescimo As Decimal = 0
    Dim lCxData As Date
    Dim lCxPeriodo As String
    Dim lCxTipoMovimento As Short
    Dim lCxIlha As Short
    ''' <summary>
    ''' lCxTipoMov is the only lCx field that starts at a non-default value (2);
    ''' lCxCodigoLancamentoPadrao is set to 0, which is its default anyway.
    ''' </summary>
    Dim lCxTipoMov As Short = 2
    Dim lCxCliente As Integer
    Dim lCxProduto As Integer
    Dim lCxNota As Integer
    Dim lCxOrdem As Short
    Dim lCxDataDigitacao As Date
    Dim lCxHoraDigitacao As Date
    Dim lCxCodigoLancamentoPadrao As Short = 0
    Dim lCxCodigoUsuario As Short
    Dim lPagina As Short
    Dim lNomeArquivo As String
    Dim lLinha As Short
    Dim lTotalAcrescimo As Decimal
    Dim lTotalDesconto As Decimal
    Dim lTotalRelatorio As Decimal
    Dim lLocal As Short
    Dim lPlacaLetra As String
    Dim lPlacaNumero As String
    Dim lKmVeiculo As Integer

    'Instâncias das classes
    Private BaixaNotaAbastecimento As New CadastroDLL.cBaixaNotaAbastecimento
    ''' <summary>
    ''' Field initializers run after MyBase.New and before InitializeComponent in the constructor,
    ''' so each form instance gets its own set of these objects before any control exists, and that
    ''' set is reused by every handler.
    ''' </summary>
    Private Cliente As New CadastroDLL.cCliente
    Private ClienteConveniado As New CadastroDLL.cClienteConveniado
    Private Configuracao As New CadastroDLL.cConfiguracao
    Private ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Private Empresa As New CadastroDLL.cEmpresa
    Private Estoque As New CadastroDLL.cEstoque
    Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Private MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Private MovDescontoPersonalizado As New CadastroDLL.cMovDescontoPersonalizado
    Private MovNotaAbastecimento As New CadastroDLL.cMovimentoNotaAbastecimento
    Private MovimentoAbastecimento As New CadastroDLL.cMovimentoAbastecimento
    Private Produto As New CadastroDLL.cProduto
    Private TipoMovimentoCaixa As New CadastroDLL.cTipoMovimentoCaixa

    ''' <summary>
    ''' Holds the container that Dispose releases; it stays Nothing when no component is added to
    ''' it, which is why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' The order matters: the base Form must be constructed before InitializeComponent creates and
    ''' assigns the WithEvents controls, and their handlers can fire only once that assignment has
    ''' happened.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (Disposing True);
        ' during finalization they are left alone, because they may already have been collected.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form is always disposed, whichever way Disposing is set, so its window handle
        ' and child controls are released in both paths.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Because it handles MyBase.KeyDown, this runs for keys pressed while a child control has
    ''' focus only if the form's KeyPreview is enabled; otherwise it sees only keys sent to the form
    ''' itself.
    ''' </summary>
    Private Sub mov_nota_abastecimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The raw event arguments and both buttons are handed over together, so TeclaFuncao can
        ' act on the key using either button.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
