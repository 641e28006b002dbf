Namespace CadastroDLL

    ''' <summary>
    ''' A voucher issued against a client's advance credit (table MovimentoDocumentoEmissao), by
    ''' company, issue date, client and number, with the credit document it was split from. Its
    ''' receipt (date, value, period, kind of cash movement and the cash movement's number) is
    ''' written on the same row; a voucher is received while its receipt period is above 0.
    ''' </summary>
    Public Class cMovimentoDocumentoEmissao
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        <Coluna("Codigo do Cliente")> Property CodigoCliente As Integer
        <Coluna("Numero do Documento")> Property NumeroDocumento As Integer
        <Coluna("Numero do Documento de Origem")> Property NumeroDocumentoOrigem As Integer
        Property Valor As Decimal
        <Coluna("Valor Fixo")> Property ValorFixo As Boolean
        <Coluna("Data do Recebimento")> Property DataRecebimento As Date
        <Coluna("Valor do Recebimento")> Property ValorRecebimento As Decimal
        <Coluna("Periodo do Recebimento")> Property PeriodoRecebimento As Short
        <Coluna("Tipo de Movimento do Recebimento")> Property TipoMovimentoRecebimento As Short
        <Coluna("Numero do Movimento do Caixa")> Property NumeroMovimentoCaixa As Integer

        Sub New()
            MyBase.New("MovimentoDocumentoEmissao", "Empresa", "Data", "Codigo do Cliente", "Numero do Documento")
        End Sub

        Private Shared Function Recebido(ByVal pRecebido As Boolean) As String
            Return If(pRecebido, "[Periodo do Recebimento] > 0", "[Periodo do Recebimento] = 0")
        End Function

        ''' <summary>By the key as the callers give it; the date may come as the text of a field.</summary>
        Shadows Function Excluir(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pCodigoCliente As Integer, ByVal pNumeroDocumento As Integer) As Boolean
            Return MyBase.Excluir(pEmpresa, pData, pCodigoCliente, pNumeroDocumento)
        End Function

        ''' <summary>How many of the company's vouchers, received or not, have the number; the
        ''' latest issued of them is then the current one.</summary>
        Function LocalizarCodigoExistente(ByVal pEmpresa As Short, ByVal pNumeroDocumento As Integer, ByVal pRecebido As Boolean) As Integer
            Dim lCondicao As String = "Empresa = ? AND [Numero do Documento] = ? AND " & Recebido(pRecebido)
            LocalizarCodigoExistente = Total("SELECT COUNT(1) FROM MovimentoDocumentoEmissao WHERE " & lCondicao, pEmpresa, pNumeroDocumento)
            If LocalizarCodigoExistente > 0 Then Localizar(lCondicao, "Data DESC", pEmpresa, pNumeroDocumento)
        End Function

        ''' <summary>The company's last voucher, received or not, in key order.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short, ByVal pRecebido As Boolean) As Boolean
            Return Localizar("Empresa = ? AND " & Recebido(pRecebido), "Data DESC, [Codigo do Cliente] DESC, [Numero do Documento] DESC", pEmpresa)
        End Function

        ''' <summary>The first voucher, received or not, in key order.</summary>
        Overloads Function LocalizarPrimeiro(ByVal pRecebido As Boolean) As Boolean
            Return Localizar(Recebido(pRecebido), "Empresa, Data, [Codigo do Cliente], [Numero do Documento]")
        End Function

        ''' <summary>The voucher, received or not, after the current one in key order.</summary>
        Overloads Function LocalizarProximo(ByVal pRecebido As Boolean) As Boolean
            Return LocalizarVizinho(pRecebido, ">", "Empresa, Data, [Codigo do Cliente], [Numero do Documento]")
        End Function

        Overloads Function LocalizarAnterior(ByVal pRecebido As Boolean) As Boolean
            Return LocalizarVizinho(pRecebido, "<", "Empresa DESC, Data DESC, [Codigo do Cliente] DESC, [Numero do Documento] DESC")
        End Function

        Private Function LocalizarVizinho(ByVal pRecebido As Boolean, ByVal pComparacao As String, ByVal pOrdem As String) As Boolean
            Return Localizar(Recebido(pRecebido) & " AND (Empresa, Data, [Codigo do Cliente], [Numero do Documento]) " & pComparacao & " (?, ?, ?, ?)", pOrdem,
                             Empresa, Data, CodigoCliente, NumeroDocumento)
        End Function

    End Class

End Namespace
