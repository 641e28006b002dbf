Namespace CadastroDLL

    ''' <summary>
    ''' A fuel voucher issued (table Movimento_Vale_Abastecimento_Emitido) in a shift (date, period,
    ''' movement type, island) by an employee, against an origin document (kind, number, value,
    ''' issuer, driver, vehicle and plate). Keyed by company, number and date: a number comes back
    ''' after a while. Browsing stays within the company, by number and date.
    ''' </summary>
    Public Class cMovValeAbastecimentoEmitido
        Inherits cTabela

        Property Empresa As Short
        Property Numero As Integer
        Property Data As Date
        Property Periodo As Short
        <Coluna("Tipo de Movimento")> Property TipoMovimento As Short
        Property Valor As Decimal
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        <Coluna("Numero do Movimento do Caixa")> Property NumeroMovimentoCaixa As Integer
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Tipo do Documento de Origem")> Property TipoDocumentoOrigem As Short
        <Coluna("Numero do Documento de Origem")> Property NumeroDocumentoOrigem As String
        <Coluna("Valor do Documento de Origem")> Property ValorDocumentoOrigem As Decimal
        <Coluna("Nome do Emitente da Origem")> Property NomeEmitenteOrigem As String
        <Coluna("Nome do Motorista da Origem")> Property NomeMotoristaOrigem As String
        <Coluna("Nominal a")> Property NominalA As String
        <Coluna("Veiculo da Origem")> Property VeiculoOrigem As String
        <Coluna("Placa da Origem")> Property PlacaOrigem As String

        ''' <summary>The date column of the key.</summary>
        Private ReadOnly mColunaData As String

        Sub New()
            Me.New("Movimento_Vale_Abastecimento_Emitido", "Data")
        End Sub

        ''' <summary>The same voucher kept in another table, keyed by another date
        ''' (cMovValeAbastecimentoRecebido).</summary>
        Protected Sub New(ByVal pTabela As String, ByVal pColunaData As String)
            MyBase.New(pTabela, "Empresa", "Numero", pColunaData)
            mColunaData = "[" & pColunaData & "]"
        End Sub

        ''' <summary>The value of the key's date column.</summary>
        Protected Overridable ReadOnly Property DataChave() As Date
            Get
                Return Data
            End Get
        End Property

        ''' <summary>The company's first (or, descending, last) voucher; with pCondicao "&gt;" or
        ''' "&lt;", of the vouchers after or before this one.</summary>
        Private Function LocalizarEmpresa(ByVal pEmpresa As Short, ByVal pCondicao As String, ByVal pDescendente As Boolean) As Boolean
            Dim lOrdem As String = If(pDescendente, "Numero DESC, " & mColunaData & " DESC", "Numero, " & mColunaData)
            If pCondicao = "" Then Return Localizar("Empresa = ?", lOrdem, pEmpresa)
            Return Localizar("Empresa = ? AND (Numero, " & mColunaData & ") " & pCondicao & " (?, ?)", lOrdem, pEmpresa, Numero, DataChave)
        End Function

        ''' <summary>The first voucher of the company of the row held.</summary>
        Shadows Function LocalizarPrimeiro() As Boolean
            Return LocalizarEmpresa(Empresa, "", False)
        End Function

        ''' <summary>The company's voucher of the highest number.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return LocalizarEmpresa(pEmpresa, "", True)
        End Function

        Shadows Function LocalizarProximo() As Boolean
            Return LocalizarEmpresa(Empresa, ">", False)
        End Function

        Shadows Function LocalizarAnterior() As Boolean
            Return LocalizarEmpresa(Empresa, "<", True)
        End Function

        ''' <summary>How many of the company's vouchers have the number; the latest of them is the
        ''' row held afterwards.</summary>
        Function LocalizarCodigoExistente(ByVal pEmpresa As Short, ByVal pNumero As Integer) As Integer
            LocalizarCodigoExistente = Total("SELECT COUNT(1) FROM " & NomeTabela & " WHERE Empresa = ? AND Numero = ?", pEmpresa, pNumero)
            If LocalizarCodigoExistente > 0 Then Localizar("Empresa = ? AND Numero = ?", "Data DESC", pEmpresa, pNumero)
        End Function

        ''' <summary>The date of the company's first voucher, as dd/MM/yyyy; "" when there is
        ''' none.</summary>
        Function PrimeiraData(ByVal pEmpresa As Short) As String
            Return DataExtrema(pEmpresa, "Data")
        End Function

        Function UltimaData(ByVal pEmpresa As Short) As String
            Return DataExtrema(pEmpresa, "Data DESC")
        End Function

        Private Function DataExtrema(ByVal pEmpresa As Short, ByVal pOrdem As String) As String
            With CType(MemberwiseClone(), cMovValeAbastecimentoEmitido)
                If .Localizar("Empresa = ?", pOrdem, pEmpresa) Then Return Format(.Data, "dd/MM/yyyy")
            End With
            Return ""
        End Function

    End Class

End Namespace
