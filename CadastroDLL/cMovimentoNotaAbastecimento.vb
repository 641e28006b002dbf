Namespace CadastroDLL

    ''' <summary>
    ''' A line of an open fuelling note (table Movimento_Nota_Abastecimento): a customer's product
    ''' bought on credit in a shift (date, period, movement type, island), keyed by company,
    ''' customer, date, note number, line order, product and period. Origem tells where it was typed
    ''' (CF coupon, CP forecourt till, FI financial, ME this screen); Historico "AUTO|@|..." ties it
    ''' to a pump fill. Paying a note (baixa) moves its lines to Baixa_Nota_Abastecimento.
    ''' Browsing stays within the company, by date, period, note and line.
    ''' </summary>
    Public Class cMovimentoNotaAbastecimento
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Codigo do Cliente")> Property CodigoCliente As Integer
        <Coluna("Data do Abastecimento")> Property DataAbastecimento As Date
        <Coluna("Numero da Nota")> Property NumeroNota As Integer
        Property Ordem As Short
        <Coluna("Codigo do Produto2")> Property CodigoProduto2 As Integer
        Property Periodo As String
        <Coluna("Tipo do Movimento")> Property TipoMovimento As Short
        <Coluna("Codigo do Conveniado")> Property CodigoConveniado As Integer
        Property Quantidade As Decimal
        <Coluna("Valor Unitario")> Property ValorUnitario As Decimal
        <Coluna("Valor Total")> Property ValorTotal As Decimal
        <Coluna("Valor Desconto Unitario")> Property ValorDescontoUnitario As Decimal
        <Coluna("Numero do Cupom")> Property NumeroCupom As Integer
        <Coluna("Baixado pela Duplicata")> Property BaixadoPelaDuplicata As Boolean
        <Coluna("Data da Conferencia")> Property DataConferencia As Date
        <Coluna("Numero do Movimento do Caixa")> Property NumeroMovimentoCaixa As Integer
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        Property Origem As String
        <Coluna("Placa Letra")> Property PlacaLetra As String
        <Coluna("Placa Numero")> Property PlacaNumero As String
        Property Historico As String
        Property KM As Decimal

        Private Const OrdemNota As String = "[Data do Abastecimento]{0}, Periodo{0}, [Numero da Nota]{0}, Ordem{0}, [Codigo do Cliente]{0}, [Codigo do Produto2]{0}"

        Sub New()
            Me.New("Movimento_Nota_Abastecimento")
        End Sub

        ''' <summary>The same lines kept in another table (cBaixaNotaAbastecimento).</summary>
        Protected Sub New(ByVal pTabela As String)
            MyBase.New(pTabela, "Empresa", "Codigo do Cliente", "Data do Abastecimento", "Numero da Nota", "Ordem", "Codigo do Produto2", "Periodo")
        End Sub

        ''' <summary>The company's first (or, descending, last) line in note order; with pCondicao
        ''' "&gt;" or "&lt;", of the lines after or before this one.</summary>
        Private Function LocalizarEmpresa(ByVal pEmpresa As Short, ByVal pCondicao As String, ByVal pDescendente As Boolean) As Boolean
            Dim lValores As New List(Of Object) From {pEmpresa}
            If pCondicao <> "" Then
                pCondicao = " AND (" & String.Format(OrdemNota, "") & ") " & pCondicao & " (?, ?, ?, ?, ?, ?)"
                lValores.AddRange({DataAbastecimento, Periodo, NumeroNota, Ordem, CodigoCliente, CodigoProduto2})
            End If
            Return Localizar("Empresa = ?" & pCondicao, String.Format(OrdemNota, If(pDescendente, " DESC", "")), lValores.ToArray())
        End Function

        ''' <summary>The company's first line (the company of the row held).</summary>
        Shadows Function LocalizarPrimeiro() As Boolean
            Return LocalizarEmpresa(Empresa, "", False)
        End Function

        ''' <summary>The company's latest line, by date and period.</summary>
        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return LocalizarEmpresa(pEmpresa, "", True)
        End Function

        Shadows Function LocalizarProximo() As Boolean
            Return LocalizarEmpresa(Empresa, ">", False)
        End Function

        Shadows Function LocalizarAnterior() As Boolean
            Return LocalizarEmpresa(Empresa, "<", True)
        End Function

        ''' <summary>The value of the notes of a date, period and movement type.</summary>
        Function TotalPeriodo(ByVal pEmpresa As Short, ByVal pDataAbastecimento As Date, ByVal pPeriodo As String, ByVal pTipoMovimento As String) As Decimal
            Return Total("SELECT SUM([Valor Total]) FROM " & NomeTabela & " WHERE Empresa = ? AND [Data do Abastecimento] = ? AND Periodo = ? AND [Tipo do Movimento] = ?",
                         pEmpresa, pDataAbastecimento, pPeriodo, pTipoMovimento)
        End Function

        ''' <summary>The order of the note's next line: its last line's plus one, 1 for a new
        ''' note.</summary>
        Function ProximaOrdem(ByVal pEmpresa As Short, ByVal pDataAbastecimento As Date, ByVal pPeriodo As String, ByVal pNumeroNota As Integer) As Short
            Return Total("SELECT MAX(Ordem) FROM " & NomeTabela & " WHERE Empresa = ? AND [Data do Abastecimento] = ? AND Periodo = ? AND [Numero da Nota] = ?",
                         pEmpresa, pDataAbastecimento, pPeriodo, pNumeroNota) + 1
        End Function

        ''' <summary>The date of the customer's oldest note, as dd/MM/yyyy; "" when it has none.</summary>
        Function PrimeiraData(ByVal pEmpresa As Short, ByVal pCodigoCliente As Integer) As String
            With CType(MemberwiseClone(), cMovimentoNotaAbastecimento)
                If .Localizar("Empresa = ? AND [Codigo do Cliente] = ?", "[Data do Abastecimento]", pEmpresa, pCodigoCliente) Then Return Format(.DataAbastecimento, "dd/MM/yyyy")
            End With
            Return ""
        End Function

        ''' <summary>Whether the company has a line of the product (which then cannot be
        ''' deleted).</summary>
        Function ExisteProduto(ByVal pEmpresa As Short, ByVal pCodigoProduto As Integer) As Boolean
            Return Total("SELECT COUNT(1) FROM " & NomeTabela & " WHERE Empresa = ? AND [Codigo do Produto2] = ?", pEmpresa, pCodigoProduto) > 0
        End Function

    End Class

End Namespace
