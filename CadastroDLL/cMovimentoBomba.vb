Namespace CadastroDLL

    ''' <summary>
    ''' A nozzle's readings for a shift (table Movimento_Bomba; Movimento_Bomba_Cupom for the
    ''' forecourt's ECF, Movimento_Bomba_LMC for the LMC book, Movimento_Bomba_Mec for mechanical
    ''' pumps): opening and closing totalizer, litres sold and prices. A shift is a date, period,
    ''' island and sub-till; sub-till 999 is the whole period, 001 onwards are parts of a period
    ''' (split by a price change).
    ''' </summary>
    Public Class cMovimentoBomba
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        Property SubCaixa As Short
        <Coluna("Codigo da Bomba")> Property CodigoBomba As Short
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        <Coluna("Numero do Tanque")> Property NumeroTanque As Short
        <Coluna("Preco de Custo")> Property PrecoCusto As Decimal
        <Coluna("Preco de Venda")> Property PrecoVenda As Decimal
        Property Abertura As Decimal
        Property Encerrante As Decimal
        <Coluna("Quantidade da Saida")> Property QuantidadeSaida As Decimal

        Private Const Turno As String = "Empresa = ? AND Data = ? AND Periodo = ? AND [Numero da Ilha] = ? AND SubCaixa = ?"
        Private Const CondicaoCombustivel As String = " AND ([Tipo de Combustivel] = ? OR ? = '')"
        Private Const OrdemTurno As String = "Data{0}, Periodo{0}, [Numero da Ilha]{0}, SubCaixa{0}, [Codigo da Bomba]{0}"
        Private Const OrdemChave As String = "Data{0}, Periodo{0}, SubCaixa{0}, [Codigo da Bomba]{0}"

        Sub New()
            MyBase.New("Movimento_Bomba", "Empresa", "Data", "Periodo", "SubCaixa", "Codigo da Bomba")
        End Sub

        ''' <summary>A reader of the same table, so that a lookup leaves this row as it is.</summary>
        Private Function Outro() As cMovimentoBomba
            Return New cMovimentoBomba With {.NomeTabela = NomeTabela}
        End Function

        Private Shared Function Ordem(ByVal pOrdem As String, ByVal pDescendente As Boolean) As String
            Return String.Format(pOrdem, If(pDescendente, " DESC", ""))
        End Function

        ''' <summary>The nozzle's row of a shift.</summary>
        Shadows Function LocalizarCodigo(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pSubCaixa As Short, ByVal pCodigoBomba As Short) As Boolean
            Return Localizar(CondicaoChave() & " AND [Numero da Ilha] = ?", "", pEmpresa, pData, pPeriodo, pSubCaixa, pCodigoBomba, pIlha)
        End Function

        Overloads Function LocalizarPrimeiro(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", Ordem(OrdemChave, False), pEmpresa)
        End Function

        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", Ordem(OrdemChave, True), pEmpresa)
        End Function

        ''' <summary>A row of the date, period and sub-till (every island).</summary>
        Function LocalizarDataPeriodo(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pSubCaixa As Short) As Boolean
            Return Localizar("Empresa = ? AND Data = ? AND Periodo = ? AND SubCaixa = ?", Ordem(OrdemChave, False), pEmpresa, pData, pPeriodo, pSubCaixa)
        End Function

        ''' <summary>The next date, period and sub-till after this row's.</summary>
        Function LocalizarMovimentoProximo() As Boolean
            Return Localizar("Empresa = ? AND (Data, Periodo, SubCaixa) > (?, ?, ?)", Ordem(OrdemChave, False), Empresa, Data, Periodo, SubCaixa)
        End Function

        Function LocalizarMovimentoAnterior() As Boolean
            Return Localizar("Empresa = ? AND (Data, Periodo, SubCaixa) < (?, ?, ?)", Ordem(OrdemChave, True), Empresa, Data, Periodo, SubCaixa)
        End Function

        ''' <summary>Shift by shift, of one fuel ("" for any): pCondicao and its values, then the
        ''' fuel, in shift order.</summary>
        Private Function LocalizarTurno(ByVal pCondicao As String, ByVal pTipoCombustivel As String, ByVal pDescendente As Boolean, ByVal ParamArray pValores() As Object) As Boolean
            Return Localizar(pCondicao & CondicaoCombustivel, Ordem(OrdemTurno, pDescendente), pValores.Concat({pTipoCombustivel, pTipoCombustivel}).ToArray())
        End Function

        Function LocalizarPrimeiroCombustivel(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String) As Boolean
            Return LocalizarTurno("Empresa = ?", pTipoCombustivel, False, pEmpresa)
        End Function

        Function LocalizarUltimoCombustivel(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String) As Boolean
            Return LocalizarTurno("Empresa = ?", pTipoCombustivel, True, pEmpresa)
        End Function

        ''' <summary>The fuel's next shift after this row's.</summary>
        Function LocalizarProximoCombustivel(ByVal pTipoCombustivel As String) As Boolean
            Return LocalizarTurno("Empresa = ? AND (Data, Periodo, [Numero da Ilha], SubCaixa) > (?, ?, ?, ?)", pTipoCombustivel, False, Empresa, Data, Periodo, NumeroIlha, SubCaixa)
        End Function

        Function LocalizarAnteriorCombustivel(ByVal pTipoCombustivel As String) As Boolean
            Return LocalizarTurno("Empresa = ? AND (Data, Periodo, [Numero da Ilha], SubCaixa) < (?, ?, ?, ?)", pTipoCombustivel, True, Empresa, Data, Periodo, NumeroIlha, SubCaixa)
        End Function

        ''' <summary>A row of the shift (any fuel).</summary>
        Function LocalizarData(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pSubCaixa As Short) As Boolean
            Return LocalizarTurno(Turno, "", False, pEmpresa, pData, pPeriodo, pIlha, pSubCaixa)
        End Function

        Function LocalizarDataCombustivel(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pSubCaixa As Short, ByVal pTipoCombustivel As String) As Boolean
            Return LocalizarTurno(Turno, pTipoCombustivel, False, pEmpresa, pData, pPeriodo, pIlha, pSubCaixa)
        End Function

        Function ExisteMovimentoCombustivel(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pSubCaixa As Short, ByVal pTipoCombustivel As String) As Boolean
            Return Outro().LocalizarDataCombustivel(pEmpresa, pData, pPeriodo, pIlha, pSubCaixa, pTipoCombustivel)
        End Function

        ''' <summary>Deletes the shift's rows.</summary>
        Function ExcluirMovimento(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pSubCaixa As Short) As Boolean
            Return Executa("ExcluirMovimento", "DELETE FROM " & NomeTabela & " WHERE " & Turno, pEmpresa, pData, pPeriodo, pIlha, pSubCaixa)
        End Function

        Function ExcluirMovimentoCombustivel(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pSubCaixa As Short, ByVal pTipoCombustivel As String) As Boolean
            Return Executa("ExcluirMovimentoCombustivel", "DELETE FROM " & NomeTabela & " WHERE " & Turno & " AND [Tipo de Combustivel] = ?", pEmpresa, pData, pPeriodo, pIlha, pSubCaixa, pTipoCombustivel)
        End Function

        ''' <summary>The nozzle's latest row.</summary>
        Function LocalizarUltimoMovimentoBico(ByVal pEmpresa As Short, ByVal pCodigoBomba As Short) As Boolean
            Return Localizar("Empresa = ? AND [Codigo da Bomba] = ?", Ordem(OrdemChave, True), pEmpresa, pCodigoBomba)
        End Function

        ''' <summary>The closing of the nozzle's last row before the shift: the opening of its next
        ''' row; 0 when it has none.</summary>
        Function LocalizarMovimentoBicoAntesDe(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pSubCaixa As Short, ByVal pCodigoBomba As Short) As Decimal
            With Outro()
                If .Localizar("Empresa = ? AND [Codigo da Bomba] = ? AND (Data, Periodo, [Numero da Ilha], SubCaixa) < (?, ?, ?, ?)", Ordem(OrdemTurno, True), pEmpresa, pCodigoBomba, pData, pPeriodo, pIlha, pSubCaixa) Then Return .Encerrante
            End With
            Return 0
        End Function

        ''' <summary>As LocalizarMovimentoBicoAntesDe, over date, period and sub-till.</summary>
        Function EncerranteBicoAnatesDataPeriodo(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pCodigoBomba As Short, ByVal pPeriodo As Short, ByVal pSubCaixa As Short) As Decimal
            With Outro()
                If .Localizar("Empresa = ? AND [Codigo da Bomba] = ? AND (Data, Periodo, SubCaixa) < (?, ?, ?)", Ordem(OrdemChave, True), pEmpresa, pCodigoBomba, pData, pPeriodo, pSubCaixa) Then Return .Encerrante
            End With
            Return 0
        End Function

        ''' <summary>The nozzle's opening in the first sub-till of the date, period and island.</summary>
        Function AberturaPrimeiroSubCaixa(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pCodigoBomba As Short) As Decimal
            With Outro()
                If .Localizar("Empresa = ? AND Data = ? AND Periodo = ? AND [Numero da Ilha] = ? AND [Codigo da Bomba] = ?", "SubCaixa", pEmpresa, pData, pPeriodo, pIlha, pCodigoBomba) Then Return .Abertura
            End With
            Return 0
        End Function

        ''' <summary>The sub-till after the last one (below 999) of the date and period; 1 when
        ''' there is none.</summary>
        Function ProximoSubCaixa(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short) As Short
            Return Total("SELECT MAX(SubCaixa) FROM " & NomeTabela & " WHERE Empresa = ? AND Data = ? AND Periodo = ? AND SubCaixa < 999", pEmpresa, pData, pPeriodo) + 1
        End Function

        ''' <summary>pExpressao summed over the fuel's rows ("" for every fuel) from pDataInicial
        ''' to pDataFinal within the periods.</summary>
        Private Function TotalPeriodo(ByVal pExpressao As String, ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pTipoCombustivel As String, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return Total("SELECT SUM(" & pExpressao & ") FROM " & NomeTabela & " WHERE Empresa = ? AND Data >= ? AND Data <= ? AND Periodo >= ? AND Periodo <= ?" & CondicaoCombustivel,
                         pEmpresa, pDataInicial, pDataFinal, pPeriodoInicial, pPeriodoFinal, pTipoCombustivel, pTipoCombustivel)
        End Function

        ''' <summary>Litres of the fuel sold from pDataInicial to pDataFinal.</summary>
        Function TotalQuantidadeVendaData(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date) As Decimal
            Return TotalPeriodo("[Quantidade da Saida]", pEmpresa, pDataInicial, pDataFinal, pTipoCombustivel, 1, 9)
        End Function

        Function TotalCustoVendaPeriodo(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pTipoCombustivel As String, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalPeriodo("[Quantidade da Saida] * [Preco de Custo]", pEmpresa, pDataInicial, pDataFinal, pTipoCombustivel, pPeriodoInicial, pPeriodoFinal)
        End Function

        Function TotalValorVendaPeriodo(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pTipoCombustivel As String, ByVal pPeriodoInicial As Short, ByVal pPeriodoFinal As Short) As Decimal
            Return TotalPeriodo("[Quantidade da Saida] * [Preco de Venda]", pEmpresa, pDataInicial, pDataFinal, pTipoCombustivel, pPeriodoInicial, pPeriodoFinal)
        End Function

    End Class

End Namespace
