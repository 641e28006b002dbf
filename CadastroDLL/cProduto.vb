Namespace CadastroDLL

    ''' <summary>
    ''' A product (table Produto): group and sub-group, tax codes, prices, stock limits and flags.
    ''' Its stock lives per company in Estoque (quantity and the company's sale price) and
    ''' SubEstoque, which Incluir creates and Alterar keeps priced.
    ''' </summary>
    Public Class cProduto
        Inherits cTabela

        Property Codigo As Integer
        Property Nome As String
        Property Unidade As String
        <Coluna("Codigo de Barra")> Property CodigoBarra As String
        <Coluna("Codigo do Grupo")> Property CodigoGrupo As Short
        <Coluna("Codigo do SubGrupo")> Property CodigoSubGrupo As Short
        <Coluna("Codigo da Aliquota")> Property CodigoAliquota As Short
        <Coluna("Preco de Custo")> Property PrecoCusto As Decimal
        <Coluna("Preco de Custo Anterior")> Property PrecoCustoAnterior As Decimal
        <Coluna("Preco de Custo Medio")> Property PrecoCustoMedio As Decimal
        <Coluna("Margem de Lucro Desejada")> Property MargemLucroDesejada As Decimal
        <Coluna("Preco de Venda")> Property PrecoVenda As Decimal
        <Coluna("Desconto Especial")> Property DescontoEspecial As Decimal
        <Coluna("Estoque Minimo")> Property EstoqueMinimo As Decimal
        <Coluna("Estoque Maximo")> Property EstoqueMaximo As Decimal
        <Coluna("Estoque Fisico")> Property EstoqueFisico As Decimal
        <Coluna("Data da Ultima Compra")> Property DataUltimaCompra As Date
        <Coluna("Data do Acerto")> Property DataAcerto As Date
        <Coluna("Data da Alteracao")> Property DataAlteracao As Date
        Property Inativo As Boolean
        Property Comissao As Boolean
        <Coluna("Comissao em Percentual")> Property ComissaoEmPercentual As Boolean
        <Coluna("Percentual de Comissao")> Property PercentualComissao As Decimal
        <Coluna("Exclusivo Posto")> Property ExclusivoPosto As Boolean
        <Coluna("Exclusivo Loja")> Property ExclusivoLoja As Boolean
        <Coluna("Imprime Cupom Fiscal")> Property ImprimeCupomFiscal As Boolean
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Tipo do Produto")> Property TipoProduto As Short
        <Coluna("Codigo do Servico")> Property CodigoServico As Short
        <Coluna("CST ICMS")> Property CSTICMS As Short
        <Coluna("CST IPI")> Property CSTIPI As Short
        <Coluna("CST COFINS")> Property CSTCOFINS As Short
        <Coluna("CST PIS")> Property CSTPIS As Short
        <Coluna("Codigo NCM")> Property CodigoNCM As String
        <Coluna("Codigo ANP")> Property CodigoANP As String
        Property CEST As String

        Sub New()
            MyBase.New("Produto", "Codigo")
        End Sub

        ''' <summary>Adds the product and, in company pEmpresa, its stock row and its sub-stocks 1
        ''' to 3 at quantity 0. Stock rows an earlier product of the same code left behind are
        ''' kept (their insert only gets a line in the log).</summary>
        Overloads Function Incluir(ByVal pEmpresa As Short) As Boolean
            If Not MyBase.Incluir() Then Return False
            Call New cEstoque().IncluiEstoqueEmpresa(pEmpresa, Codigo)
            For lTipo As Short = 1 To 3
                Call New cSubEstoque With {.Empresa = pEmpresa, .CodigoProduto = Codigo, .CodigoTipoSubEstoque = lTipo}.Incluir()
            Next
            Return True
        End Function

        ''' <summary>Writes the product over the one of code pCodigo and its sale price into the
        ''' stock of company pEmpresa, or of every company when pEmpresaPreco is 0. A company
        ''' without a stock row only gets a line in the log.</summary>
        Overloads Function Alterar(ByVal pCodigo As Integer, ByVal pEmpresaPreco As Short, ByVal pEmpresa As Short) As Boolean
            If Not MyBase.Alterar(pCodigo) Then Return False
            If pEmpresaPreco = 0 Then
                Executa("Alterar", "UPDATE Estoque SET [Preco de Venda] = ? WHERE [Codigo do Produto2] = ?", PrecoVenda, Codigo)
            Else
                Executa("Alterar", "UPDATE Estoque SET [Preco de Venda] = ? WHERE Empresa = ? AND [Codigo do Produto2] = ?", PrecoVenda, pEmpresa, Codigo)
            End If
            Return True
        End Function

        Function LocalizarCodigoBarra(ByVal pCodigoBarra As String) As Boolean
            Return Localizar("[Codigo de Barra] = ?", "", pCodigoBarra)
        End Function

        ''' <summary>The product of the highest code below pCodigo (new codes are proposed from it).</summary>
        Function LocalizarUltimoMenorQue(ByVal pCodigo As Integer) As Boolean
            Return Localizar("Codigo < ?", "Codigo DESC", pCodigo)
        End Function

        ''' <summary>Renumbers the products 1, 2, 3... in group and name order and carries the new
        ''' codes into company pEmpresa's stock, sub-stock and default stock. Every code is first
        ''' made negative, so that no new code meets an old one.</summary>
        Function zzMudaSequenciaCodigo(ByVal pEmpresa As Short) As Boolean
            Dim lCodigos As DataRowCollection = MontaDS("SELECT Codigo FROM Produto ORDER BY [Codigo do Grupo], Nome, Codigo").Tables(0).Rows
            Dim lTabelas() As String = {"Estoque SET [Codigo do Produto2] = ? WHERE [Codigo do Produto2] = ?", "SubEstoque SET [Codigo do Produto] = ? WHERE [Codigo do Produto] = ?", "EstoquePadrao SET [Codigo do Produto] = ? WHERE [Codigo do Produto] = ?"}
            zzMudaSequenciaCodigo = True
            For lPasso As Short = 1 To 2
                For lIndice As Integer = 0 To lCodigos.Count - 1
                    Dim lDe As Integer = If(lPasso = 1, 1, -1) * CInt(lCodigos(lIndice)("Codigo"))
                    Dim lPara As Integer = If(lPasso = 1, -lDe, lIndice + 1)
                    If Not Executa("zzMudaSequenciaCodigo", "UPDATE Produto SET Codigo = ? WHERE Codigo = ?", lPara, lDe) Then zzMudaSequenciaCodigo = False
                    For Each lTabela As String In lTabelas
                        ' A product without stock rows in the company has nothing to move here.
                        Executa("zzMudaSequenciaCodigo", "UPDATE " & lTabela & " AND Empresa = ?", lPara, lDe, pEmpresa)
                    Next
                Next
            Next
        End Function

    End Class

End Namespace
