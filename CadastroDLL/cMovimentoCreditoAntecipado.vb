Namespace CadastroDLL

    ''' <summary>
    ''' An advance credit a customer paid for (table MovimentoCreditoAntecipado), by company,
    ''' receipt date, customer and document: its value, optionally tied to a quantity of a product,
    ''' and split into a run of smaller documents.
    ''' </summary>
    Public Class cMovimentoCreditoAntecipado
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        <Coluna("Codigo do Cliente")> Property CodigoCliente As Integer
        <Coluna("Numero do Documento")> Property NumeroDocumento As Integer
        Property Valor As Decimal
        <Coluna("Indexar ao Produto")> Property IndexaraoProduto As Integer
        <Coluna("Quantidade Indexada")> Property QuantidadeIndexada As Decimal
        <Coluna("Quantidade de Documento Fracionado")> Property QuantidadeDocumentoFracionado As Short
        <Coluna("Valor por Documento Fracionado")> Property ValorporDocumentoFracionado As Decimal
        <Coluna("Numero Inicial do Documento Fracionado")> Property NumeroInicialDocumentoFracionado As Integer
        <Coluna("Numero Final do Documento Fracionado")> Property NumeroFinalDocumentoFracionado As Integer
        Property Observacao As String

        Sub New()
            MyBase.New("MovimentoCreditoAntecipado", "Empresa", "Data", "Codigo do Cliente", "Numero do Documento")
        End Sub

        ''' <summary>The company's credit of the document number, whatever its date and customer.</summary>
        Function LocalizarNumeroDocumento(ByVal pEmpresa As Short, ByVal pNumeroDocumento As Integer) As Boolean
            Return Localizar("Empresa = ? AND [Numero do Documento] = ?", "Data", pEmpresa, pNumeroDocumento)
        End Function

        ''' <summary>Excluir by key; the screen passes its text boxes.</summary>
        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pCodigoCliente As Integer, ByVal pNumeroDocumento As Integer) As Boolean
            Return MyBase.Excluir(pEmpresa, pData, pCodigoCliente, pNumeroDocumento)
        End Function

    End Class

End Namespace
