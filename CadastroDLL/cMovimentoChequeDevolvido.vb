Namespace CadastroDLL

    ''' <summary>
    ''' A cheque returned by the bank (table Movimento_Cheque_Devolvido), keyed by company, issue
    ''' date, account and cheque number: the cheque as it was received (period, movement type, value,
    ''' barcode, issuer), when and why it came back and its situation. Browsing stays within the
    ''' company, in key order.
    ''' </summary>
    Public Class cMovimentoChequeDevolvido
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Data de Emissao")> Property DataEmissao As Date
        <Coluna("Numero da Conta")> Property NumeroConta As String
        <Coluna("Numero do Cheque")> Property NumeroCheque As String
        Property Periodo As String
        <Coluna("Tipo do Movimento")> Property TipoMovimento As String
        Property Valor As Decimal
        <Coluna("Data do Vencimento")> Property DataVencimento As Date
        <Coluna("Data de Digitacao")> Property DataDigitacao As Date
        Property Emitente As String
        <Coluna("Ordem da Digitacao")> Property OrdemDigitacao As Short
        <Coluna("Codigo de Barra 1")> Property CodigoBarra1 As String
        <Coluna("Codigo de Barra 2")> Property CodigoBarra2 As String
        <Coluna("Codigo de Barra 3")> Property CodigoBarra3 As String
        <Coluna("Banco Agencia")> Property BancoAgencia As String
        <Coluna("Codigo do Banco")> Property CodigoBanco As Short
        <Coluna("Data da Devolucao")> Property DataDevolucao As Date
        <Coluna("Motivo da Devolucao")> Property MotivoDevolucao As String
        Property Situacao As Short
        <Coluna("CNPJ CPF")> Property CnpjCpf As String

        Private Const Ordem As String = "[Data de Emissao]{0}, [Numero da Conta]{0}, [Numero do Cheque]{0}"
        ''' <summary>The cheques of a date, period and movement type.</summary>
        Private Const Grupo As String = " FROM Movimento_Cheque_Devolvido WHERE Empresa = ? AND [Data de Emissao] = ? AND Periodo = ? AND [Tipo do Movimento] = ?"

        Sub New()
            MyBase.New("Movimento_Cheque_Devolvido", "Empresa", "Data de Emissao", "Numero da Conta", "Numero do Cheque")
        End Sub

        Function LocalizarRegistro(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pNumeroConta As String, ByVal pNumeroCheque As String) As Boolean
            Return LocalizarCodigo(pEmpresa, pDataEmissao, pNumeroConta, pNumeroCheque)
        End Function

        ''' <summary>Whether the cheque is there, leaving this row as it is.</summary>
        Function ExisteRegistro(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pNumeroConta As String, ByVal pNumeroCheque As String) As Boolean
            Return New cMovimentoChequeDevolvido().LocalizarRegistro(pEmpresa, pDataEmissao, pNumeroConta, pNumeroCheque)
        End Function

        Overloads Function LocalizarPrimeiro(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", String.Format(Ordem, ""), pEmpresa)
        End Function

        Overloads Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", String.Format(Ordem, " DESC"), pEmpresa)
        End Function

        ''' <summary>The company's cheque after this one.</summary>
        Shadows Function LocalizarProximo() As Boolean
            Return Localizar("Empresa = ? AND (" & String.Format(Ordem, "") & ") > (?, ?, ?)", String.Format(Ordem, ""), Empresa, DataEmissao, NumeroConta, NumeroCheque)
        End Function

        Shadows Function LocalizarAnterior() As Boolean
            Return Localizar("Empresa = ? AND (" & String.Format(Ordem, "") & ") < (?, ?, ?)", String.Format(Ordem, " DESC"), Empresa, DataEmissao, NumeroConta, NumeroCheque)
        End Function

        ''' <summary>The last typing order of the date, period and movement type; 0 for the
        ''' first cheque.</summary>
        Function LocalizarOrdemDigitacao(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pPeriodo As String, ByVal pTipoMovimento As String) As Short
            Return Total("SELECT MAX([Ordem da Digitacao])" & Grupo, pEmpresa, pDataEmissao, pPeriodo, pTipoMovimento)
        End Function

        ''' <summary>The value of the cheques of the date, period and movement type.</summary>
        Function TotalPeriodo(ByVal pEmpresa As Short, ByVal pDataEmissao As Date, ByVal pPeriodo As String, ByVal pTipoMovimento As String) As Decimal
            Return Total("SELECT SUM(Valor)" & Grupo, pEmpresa, pDataEmissao, pPeriodo, pTipoMovimento)
        End Function

        ''' <summary>The issuer of the account's latest cheque; "" when the account has none.</summary>
        Function LocalizarConta(ByVal pNumeroConta As String) As String
            With New cMovimentoChequeDevolvido()
                If .Localizar("[Numero da Conta] = ?", "[Data de Emissao] DESC", pNumeroConta) Then Return .Emitente
            End With
            Return ""
        End Function

    End Class

End Namespace
