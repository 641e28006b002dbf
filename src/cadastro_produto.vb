' A Windows Forms form that keeps the state for editing a product record, owns a set of
' CadastroDLL data objects and passes key presses to a shared helper. The constructor runs
' InitializeComponent before anything else. Fields hold the current mode, a code, a company, query
' text and grid layout. Dispose releases the designer's component container only on an explicit
' dispose, then always calls the base Form.
Partial Class cadastro_produto
    Inherits System.Windows.Forms.Form

#Region "Declaração de Variáveis..."
    ''' <summary>
    ''' Both fields are Short and default to 0, which matches the "nothing" state listed below.
    ''' </summary>
    Private lFlagCadastro, lOpcao As Short
    '0 - Nada
    '1 - Botão Novo
    '2 - Botão Alterar
    Private lCodigo As Integer
    Private lEmpresa As Short
    Private lSQl As String
    Private lTableStyle As DataGridTableStyle
    Private lQtdGrid As Short
    Private lNomeTabela As String = "EstoquePadrao"
    Private lPriorizaSeguranca As Boolean = True
    Private lCadastrar1Apenas As Boolean = False
    Private lCodigoMenorQue As Integer = 9000

#End Region

#Region "Objetos"
    ''' <summary>
    ''' Each of these CadastroDLL objects is created once for each form instance, as part of
    ''' construction, and lives as long as that form.
    ''' </summary>
    Dim Aliquota As New CadastroDLL.cAliquota
    Dim BaixaNotaAbastecimento As New CadastroDLL.cBaixaNotaAbastecimento
    Dim Bomba As New CadastroDLL.cBomba
    Dim Combustivel As New CadastroDLL.cCombustivel
    Dim ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Dim EntradaProduto As New CadastroDLL.cEntradaProduto
    Dim Estoque As New CadastroDLL.cEstoque
    Dim EstoquePadrao As New CadastroDLL.cEstoquePadrao
    Dim Grupo As New CadastroDLL.cGrupo
    Dim MovimentoCupomFiscal As New CadastroDLL.cMovimentoCupomFiscal
    Dim MovimentoDescontoPersonalizado As New CadastroDLL.cMovDescontoPersonalizado
    Dim MovimentoLubrificante As New CadastroDLL.cMovimentoLubrificante
    Dim MovimentoNotaAbastecimento As New CadastroDLL.cMovimentoNotaAbastecimento
    Dim MovimentoVendaConveniencia As New CadastroDLL.cMovimentoVendaConveniencia
    Dim SubEstoque As New CadastroDLL.cSubEstoque
    Dim SubGrupo As New CadastroDLL.cSubGrupo
    Dim Produto As New CadastroDLL.cProduto
    Dim TicketCarDePara As New CadastroDLL.cTicketCarDePara
    Dim TicketCarProduto As New CadastroDLL.cTicketCarProduto
    Dim TransferenciaInternaEstoque As New CadastroDLL.cTransferenciaInternaEstoque


#End Region

#Region "Controles"
    Public WithEvents chkExclusivoPosto As System.Windows.Forms.CheckBox
    Public WithEvents chkExclusivoLoja As System.Windows.Forms.CheckBox
    Public WithEvents txt_codigo_barra As System.Windows.Forms.TextBox
    Public WithEvents _Label3_5 As System.Windows.Forms.Label
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents chk_inativo As System.Windows.Forms.CheckBox
    Public WithEvents txt_preco_custo As System.Windows.Forms.TextBox
    Public WithEvents txt_unidade As System.Windows.Forms.TextBox
    Public WithEvents txt_preco_venda As System.Windows.Forms.TextBox
    Public WithEvents txt_nome As System.Windows.Forms.TextBox
    Public WithEvents chk_comissao As System.Windows.Forms.CheckBox
    Public WithEvents txt_codigo As System.Windows.Forms.TextBox
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents txt_margem_lucro_desejada As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public ToolTip1 As ToolTip

#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False (a finalizer call), the managed components are left alone. The
        ' null check covers a form whose designer created no components.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases, so the Form's own resources are released whatever the
        ' disposing flag is.
        MyBase.Dispose(disposing)
    End Sub

    Private Sub cadastro_produto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' This passes the key event along with the OK and exit buttons to TeclaFuncao. Keys
        ' pressed while a child control has focus reach this handler only when the form's
        ' KeyPreview is true.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
