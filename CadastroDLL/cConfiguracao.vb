Namespace CadastroDLL

    ''' <summary>The configuration of a company (table Configuracao): periods, islands and nozzles,
    ''' closing times, duplicate and TEF settings, the flags that allow or block changes, and the
    ''' option string OutrasConfiguracoes whose positions cadastro_configuracao lays out.</summary>
    Public Class cConfiguracao
        Inherits cTabela

        ''' <summary>
        ''' Empresa is the only key column passed to the base constructor, so each company has
        ''' exactly one configuration row.
        ''' </summary>
        Property Empresa As Short
        ''' <summary>
        ''' Each Coluna attribute holds the database column name, with its spaces, for a property
        ''' whose name differs from it; the text must match the column exactly.
        ''' </summary>
        <Coluna("Quantidade de Periodos")> Property QuantidadePeriodos As Short
        <Coluna("Quantidade de Bico")> Property QuantidadeBico As Short
        <Coluna("Pular Bomba")> Property PularBomba As Short
        <Coluna("Custo da Duplicata")> Property CustoDuplicata As Decimal
        <Coluna("Numero da Duplicata")> Property NumeroDuplicata As Integer
        <Coluna("Mensagem de Cobranca")> Property MensagemCobranca As String
        <Coluna("Quantidade de Ilha")> Property QuantidadeIlha As Short
        <Coluna("Programacao Antiga")> Property ProgramacaoAntiga As Boolean
        ''' <summary>
        ''' Eight closing-time columns are stored whatever QuantidadePeriodos holds, each as a Date.
        ''' </summary>
        <Coluna("Hora do Fechamento 1")> Property HoraFechamento1 As Date
        <Coluna("Hora do Fechamento 2")> Property HoraFechamento2 As Date
        <Coluna("Hora do Fechamento 3")> Property HoraFechamento3 As Date
        <Coluna("Hora do Fechamento 4")> Property HoraFechamento4 As Date
        <Coluna("Hora do Fechamento 5")> Property HoraFechamento5 As Date
        <Coluna("Hora do Fechamento 6")> Property HoraFechamento6 As Date
        <Coluna("Hora do Fechamento 7")> Property HoraFechamento7 As Date
        <Coluna("Hora do Fechamento 8")> Property HoraFechamento8 As Date
        <Coluna("Altera Abertura da Bomba")> Property AlteraAberturaBomba As Boolean
        <Coluna("Altera Preco do Movimento da Bomba")> Property AlteraPrecoMovimentoBomba As Boolean
        <Coluna("ECF Baixa Estoque")> Property ECFBaixaEstoque As Boolean
        <Coluna("Alteracao do Caixa pelo Responsavel")> Property AlteracaoCaixaPeloResponsavel As Boolean
        ''' <summary>
        ''' The column is spelled Nomeclatura, and both attribute and property keep that spelling.
        ''' </summary>
        <Coluna("Nomeclatura do Caixa")> Property NomeclaturaCaixa As String
        <Coluna("Imprimir Reducao Z")> Property ImprimirReducaoZ As Boolean
        <Coluna("Quantidade de Vias TEF")> Property QuantidadeViasTEF As Short
        <Coluna("Controle de Solicitacao TEF")> Property ControleSolicitacaoTEF As Integer
        ''' <summary>
        ''' A positional option string: the meaning of each character is set by its position, so
        ''' inserting or removing a character shifts every option after it.
        ''' </summary>
        <Coluna("Outras Configuracoes")> Property OutrasConfiguracoes As String
        <Coluna("Integra Movimento da Bomba no Caixa")> Property IntegraMovimentoBombaCaixa As Boolean
        <Coluna("Altera Preco do Produto pela Venda")> Property AlteraPrecoProdutoPelaVenda As Boolean
        <Coluna("Inverte Encerrante na Planilha")> Property InverteEncerrantenaPlanilha As Boolean
        <Coluna("Identifica Funcionario a Cada Cupom")> Property IdentificaFuncionarioaCadaCupom As Boolean
        <Coluna("Relacao de Notas no Caixa")> Property RelacaoNotasnoCaixa As Boolean
        <Coluna("Bloqueia Venda pelo Estoque")> Property BloqueiaVendaPeloEstoque As Boolean
        <Coluna("Bloqueia Venda pelo SubEstoque")> Property BloqueiaVendaPeloSubEstoque As Boolean

        Sub New()
            ' The table name is followed by its key columns, so key-based lookups on this class
            ' take a single value, the company code.
            MyBase.New("Configuracao", "Empresa")
        End Sub

    End Class

End Namespace
