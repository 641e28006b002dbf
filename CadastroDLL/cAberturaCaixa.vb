Namespace CadastroDLL

    ''' <summary>
    ''' The opening of a cash shift (table AberturaCaixa), keyed by company, opening date, cash type
    ''' ("NF", ...), period, island, employee and movement type; closed (date, time and the level
    ''' that closed it, no date while open), checked (date and level) and received by finance.
    ''' </summary>
    Public Class cAberturaCaixa
        Inherits cTabela

        ''' <summary>
        ''' With no Coluna attribute, the column name is the property name.
        ''' </summary>
        Property Empresa As Short
        <Coluna("Data da Abertura")> Property DataAbertura As Date
        <Coluna("Tipo de Caixa")> Property TipoCaixa As String
        Property Periodo As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Codigo do Funcionario")> Property CodigoFuncionario As Short
        <Coluna("Tipo do Movimento")> Property TipoMovimento As Short
        <Coluna("Hora da Abertura")> Property HoraAbertura As Date
        ''' <summary>
        ''' ReabreCaixa sets the closing date and time to NULL and the level to 0 while the shift is
        ''' open.
        ''' </summary>
        <Coluna("Data do Fechamento")> Property DataFechamento As Date
        <Coluna("Hora do Fechamento")> Property HoraFechamento As Date
        <Coluna("Fechado pelo Nivel")> Property FechadoPeloNivel As Short
        <Coluna("Data da Conferencia")> Property DataConferencia As Date
        <Coluna("Conferido pelo Nivel")> Property ConferidoPeloNivel As Short

        Sub New()
            ' The seven key columns, in this order. The key parameters of FechaCaixa, ReabreCaixa,
            ' ConfereCaixa and RecebeCaixaFinanceiro are passed in the same sequence, because
            ' OleDb fills the ? marks by position.
            MyBase.New("AberturaCaixa", "Empresa", "Data da Abertura", "Tipo de Caixa", "Periodo", "Numero da Ilha", "Codigo do Funcionario", "Tipo do Movimento")
        End Sub

        ''' <summary>
        ''' This condition covers six of the seven key columns, leaving out the employee. Its ?
        ''' marks match the argument order of LocalizarDataTipoPer.
        ''' </summary>
        Private Const CondicaoTurno As String = "Empresa = ? AND [Data da Abertura] = ? AND [Tipo de Caixa] = ? AND Periodo = ? AND [Numero da Ilha] = ? AND [Tipo do Movimento] = ?"

        ''' <summary>The shift's opening, whoever the employee.</summary>
        Function LocalizarDataTipoPer(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pTipoCaixa As String, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pTipoMovimento As Short) As Boolean
            ' Ordering by employee code means that when several employees opened the same shift,
            ' the lowest code is the one loaded.
            Return Localizar(CondicaoTurno, "[Codigo do Funcionario]", pEmpresa, pData, pTipoCaixa, pPeriodo, pIlha, pTipoMovimento)
        End Function

        ''' <summary>"code|@|name|@|" of the employee of the shift's opening; "" when there is no
        ''' opening.</summary>
        Function LocalizarDataPeriodo(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pTipoCaixa As String, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pTipoMovimento As Short) As String
            ' On success, this instance now holds the found opening. Its CodigoFuncionario is then
            ' used for the name lookup.
            If Not LocalizarDataTipoPer(pEmpresa, pData, pTipoCaixa, pPeriodo, pIlha, pTipoMovimento) Then Return ""
            Dim lFuncionario As New cFuncionario
            lFuncionario.LocalizarCodigo(pEmpresa, CodigoFuncionario)
            ' Employee 12 gives "12|@|", then the name, then a final "|@|", so each field ends
            ' with the separator.
            Return CodigoFuncionario & "|@|" & lFuncionario.Nome & "|@|"
        End Function

        Function FechaCaixa(ByVal pEmpresa As Short, ByVal pDataAbertura As Date, ByVal pTipoCaixa As String, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pFuncionario As Short, ByVal pTipoMovimento As Short, ByVal pData As Date, ByVal pHora As Date, ByVal pNivel As Short) As Boolean
            ' The values fill the ? marks in order: the three SET values, then the seven key
            ' values. pData.Date drops the time part; the time goes to its own column.
            Return Executa("FechaCaixa", "UPDATE AberturaCaixa SET [Data do Fechamento] = ?, [Hora do Fechamento] = ?, [Fechado pelo Nivel] = ? WHERE " & CondicaoChave(),
                           pData.Date, pHora, pNivel, pEmpresa, pDataAbertura, pTipoCaixa, pPeriodo, pIlha, pFuncionario, pTipoMovimento)
        End Function

        Function ReabreCaixa(ByVal pEmpresa As Short, ByVal pDataAbertura As Date, ByVal pTipoCaixa As String, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pFuncionario As Short, ByVal pTipoMovimento As Short) As Boolean
            ' Reopening takes only the key. It nulls the closing date and time and resets the
            ' level to 0.
            Return Executa("ReabreCaixa", "UPDATE AberturaCaixa SET [Data do Fechamento] = NULL, [Hora do Fechamento] = NULL, [Fechado pelo Nivel] = 0 WHERE " & CondicaoChave(),
                           pEmpresa, pDataAbertura, pTipoCaixa, pPeriodo, pIlha, pFuncionario, pTipoMovimento)
        End Function

        ''' <summary>Marks the shift checked on pData by pNivel; a zero date and level 0 unmark it.</summary>
        Function ConfereCaixa(ByVal pEmpresa As Short, ByVal pDataAbertura As Date, ByVal pTipoCaixa As String, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pFuncionario As Short, ByVal pTipoMovimento As Short, ByVal pData As Date, ByVal pNivel As Short) As Boolean
            ' Unlike FechaCaixa, pData is written as given, time included.
            Return Executa("ConfereCaixa", "UPDATE AberturaCaixa SET [Data da Conferencia] = ?, [Conferido pelo Nivel] = ? WHERE " & CondicaoChave(),
                           pData, pNivel, pEmpresa, pDataAbertura, pTipoCaixa, pPeriodo, pIlha, pFuncionario, pTipoMovimento)
        End Function

        ''' <summary>Marks the shift as received (or not) by finance.</summary>
        Function RecebeCaixaFinanceiro(ByVal pEmpresa As Short, ByVal pDataAbertura As Date, ByVal pTipoCaixa As String, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pFuncionario As Short, ByVal pTipoMovimento As Short, ByVal pRecebido As Boolean) As Boolean
            ' No property of this class maps to [Recebido Pelo Financeiro]. The column is only
            ' written here.
            Return Executa("RecebeCaixaFinanceiro", "UPDATE AberturaCaixa SET [Recebido Pelo Financeiro] = ? WHERE " & CondicaoChave(),
                           pRecebido, pEmpresa, pDataAbertura, pTipoCaixa, pPeriodo, pIlha, pFuncionario, pTipoMovimento)
        End Function

    End Class

End Namespace
