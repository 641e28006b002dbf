Namespace CadastroDLL

    ''' <summary>A nozzle of a company (table Bomba): its fuel, tank, island, cash or term price
    ''' (Tipo de Preco V or P), the product it sells and its physical place in the automation.</summary>
    Public Class cBomba
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As Short
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Numero de Serie")> Property NumeroSerie As String
        <Coluna("Preco de Custo")> Property PrecoCusto As Decimal
        <Coluna("Preco de Venda")> Property PrecoVenda As Decimal
        <Coluna("Numero do Tanque")> Property NumeroTanque As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Tipo de Preco")> Property TipoPreco As String
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Codigo Fisico da Bomba")> Property CodigoFisicoBomba As Short
        <Coluna("Codigo Fisico do Bico")> Property CodigoFisicoBico As Short
        <Coluna("Lado Fisico do Bico")> Property LadoFisicoBico As Short
        <Coluna("Ponto de Atendimento da Bomba")> Property PontoAtendimentoBomba As Short
        <Coluna("Lado Fisico do PA")> Property LadoFisicoPA As Short

        Sub New()
            MyBase.New("Bomba", "Empresa", "Codigo")
        End Sub

        ''' <summary>The first nozzle (by code) selling the fuel.</summary>
        Function LocalizarTipoCombustivel(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String) As Boolean
            Return Localizar("Empresa = ? AND [Tipo de Combustivel] = ?", "Codigo", pEmpresa, pTipoCombustivel)
        End Function

        ''' <summary>The first nozzle (by code) selling the fuel at the price type.</summary>
        Function LocalizarTipoCombustivelPreco(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pTipoPreco As String) As Boolean
            Return Localizar("Empresa = ? AND [Tipo de Combustivel] = ? AND [Tipo de Preco] = ?", "Codigo", pEmpresa, pTipoCombustivel, pTipoPreco)
        End Function

        ''' <summary>Gives every nozzle of the product the sale price held in PrecoVenda.</summary>
        Function AlterarCodigoProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return Executa("AlterarCodigoProduto", "UPDATE " & NomeTabela & " SET [Preco de Venda] = ? WHERE Empresa = ? AND [Codigo do Produto] = ?", PrecoVenda, pEmpresa, pCodigoProduto)
        End Function

    End Class

End Namespace
