''' <summary>
''' Defines two query screens, one for issued and one for received fuel vouchers, each joined to
''' Funcionario to show the employee name. Each InicializaVariaveis sets the title, cadastro object
''' and SQL pieces, and each MarcaCelulas builds a "|@|"-separated key in gString from the selected
''' grid row. The two classes differ in the voucher table, the extra receipt columns and the date
''' used for ordering and keying.
''' </summary>
Friend Class consulta_vale_abastecimento_emitido
    Inherits BaseConsulta

    Public Sub New()
    End Sub

    Overrides Sub InicializaVariaveis()
        Text = "Consulta Vale Abastecimento Emitido"
        TabelaCadastro = New CadastroDLL.cMovValeAbastecimentoEmitido
        lNomeEntidade = "Movimento_Vale_Abastecimento_Emitido"
        lNomeClasse = "consulta_vale_abastecimento_emitido"

        lSQLinicial = "SELECT * FROM " & lNomeEntidade & " WHERE Empresa = 0"
        lSQLcampo = "SELECT Movimento_Vale_Abastecimento_Emitido.Data, Movimento_Vale_Abastecimento_Emitido.Periodo, Movimento_Vale_Abastecimento_Emitido.[Tipo de Movimento],"
        lSQLcampo &= "       Movimento_Vale_Abastecimento_Emitido.Numero, Movimento_Vale_Abastecimento_Emitido.Valor, Funcionario.Nome"
        lSQLcampo &= "  FROM Movimento_Vale_Abastecimento_Emitido, Funcionario"
        ' The company filter applies to Funcionario.Empresa, not to the voucher table. The join
        ' between the two tables appears only here, so lSQLcampo is only meaningful together with
        ' lSQLcondicao: without it the comma-separated FROM list pairs every voucher with every
        ' employee.
        lSQLcondicao = " WHERE Funcionario.Empresa = " & CStr(gEmpresa)
        lSQLcondicao &= "   AND Funcionario.Codigo = Movimento_Vale_Abastecimento_Emitido.[Codigo do Funcionario]"
        lSQLordem = " ORDER BY Data, Numero"

    End Sub

    Overrides Sub MarcaCelulas()
        gString = ""
        ' Position 3 in the SELECT list is Numero. Val turns a blank or non-numeric cell into 0,
        ' so no key is built for such a row. Voucher number 42 gives "<Data>|@|42|@|".
        If Val(dtgDados(dtgDados.CurrentRowIndex, 3)) > 0 Then
            gString = dtgDados(dtgDados.CurrentRowIndex, 0) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 3) & "|@|"
        End If
    End Sub
End Class


Friend Class consulta_vale_abastecimento_recebido
    Inherits BaseConsulta

    Public Sub New()
    End Sub

    Overrides Sub InicializaVariaveis()
        Text = "Consulta Vale Abastecimento Recebido"
        TabelaCadastro = New CadastroDLL.cMovValeAbastecimentoRecebido
        lNomeEntidade = "Movimento_Vale_Abastecimento_Recebido"
        lNomeClasse = "consulta_vale_abastecimento_recebido"

        lSQLinicial = "SELECT * FROM " & lNomeEntidade & " WHERE Empresa = 0"
        lSQLcampo = "SELECT Movimento_Vale_Abastecimento_Recebido.Data, Movimento_Vale_Abastecimento_Recebido.Periodo, Movimento_Vale_Abastecimento_Recebido.[Tipo de Movimento],"
        lSQLcampo &= "       Movimento_Vale_Abastecimento_Recebido.Numero, Movimento_Vale_Abastecimento_Recebido.Valor, Funcionario.Nome,"
        lSQLcampo &= "       Movimento_Vale_Abastecimento_Recebido.[Data do Recebimento], Movimento_Vale_Abastecimento_Recebido.[Periodo do Recebimento],"
        lSQLcampo &= "       Movimento_Vale_Abastecimento_Recebido.[Tipo de Movimento do Recebimento]"
        lSQLcampo &= "  FROM Movimento_Vale_Abastecimento_Recebido, Funcionario"
        lSQLcondicao = " WHERE Funcionario.Empresa = " & CStr(gEmpresa)
        lSQLcondicao &= "   AND Funcionario.Codigo = Movimento_Vale_Abastecimento_Recebido.[Codigo do Funcionario]"
        lSQLordem = " ORDER BY [Data do Recebimento], Numero"

    End Sub

    Overrides Sub MarcaCelulas()
        gString = ""
        ' Here the key and the guard use position 6, Data do Recebimento, matching the ORDER BY on
        ' that column. The check passes only when Val of that cell is positive, and the key then
        ' becomes "<receipt date>|@|<Numero>|@|".
        If Val(dtgDados(dtgDados.CurrentRowIndex, 6)) > 0 Then
            gString = dtgDados(dtgDados.CurrentRowIndex, 6) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 3) & "|@|"
        End If
    End Sub
End Class
