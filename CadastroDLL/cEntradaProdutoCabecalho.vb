Namespace CadastroDLL

    ''' <summary>
    ''' The header of an entry note (table EntradaProdutoCabecalho), keyed by company, entry date
    ''' and document number: supplier, type, sub-stock, the products' total, discount, tax
    ''' substitution, other charges and the note's total, who typed it and when.
    ''' </summary>
    Public Class cEntradaProdutoCabecalho
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Data da Entrada")> Property DataEntrada As Date
        <Coluna("Numero do Documento")> Property NumeroDocumento As String
        <Coluna("Codigo do Fornecedor")> Property CodigoFornecedor As Integer
        <Coluna("Tipo da Entrada")> Property TipoEntrada As String
        Property SubEstoque As Short
        <Coluna("Total do Produto")> Property TotalProduto As Decimal
        Property Desconto As Decimal
        Property Substituicao As Decimal
        Property Outros As Decimal
        <Coluna("Total da Nota")> Property TotalNota As Decimal
        <Coluna("Data da Digitacao")> Property DataDigitacao As Date
        <Coluna("Codigo do Usuario")> Property CodigoUsuario As Short
        Property Observacao As String

        Sub New()
            MyBase.New("EntradaProdutoCabecalho", "Empresa", "Data da Entrada", "Numero do Documento")
        End Sub

        ''' <summary>The key typed, so that a date given as text is read as a date.</summary>
        Shadows Function LocalizarCodigo(ByVal pEmpresa As Short, ByVal pDataEntrada As Date, ByVal pNumeroDocumento As String) As Boolean
            Return MyBase.LocalizarCodigo(pEmpresa, pDataEntrada, pNumeroDocumento)
        End Function

        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pDataEntrada As Date, ByVal pNumeroDocumento As String) As Boolean
            Return MyBase.Excluir(pEmpresa, pDataEntrada, pNumeroDocumento)
        End Function

        ''' <summary>How many notes of the supplier the company has.</summary>
        Function ExisteNfFornecedor(ByVal pEmpresa As Short, ByVal pCodigoFornecedor As Integer) As Integer
            Return CInt(Total("SELECT COUNT(1) FROM EntradaProdutoCabecalho WHERE Empresa = ? AND [Codigo do Fornecedor] = ?", pEmpresa, pCodigoFornecedor))
        End Function

    End Class

End Namespace
