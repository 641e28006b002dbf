''' <summary>
''' Sets up a query screen over the Movimento_Cheque_Devolvido table. InicializaVariaveis fills the
''' inherited title, cadastro object and SQL pieces, filtered by the current gEmpresa and ordered by
''' return date and cheque number. MarcaCelulas turns the selected grid row into a key string in
''' gString.
''' </summary>
Public Class ConChequeDevolvido
    Inherits BaseConsulta

    Public Sub New()
    End Sub

    Overrides Sub InicializaVariaveis()
        Text = "Consulta Cheque Devolvido"
        TabelaCadastro = New CadastroDLL.cMovimentoChequeDevolvido
        lNomeEntidade = "Movimento_Cheque_Devolvido"
        lNomeClasse = "ConChequeDevolvido"

        lSQLinicial = "SELECT * FROM " & lNomeEntidade & " WHERE Empresa = 0"
        lSQLcampo = "SELECT [Data de Emissao], [Numero da Conta], [Numero do Cheque], "
        lSQLcampo &= "      Periodo, [Tipo do Movimento], Valor, [Data do Vencimento], "
        lSQLcampo &= "      Emitente, [Ordem da Digitacao], [Banco Agencia], [Data da Devolucao], "
        lSQLcampo &= "      [Motivo da Devolucao], [Codigo do Banco], Situacao, "
        lSQLcampo &= "      [Data de Digitacao], [CNPJ CPF] "
        lSQLcampo &= "  FROM Movimento_Cheque_Devolvido "
        lSQLcondicao = " WHERE Empresa = " & CStr(gEmpresa)
        lSQLordem = " ORDER BY [Data da Devolucao], [Numero do Cheque]"

    End Sub

    Overrides Sub MarcaCelulas()
        gString = ""
        ' A key is built only when column 0 (Data de Emissao) holds a date, so a blank row leaves
        ' gString empty. Otherwise gString holds the issue date, account number and cheque number,
        ' each followed by "|@|", giving "<date>|@|123|@|456|@|".
        If IsDate(dtgDados(dtgDados.CurrentRowIndex, 0)) Then
            gString = dtgDados(dtgDados.CurrentRowIndex, 0) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 1) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 2) & "|@|"
        End If
    End Sub

End Class
