''' <summary>
''' Sets up a query screen over one of three pump-movement tables, chosen from the user name and
''' whether an ECF is installed. The chosen table name feeds both the SQL pieces and the cadastro
''' object. MarcaCelulas then builds a five-part key from the selected row.
''' </summary>
Public Class ConMovimentoBomba
    Inherits BaseConsulta

    Public Sub New()
    End Sub

    Overrides Sub InicializaVariaveis()
        Text = "Consulta Movimento de Bomba/Bico"
        TabelaCadastro = New CadastroDLL.cMovimentoBomba
        ' The LMC test comes first, so a name such as "POSTO LMC" selects Movimento_Bomba_LMC even
        ' on a machine with an ECF. Or does not short-circuit, so fEcfInstalada runs whenever the
        ' LMC test fails.
        If gNomeUsuario Like "*L.M.C*" Or gNomeUsuario Like "*LMC*" Then
            lNomeEntidade = "Movimento_Bomba_LMC"
            Text &= " - LMC"
        ElseIf UCase(gNomeUsuario) = "CUPOM FISCAL" Or fEcfInstalada() Then
            lNomeEntidade = "Movimento_Bomba_Cupom"
            Text &= " - ECF"
        Else
            lNomeEntidade = "Movimento_Bomba"
        End If
        ' The cadastro object uses the same table as the queries.
        TabelaCadastro.NomeTabela = lNomeEntidade
        lNomeClasse = "ConMovimentoBomba"

        lSQLinicial = "SELECT * FROM " & lNomeEntidade & " WHERE Empresa = 0"
        lSQLcampo = "SELECT Data, Periodo, [Codigo da Bomba], Abertura, Encerrante,"
        lSQLcampo &= "      [Quantidade da Saida], [Preco de Custo], [Preco de Venda],"
        lSQLcampo &= "      [Tipo de Combustivel], [Numero do Tanque], [Numero da Ilha],"
        lSQLcampo &= "      SubCaixa"
        lSQLcampo &= "  FROM " & lNomeEntidade & " "
        lSQLcondicao = " WHERE Empresa = " & CStr(gEmpresa)
        lSQLordem = " ORDER BY Data, Periodo, SubCaixa, [Numero da Ilha]"

    End Sub

    Overrides Sub MarcaCelulas()
        gString = ""
        ' The key order differs from the column order. It takes Data, Periodo, Numero da Ilha
        ' (10), SubCaixa (11) and Tipo de Combustivel (8).
        If IsDate(dtgDados(dtgDados.CurrentRowIndex, 0)) Then
            gString = dtgDados(dtgDados.CurrentRowIndex, 0) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 1) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 10) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 11) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 8) & "|@|"
        End If
    End Sub

End Class
