Namespace CadastroDLL

    ''' <summary>A fill at a nozzle (table Movimento_Abastecimento), as the pump automation read it
    ''' or as typed in (Tempo de Abastecimento "11111"); Acerto marks a fill settled by a document
    ''' (cupom or note).</summary>
    Public Class cMovimentoAbastecimento
        Inherits cTabela

        Property Empresa As Short
        Property Bico As Short
        Property Data As Date
        Property Hora As Date
        <Coluna("Tempo de Abastecimento")> Property TempoAbastecimento As String
        <Coluna("Codigo do Produto")> Property CodigoProduto As Integer
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Valor Unitario")> Property ValorUnitario As Decimal
        Property Quantidade As Decimal
        <Coluna("Valor Total")> Property ValorTotal As Decimal
        <Coluna("Valor do Desconto")> Property ValorDesconto As Decimal
        Property Encerrante As Decimal
        Property Acerto As Boolean
        <Coluna("Numero do Cupom")> Property NumeroCupom As Integer
        <Coluna("Codigo do ECF")> Property CodigoECF As Short
        <Coluna("Numero do Abastecimento")> Property NumeroAbastecimento As String
        <Coluna("String da Automacao")> Property StringAutomacao As String
        <Coluna("Documento Gerado")> Property DocumentoGerado As String
        <Coluna("Complemento do Documento Gerado")> Property ComplementoDocumentoGerado As String

        Sub New()
            MyBase.New("Movimento_Abastecimento", "Empresa", "Bico", "Data", "Hora")
        End Sub

        ''' <summary>The screen passes the date and time as text; they are keyed as dates.</summary>
        Shadows Function LocalizarCodigo(ByVal pEmpresa As Short, ByVal pBico As Short, ByVal pData As Date, ByVal pHora As Date) As Boolean
            Return MyBase.LocalizarCodigo(pEmpresa, pBico, pData, pHora)
        End Function

        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pBico As Short, ByVal pData As Date, ByVal pHora As Date) As Boolean
            Return MyBase.Excluir(pEmpresa, pBico, pData, pHora)
        End Function

    End Class

End Namespace
