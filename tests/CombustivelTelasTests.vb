''' <summary>The screens of fuel, pumps and tanks, of the fiscal printer and the daily movement:
''' each job through the screen's own code as a person drives it, read back from the database.</summary>
Public Class CombustivelTelasTests

    ''' <summary>
    ''' Every screen opens under this company. The setup deletes filter on it, so each test starts
    ''' from the rows it inserts itself rather than from rows left by earlier runs.
    ''' </summary>
    Private Const Empresa As Short = 771

    ''' <summary>
    ''' xUnit builds a new instance for each test, so Ambiente.Prepara runs before every test in
    ''' this class.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>Opens a screen as the start does once the menu's request is read: company 771,
    ''' a user of the highest access level, SQL Server, the settings file of the run.</summary>
    Private Shared Function Abre(Of T As Form)() As T
        Return Telas.Inicia(Of T)(Empresa)
    End Function

    Private Shared Sub Executa(ByVal pSQL As String)
        ' Setup statements run through the application's own CConexao, which returns nothing.
        ' Reads for the assertions go through Ambiente.Consulta.
        Call New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(pSQL, 0)
    End Sub

    ''' <summary>The focus goes into the control and on to the next, as Tab takes it (its Leave handler runs).</summary>
    Private Shared Sub Sai(ByVal pTela As Form, ByVal pNome As String)
        ' Focus is put in the control and then moved forward with wrapping, so the control loses
        ' focus as it would on Tab. DoEvents processes the queued focus messages before the test
        ' reads the screen.
        Telas.Controle(pTela, pNome).Focus()
        pTela.SelectNextControl(Telas.Controle(pTela, pNome), True, True, True, True)
        Application.DoEvents()
    End Sub

    Private Shared Function Grade(ByVal pTela As Form) As DataGrid
        ' Screens name their grid either dgDados or dtgDados. Controls.Find searches child
        ' containers too, and dgDados wins when both exist.
        Return CType(Telas.Controle(pTela, If(pTela.Controls.Find("dgDados", True).Length > 0, "dgDados", "dtgDados")), DataGrid)
    End Function

    ''' <summary>The rows a screen's grid shows.</summary>
    Private Shared Function Linhas(ByVal pTela As Form) As Integer
        Dim lGrade As DataGrid = Grade(pTela)
        ' The count comes from the form's BindingContext for the grid's DataSource and DataMember,
        ' so it is the number of rows in the list the grid is bound to.
        Return pTela.BindingContext(lGrade.DataSource, lGrade.DataMember).Count
    End Function

    ''' <summary>A double click on row pLinha of a consulta's grid: the consulta returns it in gString and closes.</summary>
    Private Shared Function Escolhe(ByVal pTela As Form, ByVal pLinha As Integer) As DialogResult
        ' Setting CurrentRowIndex selects the row, then the double click is raised on the grid.
        ' The function takes a form and returns a DialogResult, so tests assign it to
        ' Telas.Dialogo in place of a person choosing.
        Grade(pTela).CurrentRowIndex = pLinha
        CliqueDuplo(Grade(pTela))
        Return DialogResult.OK
    End Function

    ''' <summary>
    ''' Guarda fills this field when a preview opens, and Paginas reads it right after the print
    ''' button is clicked. It is Shared, so it holds only the most recent preview's document.
    ''' </summary>
    Private Shared mDocumento As Printing.PrintDocument

    ''' <summary>The preview window: keeps its document and closes it.</summary>
    Private Shared Function Guarda(ByVal pJanela As Form) As DialogResult
        ' The preview window is cast to PrintPreviewDialog to take its Document. Returning Cancel
        ' closes it unseen.
        mDocumento = CType(pJanela, PrintPreviewDialog).Document
        Return DialogResult.Cancel
    End Function

    ''' <summary>The number of pages the document prints, drawn on bitmaps as a print run draws
    ''' them (no printer is installed).</summary>
    Private Shared Function Paginas(ByVal pDocumento As Printing.PrintDocument) As Integer
        ' OnBeginPrint, OnPrintPage and OnEndPrint are protected members of PrintDocument, so they
        ' are invoked through reflection. This runs the screen's own print handlers without a
        ' printer or print controller.
        Dim lEvento As Action(Of String, EventArgs) = Sub(pNome, pArgumento) GetType(Printing.PrintDocument).GetMethod(pNome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pDocumento, New Object() {pArgumento})
        Dim lPagina As Printing.PrintPageEventArgs
        lEvento("OnBeginPrint", New Printing.PrintEventArgs())
        Do
            ' Each page is drawn on a new 827 by 1169 bitmap. The margin rectangle leaves 100 on
            ' every side (100 + 627 + 100 = 827, 100 + 969 + 100 = 1169), and no PageSettings is
            ' passed.
            lPagina = New Printing.PrintPageEventArgs(Graphics.FromImage(New Bitmap(827, 1169)), New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), Nothing)
            lEvento("OnPrintPage", lPagina)
            ' Paginas is the function's own return variable and counts each page drawn. The loop
            ' ends when the handler clears HasMorePages, or at 50 pages, so a report that never
            ' stops cannot hang the test.
            Paginas += 1
        Loop While lPagina.HasMorePages AndAlso Paginas < 50
        ' EndPrint is raised after the last page, so the screen's end-of-print handler runs as it
        ' would in a real print.
        lEvento("OnEndPrint", New Printing.PrintEventArgs())
    End Function

    ''' <summary>A private field of a screen.</summary>
    Private Shared Function Campo(ByVal pTela As Form, ByVal pNome As String) As Object
        ' Reads a non-public instance field by name through reflection. If no field has that name,
        ' GetField returns Nothing and the call throws.
        Return pTela.GetType().GetField(pNome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pTela)
    End Function

    ''' <summary>Fuel G (gasoline) and its product, sold at nozzle 1 of island 1 from tank 1.</summary>
    Private Shared Sub Gasolina()
        ' Deleting the company's fuels and pumps and product 771 first makes every run start from
        ' the same rows. The fuel code is the two-character 'G ' with a trailing space, and both
        ' the product and pump 1 refer to it in that form.
        Executa("DELETE FROM Combustivel WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Bomba WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Produto WHERE Codigo = 771")
        Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome, [Quantidade em Estoque], [Capacidade de Armazenamento], [Preco Medio], Ordem) VALUES (" & Empresa & ", 'G ', 'GASOLINA', 0, 15000, 5.5, 1)")
        Executa("INSERT INTO Produto (Codigo, Nome, [Codigo do Grupo], Inativo, [Tipo de Combustivel], [Preco de Venda]) VALUES (771, 'GASOLINA COMUM', 4, 0, 'G ', 5.9)")
        Executa("INSERT INTO Bomba (Empresa, Codigo, [Tipo de Combustivel], [Numero de Serie], [Preco de Custo], [Preco de Venda], [Numero do Tanque], [Numero da Ilha], [Tipo de Preco], [Codigo do Produto]) VALUES (" & Empresa & ", 1, 'G ', 'S1', 5, 5.9, 1, 1, 'V', 771)")
    End Sub

    <Fact>
    Public Sub CombustivelGravaONovoCadastro()
        ' Values are typed in the screen's format, with a dot for thousands and a comma for
        ' decimals. They read back as 1000, 15000 and 4,5, so the run's culture also uses the
        ' comma.
        Executa("DELETE FROM Combustivel WHERE Empresa = " & Empresa)
        Dim lTela As Form = Abre(Of cadastro_combustivel)()
        Telas.Clica(lTela, "cmd_novo")
        ' The code "X " is refused with the message shown, so the save happens only after the code
        ' is changed to "D ".
        Telas.Digita(lTela, "txt_codigo", "X ")
        Telas.Digita(lTela, "txt_nome", "DIESEL")
        Telas.Digita(lTela, "txt_quantidade_estoque", "1.000,00")
        Telas.Digita(lTela, "txt_capacidade_armazenamento", "15.000,00")
        Telas.Digita(lTela, "txt_preco_medio", "4,5000")
        Telas.Digita(lTela, "txtOrdem", "2")
        ' Only the codes of the LMC book's fuels are taken.
        Telas.Clica(lTela, "cmd_ok")
        Assert.Equal({"Atenção!: Informe um código de combustível válido."}, Telas.Mensagens)
        Telas.Digita(lTela, "txt_codigo", "D ")
        Telas.Clica(lTela, "cmd_ok")
        Dim lCombustivel As New CadastroDLL.cCombustivel
        ' Telas.Mensagens is joined into the failure text, so a failed lookup shows what the
        ' screen reported.
        Assert.True(lCombustivel.LocalizarCodigo(Empresa, "D "), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("DIESEL 1000 15000 4,5 2", String.Join(" ", lCombustivel.Nome, lCombustivel.QuantidadeEmEstoque, lCombustivel.CapacidadeArmazenamento, lCombustivel.PrecoMedio, lCombustivel.Ordem))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub BicoGravaONovoCadastro()
        Gasolina()
        Dim lTela As Form = Abre(Of cadastro_bomba)()
        ' The screen opens on the existing pump 1, with its fuel and product shown by name from
        ' the codes stored in the row.
        Assert.Equal("1", Telas.Controle(lTela, "txtCodigo").Text)
        Assert.Equal("GASOLINA", Telas.Controle(lTela, "cboCombustivel").Text)
        Assert.Equal("GASOLINA COMUM", Telas.Controle(lTela, "cboProduto").Text)
        ' btnNovo proposes code 2, one past the only pump present.
        Telas.Clica(lTela, "btnNovo")
        Assert.Equal("2", Telas.Controle(lTela, "txtCodigo").Text)
        CType(Telas.Controle(lTela, "cboCombustivel"), ComboBox).SelectedIndex = 0
        Telas.Digita(lTela, "txtNumeroSerie", "S2")
        Telas.Digita(lTela, "txtCusto", "5,1000")
        Telas.Digita(lTela, "txtVenda", "6,0000")
        Telas.Digita(lTela, "txtTanque", "1")
        Telas.Digita(lTela, "txtNumeroIlha", "2")
        ' Price type index 1 is saved as 'P', whereas Gasolina's pump has 'V'. The prices typed
        ' with four decimals read back as 5,1 and 6.
        CType(Telas.Controle(lTela, "cboTipoPreco"), ComboBox).SelectedIndex = 1
        CType(Telas.Controle(lTela, "cboProduto"), ComboBox).SelectedValue = 771
        Telas.Clica(lTela, "btnOk")
        Dim lBomba As New CadastroDLL.cBomba
        Assert.True(lBomba.LocalizarCodigo(Empresa, 2S), String.Join(vbLf, Telas.Mensagens))
        ' TipoCombustivel keeps its trailing space, which is why the expected text has two spaces
        ' after G.
        Assert.Equal("G  S2 5,1 6 1 2 P 771", String.Join(" ", lBomba.TipoCombustivel, lBomba.NumeroSerie, lBomba.PrecoCusto, lBomba.PrecoVenda, lBomba.NumeroTanque, lBomba.NumeroIlha, lBomba.TipoPreco, lBomba.CodigoProduto))
        Assert.Equal("GASOLINA COMUM", Telas.Controle(lTela, "cboProduto").Text)
        ' Deleting it brings back the last one left.
        Telas.Clica(lTela, "btnExcluir")
        ' Code 2 is gone from the table, and the screen shows pump 1 again.
        Assert.False(lBomba.LocalizarCodigo(Empresa, 2S))
        Assert.Equal("1", Telas.Controle(lTela, "txtCodigo").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub TanqueGravaONovoCadastro()
        Gasolina()
        Executa("DELETE FROM Tanque_Combustivel WHERE Empresa = " & Empresa)
        ' Both capacities are deleted before being inserted, so a rerun does not insert them
        ' twice. The capacity is chosen by SelectedValue as the string "30000" and saved as the
        ' number 30000.
        Executa("DELETE FROM Capacidade_Tanque WHERE [Capacidade de Armazenamento] IN (15000, 30000)")
        Executa("INSERT INTO Capacidade_Tanque VALUES (15000)")
        Executa("INSERT INTO Capacidade_Tanque VALUES (30000)")
        Dim lTela As Form = Abre(Of cadastro_tanque_combustivel)()
        Telas.Clica(lTela, "cmd_novo")
        ' With the company's tanks deleted, btnNovo proposes tank 1.
        Assert.Equal("1", Telas.Controle(lTela, "txt_numero_tanque").Text)
        CType(Telas.Controle(lTela, "cboCombustivel"), ComboBox).SelectedIndex = 0
        CType(Telas.Controle(lTela, "cboCapacidadeTanque"), ComboBox).SelectedValue = "30000"
        Telas.Clica(lTela, "cmd_ok")
        Dim lTanque As New CadastroDLL.cTanqueCombustivel
        Assert.True(lTanque.LocalizarCodigo(Empresa, 1S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("G  30000", lTanque.TipoCombustivel & " " & lTanque.CapacidadeArmazenamento)
        Assert.Equal("30000", Telas.Controle(lTela, "cboCapacidadeTanque").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ConversaoDeMedicaoGravaANovaMedida()
        ' Measurements are numbered from 1 within the company. The values typed as "10,50" and so
        ' on read back without the trailing zero.
        Executa("DELETE FROM Conversao_Medicao_Combustivel WHERE Empresa = " & Empresa)
        Dim lTela As Form = Abre(Of cadastro_conversao_medicao)()
        Telas.Clica(lTela, "cmd_novo")
        Assert.Equal("1", Telas.Controle(lTela, "txt_medida").Text)
        Telas.Digita(lTela, "txt_medicao_tanque_10", "10,50")
        Telas.Digita(lTela, "txt_medicao_tanque_15", "15,50")
        Telas.Digita(lTela, "txt_medicao_tanque_20", "20,50")
        Telas.Digita(lTela, "txt_medicao_tanque_30", "30,50")
        Telas.Clica(lTela, "cmd_ok")
        Dim lConversao As New CadastroDLL.cConvMedicaoComb
        Assert.True(lConversao.LocalizarCodigo(Empresa, 1S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("10,5 15,5 20,5 30,5", String.Join(" ", lConversao.MedicaoTanque10, lConversao.MedicaoTanque15, lConversao.MedicaoTanque20, lConversao.MedicaoTanque30))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ConsultaDeMedicaoDevolveAEscolhidaAoCadastro()
        Executa("DELETE FROM Conversao_Medicao_Combustivel WHERE Empresa = " & Empresa)
        ' Measure n holds n×10, n×15, n×20 and n×30. Measure 2 therefore has 30 in the 15 column,
        ' and the screen opens on the last measure, 3.
        For lMedida As Integer = 1 To 3
            Executa("INSERT INTO Conversao_Medicao_Combustivel VALUES (" & Empresa & ", " & lMedida & ", " & lMedida * 10 & ", " & lMedida * 15 & ", " & lMedida * 20 & ", " & lMedida * 30 & ")")
        Next
        Dim lTela As Form = Abre(Of cadastro_conversao_medicao)()
        Assert.Equal("3", Telas.Controle(lTela, "txt_medida").Text)
        ' Escolhe picks grid row 1 (zero-based), which is measure 2. The screen loads it and shows
        ' the 15 column with two decimals, as 30,00.
        Telas.Dialogo = Function(pConsulta As Form) Escolhe(pConsulta, 1)
        Telas.Clica(lTela, "cmd_pesquisa")
        Assert.Equal("2", Telas.Controle(lTela, "txt_medida").Text)
        Assert.Equal("30,00", Telas.Controle(lTela, "txt_medicao_tanque_15").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CalculoDeLitrosDevolveLitrosEValor()
        ' gValor carries the unit price into calc_litro, which shows it with four decimals. A
        ' total of 59 at 5,9 gives 10 litres. OK returns litres and total in gString, separated by
        ' |@|, and leaves the litres in gValor.
        gValor = 5.9D
        Dim lTela As Form = Abre(Of calc_litro)()
        Assert.Equal("5,9000", Telas.Controle(lTela, "lbl_preco_venda").Text)
        Telas.Digita(lTela, "txt_total_venda", "59")
        ' Focus leaves the total field before OK, as a person tabbing out of it would.
        Sai(lTela, "txt_total_venda")
        Telas.Clica(lTela, "cmd_ok")
        Assert.Equal("10|@|59|@|", gString)
        Assert.Equal(10D, gValor)
    End Sub

    <Fact>
    Public Sub AbastecimentoGravaComJustificativa()
        Gasolina()
        Executa("DELETE FROM Movimento_Abastecimento WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Funcionario WHERE Empresa = " & Empresa)
        ' The password is stored as Kriptografa of the lower-case "abc". The test expects "ABC"
        ' typed on the screen to match it and "ABD" to be refused.
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao, Senha) VALUES (" & Empresa & ", 7, 'FRENTISTA', 'A', '" & Kriptografa("abc") & "')")
        Dim lTela As Form = Abre(Of MovimentoAbastecimento)()
        Telas.Clica(lTela, "btnNovo")
        ' Choosing pump 1 and leaving the combo fills the unit price from the pump's sale price.
        CType(Telas.Controle(lTela, "cboBomba"), ComboBox).SelectedIndex = 0
        Sai(lTela, "cboBomba")
        Assert.Equal("5,9000", Telas.Controle(lTela, "txtValor").Text)
        ' Ten litres at 5,9 are saved as a total of 59. Acerto is saved as False, and the screen
        ' keeps the observation and employee on show after the save.
        Telas.Digita(lTela, "txtQuantidade", "10")
        Sai(lTela, "txtQuantidade")
        Telas.Digita(lTela, "txtObservacao", "BOMBA SEM COMUNICACAO")
        CType(Telas.Controle(lTela, "cboFuncionario"), ComboBox).SelectedIndex = 0
        Sai(lTela, "cboFuncionario")
        ' The employee answers for it with the password.
        Telas.Digita(lTela, "txtSenha", "ABD")
        Telas.Clica(lTela, "btnOk")
        Assert.Equal({"Dados incompleto!: Senha de funcionário não confere."}, Telas.Mensagens)
        Telas.Digita(lTela, "txtSenha", "ABC")
        Telas.Clica(lTela, "btnOk")
        Dim lAbastecimento As New CadastroDLL.cMovimentoAbastecimento
        Assert.True(lAbastecimento.LocalizarUltimo(Empresa), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("1 G  771 5,9 10 59 False", String.Join(" ", lAbastecimento.Bico, lAbastecimento.TipoCombustivel, lAbastecimento.CodigoProduto, lAbastecimento.ValorUnitario, lAbastecimento.Quantidade, lAbastecimento.ValorTotal, lAbastecimento.Acerto))
        Assert.Equal("BOMBA SEM COMUNICACAO", Telas.Controle(lTela, "txtObservacao").Text)
        Assert.Equal("FRENTISTA", Telas.Controle(lTela, "cboFuncionario").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ConsultaDeAbastecimentoDevolveBicoDataEHora()
        Gasolina()
        Executa("DELETE FROM Movimento_Abastecimento WHERE Empresa = " & Empresa)
        ' The same day has two fills, and only the one with Acerto 0 is listed, giving one row.
        ' Its fifth column shows 58 after the search is run again, which matches that row's total
        ' of 59 less its discount of 1.
        Executa("INSERT INTO Movimento_Abastecimento (Empresa, Bico, Data, Hora, [Codigo do Produto], Quantidade, [Valor Unitario], [Valor Total], [Valor do Desconto], Encerrante, Acerto) VALUES (" & Empresa & ", 1, '2024-05-10 00:00:00', '1900-01-01 08:30:00', 771, 10, 5.9, 59, 1, 1000, 0)")
        Executa("INSERT INTO Movimento_Abastecimento (Empresa, Bico, Data, Hora, [Codigo do Produto], Quantidade, [Valor Unitario], [Valor Total], [Valor do Desconto], Encerrante, Acerto) VALUES (" & Empresa & ", 1, '2024-05-10 00:00:00', '1900-01-01 09:00:00', 771, 5, 5.9, 29.5, 0, 1005, 1)")
        Dim lTela As Form = Abre(Of ConsultaAbastecimento)()
        Assert.Equal(1, Linhas(lTela))
        ' Searched again, the grid keeps its columns.
        Telas.Clica(lTela, "BtnOk")
        Assert.Equal(58D, CDec(Grade(lTela).Item(0, 4)))
        ' Choosing row 0 returns bico, date and hour in gString, separated by |@|, and the
        ' consulta disposes itself.
        Escolhe(lTela, 0)
        ' The hour comes on SQL Server's base date, as the caller (mov_nota_abastecimento) reads it back.
        Assert.Equal("1|@|10/05/2024|@|01/01/1900 08:30:00|@|", gString)
        Assert.True(lTela.IsDisposed)
        ' RetiraGString takes parts 1 to 3 of gString. Converted back to Short and Date, they form
        ' a key that finds the same fill again.
        Assert.True(New CadastroDLL.cMovimentoAbastecimento().LocalizarCodigo(Empresa, CShort(RetiraGString(1)), CDate(RetiraGString(2)), CDate(RetiraGString(3))))
    End Sub

    ''' <summary>The company's configuration (3 shifts, 1 island, 4 nozzles) and its cash integration of fuel sales.</summary>
    Private Shared Sub Configura()
        ' The columns give 3 shifts, 4 nozzles and 1 island. The cash integration row supplies the
        ' debit account 1.1.1 and credit account 3.1.1, which the pump-reading test later finds in
        ' its cash entry.
        Executa("DELETE FROM Configuracao WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Configuracao (Empresa, [Quantidade de Periodos], [Quantidade de Bico], [Quantidade de Ilha]) VALUES (" & Empresa & ", 3, 4, 1)")
        Executa("DELETE FROM Integracao_Caixa WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Integracao_Caixa VALUES (" & Empresa & ", 'VENDA DE COMBUSTIVEIS', '1.1.1', '3.1.1', 5)")
    End Sub

    <Fact>
    Public Sub LeituraDasBombasPorCombustivelGravaOTurnoEOCaixa()
        Gasolina()
        Configura()
        Executa("DELETE FROM Movimento_Bomba WHERE Empresa = " & Empresa)
        Executa("DELETE FROM MovimentoCaixaPista WHERE Empresa = " & Empresa)
        ' This is a shift 1 reading on island 1, sub-cash 999, pump 1, fuel G. It opens at 900 and
        ' closes at 1000 with 100 out, and the next shift's opening is taken from its closing.
        Executa("INSERT INTO Movimento_Bomba VALUES (" & Empresa & ", '2024-05-09 00:00:00', 1, 1, 999, 1, 'G ', 1, 5, 5.9, 900, 1000, 100)")
        ' The reading runs with the fiscal printer switched off, so it is saved to
        ' Movimento_Bomba.
        SemEcf(Sub() LeituraDasBombasPorCombustivel())
    End Sub

    Private Shared Sub LeituraDasBombasPorCombustivel()
        Dim lTela As Form = Abre(Of MovimentoBombaPorComb)()
        Assert.Equal("09/05/2024", Telas.Controle(lTela, "txtData").Text)
        ' btnNovo moves on to shift 2 of the same day and the only island. The opening 1000 is the
        ' previous shift's closing.
        Telas.Clica(lTela, "btnNovo")
        Grade(lTela).Focus()
        ' The next shift of the only island, opening at the last closing.
        Assert.Equal("09/05/2024 2 1", String.Join(" ", Telas.Controle(lTela, "txtData").Text, Telas.Controle(lTela, "cboPeriodo").Text, Telas.Controle(lTela, "cboIlha").Text))
        Dim lGrade As DataGrid = Grade(lTela)
        Assert.Equal(1000D, CDec(lGrade.Item(0, 3)))
        ' A closing of 990, below the opening of 1000, is refused. A closing of 1100 is saved with
        ' 100 out, and its cash entry is 100 × 5,9 = 590.
        lGrade.Item(0, 4) = 990D
        Telas.Clica(lTela, "btnOk")
        Assert.Equal({"Dados Incorreto!: O encerrante final do bico 1 não pode ser menor que 1000."}, Telas.Mensagens)
        lGrade.Item(0, 4) = 1100D
        Telas.Clica(lTela, "btnOk")
        Dim lMovimento As New CadastroDLL.cMovimentoBomba
        Assert.True(lMovimento.LocalizarCodigo(Empresa, #5/9/2024#, 2S, 1S, 999S, 1S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("1000 1100 100 5,9 5", String.Join(" ", lMovimento.Abertura, lMovimento.Encerrante, lMovimento.QuantidadeSaida, lMovimento.PrecoVenda, lMovimento.PrecoCusto))
        ' The cash entry's complement names the fuel, shift, island and sub-cash. Its accounts
        ' come from Integracao_Caixa.
        Dim lCaixa As DataTable = Ambiente.Consulta("SELECT Valor, Complemento, [Numero da Conta Debito], [Numero da Conta Credito] FROM MovimentoCaixaPista WHERE Empresa = " & Empresa)
        Assert.Equal("590 GASOLINA Per:2 Ilha:1 SubCx:999 1.1.1 3.1.1", String.Join(" ", CDec(lCaixa.Rows(0)(0)), lCaixa.Rows(0)(1), lCaixa.Rows(0)(2), lCaixa.Rows(0)(3)))
        Assert.Equal("100,00", Telas.Controle(lTela, "lblTotalQtd").Text)
        ' The search (ConMovimentoBomba, with the condition last used there) brings back the chosen shift.
        GravaConfiguracaoConsulta("ConMovimentoBomba", "Periodo", "Igual", "1")
        Telas.Dialogo = Function(pConsulta As Form) Escolhe(pConsulta, 0)
        Telas.Clica(lTela, "btnPesquisa")
        Assert.Equal("1", Telas.Controle(lTela, "cboPeriodo").Text)
        Assert.Equal(900D, CDec(lGrade.Item(0, 3)))
        ' Altering the shift's gasoline keeps another fuel's reading of the same shift.
        Executa("INSERT INTO Movimento_Bomba VALUES (" & Empresa & ", '2024-05-09 00:00:00', 1, 1, 999, 2, 'A ', 2, 4, 4.9, 500, 600, 100)")
        Telas.Clica(lTela, "btnAlterar")
        lGrade.Item(0, 4) = 1010D
        Telas.Clica(lTela, "btnOk")
        Dim lTurno As DataTable = Ambiente.Consulta("SELECT Encerrante FROM Movimento_Bomba WHERE Empresa = " & Empresa & " AND Periodo = 1 ORDER BY [Codigo da Bomba]")
        Assert.Equal("1010 600", String.Join(" ", lTurno.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r(0)))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LeituraDasBombasComEcfLevaOTurnoAlteradoAoEscritorio()
        Gasolina()
        Configura()
        Executa("DELETE FROM MovimentoCaixaPista WHERE Empresa = " & Empresa)
        ' Shift 1 of the cupom table, mirrored in the office's.
        For Each lTabela As String In {"Movimento_Bomba_Cupom", "Movimento_Bomba"}
            Executa("DELETE FROM " & lTabela & " WHERE Empresa = " & Empresa)
            Executa("INSERT INTO " & lTabela & " VALUES (" & Empresa & ", '2024-05-09 00:00:00', 1, 1, 999, 1, 'G ', 1, 5, 5.9, 900, 1000, 100)")
        Next
        Dim lTela As Form = Abre(Of MovimentoBombaPorComb)()
        Telas.Clica(lTela, "btnAlterar")
        ' While altering, the shift is changed from index 0 to index 1. The office table's row
        ' must move to shift 2 along with it.
        CType(Telas.Controle(lTela, "cboPeriodo"), ComboBox).SelectedIndex = 1
        Telas.Clica(lTela, "btnOk")
        ' The office's row moves to shift 2 with it.
        Dim lEscritorio As DataTable = Ambiente.Consulta("SELECT Periodo FROM Movimento_Bomba WHERE Empresa = " & Empresa)
        Assert.Equal("2", String.Join(" ", lEscritorio.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0)))))
        lTela.Close()
    End Sub

    ''' <summary>Opens a report for 10/05/2024, prints it through its preview and returns the rows it selected (field pDados).</summary>
    Private Shared Function Emite(Of T As Form)(ByVal pDados As String, Optional ByVal pAntes As Action(Of Form) = Nothing) As DataView
        ' Emite types the same day into both date fields and lets pAntes adjust the screen. It
        ' catches the preview with Guarda, expects exactly one page, and reads the screen's
        ' private DataView named by pDados.
        Dim lTela As Form = Abre(Of T)()
        Telas.Digita(lTela, "txtDataInicial", "10/05/2024")
        Telas.Digita(lTela, "txtDataFinal", "10/05/2024")
        If pAntes IsNot Nothing Then pAntes(lTela)
        Telas.Dialogo = AddressOf Guarda
        Telas.Clica(lTela, "btnImprimir")
        Assert.Equal(1, Paginas(mDocumento))
        Emite = CType(Campo(lTela, pDados), DataView)
        lTela.Close()
    End Function

    ''' <summary>Two fills of nozzle 1 by employee 7 on 10/05/2024: one still open, one moved out (BaixaAbastecimento).</summary>
    Private Shared Sub Abastecimentos()
        ' The open fill closes its totalizer at 1010 after 10 litres. The moved-out fill closes at
        ' 1015 after 5 litres, stored as the text '1015,000'.
        Gasolina()
        Executa("DELETE FROM Movimento_Abastecimento WHERE Empresa = " & Empresa)
        Executa("DELETE FROM BaixaAbastecimento WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Funcionario WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao) VALUES (" & Empresa & ", 7, 'FRENTISTA', 'A')")
        Executa("INSERT INTO Movimento_Abastecimento (Empresa, Bico, Data, Hora, Periodo, [Codigo do Funcionario], [Tempo de Abastecimento], [Codigo do Produto], [Tipo de Combustivel], Quantidade, [Valor Unitario], [Valor Total], [Valor do Desconto], Encerrante, Acerto, [Numero do Cupom]) " &
                "VALUES (" & Empresa & ", 1, '2024-05-10 00:00:00', '1900-01-01 08:30:00', 1, 7, '00100', 771, 'G ', 10, 5.9, 59, 0, 1010, 0, 0)")
        Executa("INSERT INTO BaixaAbastecimento VALUES (" & Empresa & ", 1, '2024-05-10 00:00:00', '1900-01-01 09:00:00', 1, 7, '00050', 'G ', 5, 5.9, 29.5, '1015,000', 0)")
    End Sub

    <Fact>
    Public Sub RelatoriosDosAbastecimentosDaAutomacao()
        Abastecimentos()
        ' rbtAberto limits the report to open fills, so only the first fill, with a total of 59,
        ' is left.
        Dim lDados As DataView = Emite(Of EmissaoAbastecimentoAutomacao)("dataView", Sub(t) CType(Telas.Controle(t, "rbtAberto"), RadioButton).Checked = True)
        Assert.Equal("1 59", lDados.Count & " " & CDec(lDados(0)("Valor Total")))
        ' The conference chains each nozzle's totalizer over both tables.
        lDados = Emite(Of EmissaoAbastecimentoAutomacaoConf)("dataView")
        ' Each row's Inicial equals its closing less its quantity: 1010 − 10 = 1000, and 1015 − 5
        ' = 1010. The second opening equals the first closing, so the report is correct.
        Assert.Equal("1010 1000 1015 1010", String.Join(" ", CDec(lDados(0)("Encerrante")), CDec(lDados(0)("Inicial")), CDec(lDados(1)("Encerrante")), CDec(lDados(1)("Inicial"))))
        Assert.Contains("Relatório OK!: Relatório está correto.", Telas.Mensagens)
        ' A fill that does not start where the last one ended breaks the chain.
        Executa("UPDATE BaixaAbastecimento SET Encerrante = '1017,000' WHERE Empresa = " & Empresa)
        Emite(Of EmissaoAbastecimentoAutomacaoConf)("dataView")
        Assert.Contains("Erro de Consistência!: Erro de consistência dos abastecimentos.", Telas.Mensagens)
        ' By employee, summed per day, shift and fuel in each table.
        lDados = Emite(Of EmissaoAbastecimentoAutomacaoFuncionario)("lDataView")
        Assert.Equal("2 15 88,5", String.Join(" ", lDados.Count, lDados.Cast(Of DataRowView).Sum(Function(r) CDec(r("Quantidade"))), lDados.Cast(Of DataRowView).Sum(Function(r) CDec(r("Valor Total")))))
    End Sub

    <Fact>
    Public Sub ConciliacaoDoEstoqueDeCombustivel()
        Gasolina()
        Executa("DELETE FROM MedicaoCombustivel WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Movimento_Bomba WHERE Empresa = " & Empresa)
        ' Stock is measured at 1000 and then 850 on consecutive days, with 100 sold through pump
        ' 1. The fuel report yields one row, and the company report includes company 771.
        Executa("INSERT INTO MedicaoCombustivel VALUES (" & Empresa & ", '2024-05-10 00:00:00', 1, 'G ', 1000)")
        Executa("INSERT INTO MedicaoCombustivel VALUES (" & Empresa & ", '2024-05-11 00:00:00', 1, 'G ', 850)")
        Executa("INSERT INTO Movimento_Bomba VALUES (" & Empresa & ", '2024-05-10 00:00:00', 1, 1, 999, 1, 'G ', 1, 5, 5.9, 1000, 1100, 100)")
        Assert.Equal(1, Emite(Of EmissaoConciliaEstoqueComb)("dvCombustivel").Count)
        Assert.Contains(Emite(Of EmissaoConciliaEstoqueCombEmp)("dataView").Cast(Of DataRowView), Function(r) CShort(r("Empresa")) = Empresa)
        ' A day with no stock and no deliveries prints a zero loss percentage.
        Emite(Of EmissaoConciliaEstoqueCombEmp)("dataView", Sub(t)
                                                                Telas.Digita(t, "txtDataInicial", "10/05/2039")
                                                                Telas.Digita(t, "txtDataFinal", "10/05/2039")
                                                            End Sub)
        ' Sixty more fuels than one page holds go on to a second page.
        For lCodigo As Integer = 10 To 69
            Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome) VALUES (9200, '" & lCodigo & "', 'COMB " & lCodigo & "')")
        Next
        Dim lTela As Form = Abre(Of EmissaoConciliaEstoqueCombEmp)()
        Telas.Dialogo = AddressOf Guarda
        Telas.Clica(lTela, "btnImprimir")
        Executa("DELETE FROM Combustivel WHERE Empresa = 9200")
        Assert.Equal(2, Paginas(mDocumento))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub AcertoDeVendaDoEcfGravaOAcerto()
        Gasolina()
        Executa("DELETE FROM AcertoVendaECF WHERE Empresa = " & Empresa)
        Dim lTela As Form = Abre(Of MovimentoAcertoVendaECF)()
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtData", "10/05/2024")
        CType(Telas.Controle(lTela, "cboTipoCombustivel"), ComboBox).SelectedIndex = 0
        ' Operation index 1 is saved as "-". Leaving the quantity field gives the total 5,9 × 20 =
        ' 118.
        CType(Telas.Controle(lTela, "cboOperacao"), ComboBox).SelectedIndex = 1
        Telas.Digita(lTela, "txtValor", "5,9")
        Telas.Digita(lTela, "txtQuantidade", "20")
        Sai(lTela, "txtQuantidade")
        Telas.Digita(lTela, "txtObservacao", "AFERICAO DA BOMBA")
        Telas.Clica(lTela, "btnOk")
        Dim lAcerto As New CadastroDLL.cAcertoVendaECF
        Assert.True(lAcerto.LocalizarCodigo(Empresa, #5/10/2024#, "G "), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("- 5,9 20 118 AFERICAO DA BOMBA", String.Join(" ", lAcerto.Operacao, lAcerto.PrecoVenda, lAcerto.Quantidade, lAcerto.ValorTotal, lAcerto.Observacao))
        ' A new price alone, the quantity not left again: the total saved is price times quantity.
        Telas.Clica(lTela, "btnAlterar")
        ' Only the date is left, and the price is retyped. The saved total is still recomputed as
        ' 6 × 20 = 120.
        Sai(lTela, "txtData")
        Telas.Digita(lTela, "txtValor", "6")
        Telas.Clica(lTela, "btnOk")
        Assert.True(lAcerto.LocalizarCodigo(Empresa, #5/10/2024#, "G "))
        Assert.Equal("6 120", String.Join(" ", lAcerto.PrecoVenda, lAcerto.ValorTotal))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CupomFiscalNovoMostraOCupom()
        Dim lTela As Form = Abre(Of MovimentoCupomFiscalNovo)()
        Assert.Equal("TESTE" & vbLf & "NUMERO DO CUPOM  234234" & vbLf, Telas.Controle(lTela, "txtCupom").Text)
        lTela.Close()
    End Sub

    ''' <summary>Runs pAcao with the fiscal printer installed (Sgp.ini) as ECF 3 of the company, of
    ''' series TESTE771; returns the lines the printer printed.</summary>
    Private Shared Function ComEcf(ByVal pAcao As Action) As String()
        ' The line count of ImpressoraFiscal.txt is taken first, so only the lines printed during
        ' pAcao are returned. The INI's series is swapped to the test series and restored in
        ' Finally, even when pAcao throws.
        Dim lImpresso As Integer = If(IO.File.Exists("ImpressoraFiscal.txt"), IO.File.ReadAllLines("ImpressoraFiscal.txt").Length, 0)
        Executa("DELETE FROM ECF WHERE Empresa = " & Empresa)
        Executa("INSERT INTO ECF VALUES (" & Empresa & ", 3, 'TESTE771')")
        Executa("DELETE FROM Aliquota WHERE [Serie ECF] = 'TESTE771'")
        Executa("INSERT INTO Aliquota VALUES ('TESTE771', 1, 'ICMS 18', 'T01', 18)")
        Executa("DELETE FROM Movimento_Cupom_Fiscal WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Movimento_Cupom_Fiscal_Item WHERE Empresa = " & Empresa)
        Dim lSerie As String = ReadINI("CUPOM FISCAL", "Serie ECF", gNomeArquivoINI)
        WriteINI("CUPOM FISCAL", "Serie ECF", "TESTE771", gNomeArquivoINI)
        Try
            pAcao()
        Finally
            WriteINI("CUPOM FISCAL", "Serie ECF", lSerie, gNomeArquivoINI)
        End Try
        Return IO.File.ReadAllLines("ImpressoraFiscal.txt").Skip(lImpresso).ToArray()
    End Function

    ''' <summary>Runs pAcao at a station without a fiscal printer, whose pump readings are kept in
    ''' Movimento_Bomba.</summary>
    Private Shared Sub SemEcf(ByVal pAcao As Action)
        ' ECF Instalada is set to NAO for pAcao. The Finally writes SIM afterwards whatever the
        ' setting was before.
        WriteINI("CUPOM FISCAL", "ECF Instalada", "NAO", gNomeArquivoINI)
        Try
            pAcao()
        Finally
            WriteINI("CUPOM FISCAL", "ECF Instalada", "SIM", gNomeArquivoINI)
        End Try
    End Sub

    ''' <summary>Lubricant 772 (group 2, rate 1), R$ 20,00, 10 in stock, 10 in the ECF sub-stock (2).</summary>
    Private Shared Sub Lubrificante()
        Executa("DELETE FROM Produto WHERE Codigo = 772")
        ' Product 772 costs 12 and sells at 20. It has a stock row of 10 and a sub-stock type 2
        ' row of 10, which the printing screens take as the count before the shelf count.
        Executa("INSERT INTO Produto (Codigo, Nome, [Codigo do Grupo], [Codigo da Aliquota], [Preco de Custo], [Preco de Venda], Inativo) VALUES (772, 'OLEO 1L', 2, 1, 12, 20, 0)")
        Executa("DELETE FROM Estoque WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Estoque VALUES (" & Empresa & ", 772, 10, 20)")
        Executa("DELETE FROM SubEstoque WHERE Empresa = " & Empresa)
        Executa("INSERT INTO SubEstoque VALUES (" & Empresa & ", 772, 2, 10)")
    End Sub

    <Fact>
    Public Sub CupomComplementarDoEstoqueImprimeADiferencaDaContagem()
        Lubrificante()
        Executa("DELETE FROM Integracao_Caixa WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Integracao_Caixa VALUES (" & Empresa & ", 'VENDA DE LUBRIFICANTES', '1.1.1', '3.1.2', 6)")
        Executa("DELETE FROM MovimentoCaixaPista WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Movimento_Lubrificante WHERE Empresa = " & Empresa)
        Dim lImpresso As String() = ComEcf(Sub()
                                                Dim lTela As Form = Abre(Of CupomComplementarEstoque)()
                                                Dim lGrade As DataGrid = Grade(lTela)
                                                ' The product's code typed in the first row, then the count of 7 left on the shelf.
                                                CType(Campo(lTela, "dsDadosGrid"), DataSet).Tables(0).Rows.Add(772)
                                                lGrade.CurrentCell = New DataGridCell(0, 1)
                                                Assert.Equal("OLEO 1L 10 20", String.Join(" ", lGrade.Item(0, 1), lGrade.Item(0, 3), lGrade.Item(0, 5)))
                                                lGrade.Item(0, 2) = 7D
                                                lGrade.CurrentCell = New DataGridCell(0, 3)
                                                Assert.Equal("60,00", Telas.Controle(lTela, "lblTotal").Text)
                                                Telas.Clica(lTela, "btnImprimir")
                                                Assert.Contains("Fim de Impressão!: Emissão de cupom fiscal concluída!.", Telas.Mensagens)
                                                lTela.Close()
                                            End Sub)
        Assert.Equal({"001 772 OLEO 1L T01 3 x 20,00", "Dinheiro 60,00 Obrigado pela preferencia", "FIM DO CUPOM FISCAL"}, {lImpresso(1), lImpresso(3), lImpresso(4)})
        Dim lCupom As DataTable = Ambiente.Consulta("SELECT [Codigo da ECF], Quantidade, [Valor Total], [Valor Recebido] FROM Movimento_Cupom_Fiscal WHERE Empresa = " & Empresa)
        Assert.Equal("3 3 60 60", String.Join(" ", lCupom.Rows(0).ItemArray.Select(Function(v) CDec(v))))
        Assert.Equal(7D, CDec(Ambiente.Consulta("SELECT Quantidade FROM SubEstoque WHERE Empresa = " & Empresa).Rows(0)(0)))
        Assert.Equal(60D, CDec(Ambiente.Consulta("SELECT Valor FROM MovimentoCaixaPista WHERE Empresa = " & Empresa).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub CupomComplementarDoEstoqueSomaTodasAsLinhas()
        Lubrificante()
        Dim lTela As Form = Abre(Of CupomComplementarEstoque)()
        ' Two counts of the product, 7 and 8 of its 10: 3 and 2 to print at 20,00.
        Dim lTabela As DataTable = CType(Campo(lTela, "dsDadosGrid"), DataSet).Tables(0)
        ' Both rows are the same product, with counts 7 and 8 in the fourth column. The
        ' differences are 3 and 2, and (3 + 2) × 20 = 100,00, so the total adds up every row.
        lTabela.Rows.Add(772, DBNull.Value, DBNull.Value, 7D)
        lTabela.Rows.Add(772, DBNull.Value, DBNull.Value, 8D)
        Grade(lTela).CurrentCell = New DataGridCell(0, 1)
        Assert.Equal("100,00", Telas.Controle(lTela, "lblTotal").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CupomComplementarDaConvenienciaImprimeAsVendasSemCupom()
        Lubrificante()
        Executa("DELETE FROM Movimento_Venda_Conveniencia WHERE Empresa = " & Empresa)
        ' A convenience sale of 4 units of product 772 today, with no cupom, is what the screen
        ' should list.
        Executa("INSERT INTO Movimento_Venda_Conveniencia VALUES (" & Empresa & ", 1, '" & Today.ToString("yyyy-MM-dd") & " 00:00:00', 1, 'VENDA', 1, 772, 2, 4, 20, 0, 0)")
        Dim lImpresso As String() = ComEcf(Sub()
                                                Dim lTela As Form = Abre(Of CupomComplementarConveniencia)()
                                                ' The search, run twice (focus leaves the date, masked again, for the button).
                                                Telas.Controle(lTela, "btnOk").Focus()
                                                Telas.Clica(lTela, "btnOk")
                                                Telas.Clica(lTela, "btnOk")
                                                Dim lGrade As DataGrid = Grade(lTela)
                                                Assert.Equal(1, Linhas(lTela))
                                                Assert.Equal("772 OLEO 1L 4 0 4", String.Join(" ", lGrade.Item(0, 1), lGrade.Item(0, 2), lGrade.Item(0, 3), lGrade.Item(0, 4), lGrade.Item(0, 5)))
                                                ' Marking every row and printing gives an item line
                                                ' of 4 at 20,00. Afterwards TotalQtdCodigoData finds
                                                ' those 4 units as cupom sales of today.
                                                Telas.Clica(lTela, "btnMarcaTudo")
                                                Telas.Clica(lTela, "btnImprimir")
                                                lTela.Close()
                                            End Sub)
        Assert.Contains("001 772 OLEO 1L T01 4 x 20,00", lImpresso)
        Assert.Equal(4D, New CadastroDLL.cMovimentoCupomFiscal().TotalQtdCodigoData(Empresa, 772, Today, Today))
    End Sub

    ''' <summary>The daily movement screen on tab pGuia (0 pumps, 10 stock transfers, 11 cash top-ups).</summary>
    Private Shared Function Diario(ByVal pGuia As Integer) As Form
        Diario = Abre(Of MovimentoDiario)()
        ' Selecting the tab and running DoEvents lets the tab's change handlers load its controls
        ' before the test uses them.
        CType(Telas.Controle(Diario, "TabControl"), TabControl).SelectedIndex = pGuia
        Application.DoEvents()
    End Function

    <Fact>
    Public Sub DiarioMostraAsLeiturasDasBombasPorTurno()
        Gasolina()
        Executa("DELETE FROM Movimento_Bomba WHERE Empresa = " & Empresa)
        ' Two shifts of the same day are inserted. The screen opens on shift 2: 1000 to 1150, 150
        ' out, and 150 × 5,9 = 885. btnAnterior goes back to shift 1, which opened at 900.
        Executa("INSERT INTO Movimento_Bomba VALUES (" & Empresa & ", '2024-05-09 00:00:00', 1, 1, 999, 1, 'G ', 1, 5, 5.9, 900, 1000, 100)")
        Executa("INSERT INTO Movimento_Bomba VALUES (" & Empresa & ", '2024-05-09 00:00:00', 2, 1, 999, 1, 'G ', 1, 5, 5.9, 1000, 1150, 150)")
        SemEcf(Sub() DiarioMostraAsLeiturasDasBombas())
    End Sub

    Private Shared Sub DiarioMostraAsLeiturasDasBombas()
        Dim lTela As Form = Diario(0)
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgBomba"), DataGrid)
        Assert.Equal("09/05/2024 2 GASOLINA 1000 1150 150 885", String.Join(" ", Telas.Controle(lTela, "txtBombaData").Text, Telas.Controle(lTela, "cboBombaPeriodo").Text,
                                                                         lGrade.Item(0, 1), CDec(lGrade.Item(0, 3)), CDec(lGrade.Item(0, 4)), CDec(lGrade.Item(0, 5)), CDec(lGrade.Item(0, 6))))
        Telas.Clica(lTela, "btnAnterior")
        Assert.Equal("1 900", Telas.Controle(lTela, "cboBombaPeriodo").Text & " " & CDec(lGrade.Item(0, 3)))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DiarioComEcfGravaAsLeiturasSoNaDataDaImpressora()
        Gasolina()
        Configura()
        Executa("DELETE FROM Movimento_Bomba_Cupom WHERE Empresa = " & Empresa)
        Dim lTela As Form = Diario(0)
        ' The access level is set to 2 after the screen opens. At that level the screen refuses
        ' yesterday's date and saves the reading only under today's, in Movimento_Bomba_Cupom.
        gNivelAcesso = 2
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtBombaData", fMascaraData(CStr(Today.AddDays(-1))))
        CType(Telas.Controle(lTela, "cboBombaPeriodo"), ComboBox).SelectedIndex = 0
        CType(Telas.Controle(lTela, "dtgBomba"), DataGrid).Item(0, 4) = 100D
        Telas.Clica(lTela, "btnOk")
        Assert.Equal({"Atenção!: A data do movimento não pode ser diferente que " & fMascaraData(CStr(Today)) & "."}, Telas.Mensagens)
        Telas.Digita(lTela, "txtBombaData", fMascaraData(CStr(Today)))
        Telas.Clica(lTela, "btnOk")
        Dim lLeitura As DataTable = Ambiente.Consulta("SELECT Data, Encerrante FROM Movimento_Bomba_Cupom WHERE Empresa = " & Empresa)
        Assert.True(lLeitura.Rows.Count = 1, String.Join(vbLf, Telas.Mensagens))
        Assert.Equal(Today & " 100", CDate(lLeitura.Rows(0)(0)) & " " & CDec(lLeitura.Rows(0)(1)))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DiarioTransfereOsProdutosAbaixoDoPadraoEntreSubEstoques()
        Lubrificante()
        ' Sub-stock 1 holds 50 and sub-stock 2 holds 2 against a standard of 10, so 8 are lacking.
        ' INSERT OR IGNORE keeps the sub-stock types from failing when they already exist.
        Executa("INSERT INTO SubEstoque VALUES (" & Empresa & ", 772, 1, 50)")
        Executa("UPDATE SubEstoque SET Quantidade = 2 WHERE Empresa = " & Empresa & " AND [Codigo do Tipo do SubEstoque] = 2")
        Executa("DELETE FROM EstoquePadrao WHERE Empresa = " & Empresa)
        Executa("INSERT INTO EstoquePadrao VALUES (" & Empresa & ", 772, 2, 10, '')")
        Executa("INSERT OR IGNORE INTO TipoSubEstoque VALUES (1, 'DEPOSITO')")
        Executa("INSERT OR IGNORE INTO TipoSubEstoque VALUES (2, 'PISTA')")
        Executa("DELETE FROM TransferenciaInternaEstoque WHERE Empresa = " & Empresa)
        Executa("DELETE FROM Funcionario WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao) VALUES (" & Empresa & ", 7, 'FRENTISTA', 'A')")
        Dim lTela As Form = Diario(10)
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtTransferenciaData", "10/05/2024")
        CType(Telas.Controle(lTela, "cboTransferenciaPeriodo"), ComboBox).SelectedIndex = 0
        Telas.Digita(lTela, "txtTransferenciaNumeroIlha", "1")
        Telas.Digita(lTela, "txtTransferenciaCodigoFuncionario", "7")
        CType(Telas.Controle(lTela, "cboTransferenciaFuncionario"), ComboBox).SelectedValue = 7S
        CType(Telas.Controle(lTela, "cboTransferenciaSubEstoqueSaida"), ComboBox).SelectedValue = 1S
        CType(Telas.Controle(lTela, "cboTransferenciaSubEstoqueEntrada"), ComboBox).SelectedValue = 2S
        ' Leaving the entry sub-stock lists what it lacks to reach its standard: 8 of the lubricant.
        Sai(lTela, "cboTransferenciaSubEstoqueEntrada")
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgTransferencia"), DataGrid)
        Assert.Equal("772 OLEO 1L 8", String.Join(" ", lGrade.Item(0, 0), lGrade.Item(0, 1), CDec(lGrade.Item(0, 2))))
        ' With Transferido checked, the transfer is saved as done and the stock moves: 50 − 8 = 42
        ' out of sub-stock 1, and 2 + 8 = 10 into sub-stock 2.
        CType(Telas.Controle(lTela, "chkTransferenciaTransferido"), CheckBox).Checked = True
        Telas.Controle(lTela, "btnOk").Focus()
        Telas.Clica(lTela, "btnOk")
        Dim lTransferencia As DataTable = Ambiente.Consulta("SELECT [Codigo do Produto], Quantidade, Transferido FROM TransferenciaInternaEstoque WHERE Empresa = " & Empresa)
        Assert.True(lTransferencia.Rows.Count = 1, String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("772 8 True", String.Join(" ", lTransferencia.Rows(0)(0), CDec(lTransferencia.Rows(0)(1)), lTransferencia.Rows(0)(2)))
        Dim lSubEstoques As DataTable = Ambiente.Consulta("SELECT Quantidade FROM SubEstoque WHERE Empresa = " & Empresa & " ORDER BY [Codigo do Tipo do SubEstoque]")
        Assert.Equal("42 10", CDec(lSubEstoques.Rows(0)(0)) & " " & CDec(lSubEstoques.Rows(1)(0)))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DiarioGravaOSuprimentoDeCaixa()
        Executa("DELETE FROM Composicao_Caixa WHERE Codigo = 771")
        Executa("INSERT INTO Composicao_Caixa (Codigo, Nome, Ordem, Ativo) VALUES (771, 'TROCO INICIAL 771', 1, 1)")
        Executa("DELETE FROM SuprimentoCaixa WHERE Empresa = " & Empresa)
        Dim lTela As Form = Diario(11)
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtSuprimentoCaixaData", "10/05/2024")
        CType(Telas.Controle(lTela, "cboSuprimentoCaixaPeriodo"), ComboBox).SelectedIndex = 0
        Telas.Digita(lTela, "txtSuprimentoCaixaNumeroIlha", "1")
        ' A row typed in the grid: the composition and its value.
        Dim lLinha As DataRowView = CType(CType(Telas.Controle(lTela, "dtgSuprimentoCaixa"), DataGrid).DataSource, DataView).AddNew()
        lLinha("CodigoComposicao") = 771
        lLinha("Valor") = 150
        lLinha.EndEdit()
        Telas.Controle(lTela, "btnOk").Focus()
        Telas.Clica(lTela, "btnOk")
        Dim lSuprimento As New CadastroDLL.cSuprimentoCaixa
        Assert.True(lSuprimento.LocalizarUltimo(Empresa), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("10/05/2024 1 1 771 150", String.Join(" ", lSuprimento.Data.ToString("dd/MM/yyyy"), lSuprimento.Periodo, lSuprimento.NumeroIlha, lSuprimento.CodigoComposicao, lSuprimento.Valor))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DiarioExcluirTransferenciaSemExclusaoMantemOEstoque()
        Lubrificante()
        ' Sub-stocks 42 and 10 are the state after an earlier transfer of 8, and that transfer is
        ' inserted as done. The trigger makes its delete abort, and DROP TRIGGER in Finally
        ' removes it even when an assertion fails.
        Executa("INSERT INTO SubEstoque VALUES (" & Empresa & ", 772, 1, 42)")
        Executa("INSERT OR IGNORE INTO TipoSubEstoque VALUES (1, 'DEPOSITO')")
        Executa("INSERT OR IGNORE INTO TipoSubEstoque VALUES (2, 'PISTA')")
        Executa("DELETE FROM TransferenciaInternaEstoque WHERE Empresa = " & Empresa)
        Executa("INSERT INTO TransferenciaInternaEstoque VALUES (" & Empresa & ", '2024-05-10 00:00:00', 1, 1, 2, 772, 7, 1, 8, 1)")
        ' The delete of the transfer fails (the database refuses it).
        Executa("CREATE TRIGGER Recusa771 BEFORE DELETE ON TransferenciaInternaEstoque BEGIN SELECT RAISE(ABORT, 'recusado'); END")
        Try
            Dim lTela As Form = Diario(10)
            Telas.Clica(lTela, "btnExcluir")
            Assert.Contains("Erro de Integridade: Não foi possível excluir registro!", Telas.Mensagens)
            lTela.Close()
        Finally
            Executa("DROP TRIGGER Recusa771")
        End Try
        ' The transfer stays, and so do the quantities it moved.
        Dim lSubEstoques As DataTable = Ambiente.Consulta("SELECT Quantidade FROM SubEstoque WHERE Empresa = " & Empresa & " ORDER BY [Codigo do Tipo do SubEstoque]")
        ' The quantities stay 42 and 10, so no stock is moved back when the delete fails.
        Assert.Equal("42 10", CDec(lSubEstoques.Rows(0)(0)) & " " & CDec(lSubEstoques.Rows(1)(0)))
    End Sub

    ''' <summary>The cash floats of islands 1 and 2 of one shift: TROCO (771) 100 on both, MOEDAS (772) 50 on island 2.</summary>
    Private Shared Sub Suprimentos()
        ' Island 1 has TROCO 100. Island 2 has TROCO 100 and MOEDAS 50, all in shift 1 of the same
        ' day.
        Executa("DELETE FROM Composicao_Caixa WHERE Codigo IN (771, 772)")
        Executa("INSERT INTO Composicao_Caixa (Codigo, Nome, Ordem, Ativo) VALUES (771, 'TROCO 771', 1, 1)")
        Executa("INSERT INTO Composicao_Caixa (Codigo, Nome, Ordem, Ativo) VALUES (772, 'MOEDAS 772', 2, 1)")
        Executa("DELETE FROM SuprimentoCaixa WHERE Empresa = " & Empresa)
        Executa("INSERT INTO SuprimentoCaixa VALUES (" & Empresa & ", '2024-05-10 00:00:00', 1, 1, 771, 100)")
        Executa("INSERT INTO SuprimentoCaixa VALUES (" & Empresa & ", '2024-05-10 00:00:00', 1, 2, 771, 100)")
        Executa("INSERT INTO SuprimentoCaixa VALUES (" & Empresa & ", '2024-05-10 00:00:00', 1, 2, 772, 50)")
    End Sub

    ''' <summary>The company's cash float rows as island:composition=value.</summary>
    Private Shared Function SuprimentosGravados() As String
        ' Ordering by island and then composition keeps the joined text in a fixed order for
        ' comparison.
        Return String.Join(" ", Ambiente.Consulta("SELECT [Numero da Ilha], [Codigo da Composicao], Valor FROM SuprimentoCaixa WHERE Empresa = " & Empresa & " ORDER BY 1, 2").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1) & "=" & CDec(r(2))))
    End Function

    <Fact>
    Public Sub DiarioAlteraOSuprimentoDeUmaIlhaSo()
        Suprimentos()
        Dim lTela As Form = Diario(11)
        ' The last float shown is island 2's, with its own rows only.
        Assert.Equal("2", Telas.Controle(lTela, "txtSuprimentoCaixaNumeroIlha").Text)
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgSuprimentoCaixa"), DataGrid)
        Assert.Equal(2, lTela.BindingContext(lGrade.DataSource, lGrade.DataMember).Count)
        Telas.Clica(lTela, "btnAlterar")
        Telas.Controle(lTela, "btnOk").Focus()
        Telas.Clica(lTela, "btnOk")
        Assert.Equal("1:771=100 2:771=100 2:772=50", SuprimentosGravados())
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DiarioAlteracaoDoSuprimentoQueFalhaMantemOsAnteriores()
        Suprimentos()
        Dim lTela As Form = Diario(11)
        Telas.Clica(lTela, "btnAlterar")
        ' MOEDAS changed into TROCO, which the float already has: its insert fails.
        Dim lLinhas As DataView = CType(CType(Telas.Controle(lTela, "dtgSuprimentoCaixa"), DataGrid).DataSource, DataView)
        ' Changing the last row, MOEDAS, to 771 duplicates TROCO, and the insert fails. All three
        ' saved rows are still intact, so the failed save did not remove the float's previous
        ' rows.
        lLinhas(lLinhas.Count - 1)("CodigoComposicao") = 771
        lLinhas(lLinhas.Count - 1).EndEdit()
        Telas.Controle(lTela, "btnOk").Focus()
        Telas.Clica(lTela, "btnOk")
        Assert.Contains("Erro de Integridade: Não foi possível incluir registro!", Telas.Mensagens)
        Assert.Equal("1:771=100 2:771=100 2:772=50", SuprimentosGravados())
        lTela.Close()
    End Sub

    <Fact>
    Public Sub AbastecimentoAlteradoGravaANovaJustificativa()
        Gasolina()
        Executa("DELETE FROM Movimento_Abastecimento WHERE Empresa = " & Empresa)
        ' The whole justification table is cleared, not just one company's rows. After the edit by
        ' employee 8, the single row left holds the new text, so the first justification was
        ' replaced rather than added to.
        Executa("DELETE FROM MovimentoJustificativa")
        Executa("DELETE FROM Funcionario WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao, Senha) VALUES (" & Empresa & ", 7, 'FRENTISTA', 'A', '" & Kriptografa("abc") & "')")
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao, Senha) VALUES (" & Empresa & ", 8, 'GERENTE', 'A', '" & Kriptografa("abc") & "')")
        Dim lTela As Form = Abre(Of MovimentoAbastecimento)()
        Telas.Clica(lTela, "btnNovo")
        CType(Telas.Controle(lTela, "cboBomba"), ComboBox).SelectedIndex = 0
        Sai(lTela, "cboBomba")
        Telas.Digita(lTela, "txtQuantidade", "10")
        Sai(lTela, "txtQuantidade")
        Telas.Digita(lTela, "txtObservacao", "BOMBA SEM COMUNICACAO")
        CType(Telas.Controle(lTela, "cboFuncionario"), ComboBox).SelectedValue = 7S
        Sai(lTela, "cboFuncionario")
        Telas.Digita(lTela, "txtSenha", "ABC")
        Telas.Clica(lTela, "btnOk")
        ' Edited with another justification, by another employee.
        Telas.Clica(lTela, "btnAlterar")
        Telas.Digita(lTela, "txtObservacao", "PERDA DE SINAL")
        CType(Telas.Controle(lTela, "cboFuncionario"), ComboBox).SelectedValue = 8S
        Sai(lTela, "cboFuncionario")
        Telas.Digita(lTela, "txtSenha", "ABC")
        Telas.Clica(lTela, "btnOk")
        Dim lJustificativas As DataTable = Ambiente.Consulta("SELECT Justificativa, [Codigo do Funcionario] FROM MovimentoJustificativa")
        Assert.Equal("PERDA DE SINAL 8", String.Join(" ", lJustificativas.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & r(1))))
        Assert.Equal("PERDA DE SINAL", Telas.Controle(lTela, "txtObservacao").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub AbastecimentoPorFuncionarioLevaAsVendasSoDeProdutosQueNaoCabemAOutraPagina()
        Abastecimentos()
        Executa("DELETE FROM Movimento_Lubrificante WHERE Empresa = " & Empresa)
        ' Fourteen employees who only sold products that day: more than the page holds below the fills.
        For lFuncionario As Integer = 20 To 33
            Executa("INSERT INTO Movimento_Lubrificante (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario], Quantidade, [Valor Total]) VALUES (" & Empresa & ", '2024-05-10 00:00:00', 1, 1, 1, 1, 5, " & lFuncionario & ", 1, 10)")
        Next
        Dim lTela As Form = Abre(Of EmissaoAbastecimentoAutomacaoFuncionario)()
        Telas.Digita(lTela, "txtDataInicial", "10/05/2024")
        Telas.Digita(lTela, "txtDataFinal", "10/05/2024")
        Telas.Dialogo = AddressOf Guarda
        Telas.Clica(lTela, "btnImprimir")
        Try
            Assert.Equal(2, Paginas(mDocumento))
        Finally
            Executa("DELETE FROM Movimento_Lubrificante WHERE Empresa = " & Empresa)
            lTela.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AbastecimentoPorFuncionarioLevaOsLancamentosDoCaixaQueNaoCabemAOutraPagina()
        Abastecimentos()
        Executa("UPDATE Funcionario SET [Codigo do Usuario] = 7 WHERE Empresa = " & Empresa)
        Executa("DELETE FROM LancamentoPadrao WHERE Empresa = " & Empresa)
        Executa("INSERT INTO LancamentoPadrao (Empresa, Codigo, Nome) VALUES (" & Empresa & ", 2, 'DINHEIRO'), (" & Empresa & ", 4, 'CHEQUE')")
        ' The employee's cash entries of 48 days, two a day: more than two pages hold.
        For lDia As Integer = 0 To 95
            Executa("INSERT INTO MovimentoCaixaPista (Empresa, Data, [Numero do Movimento], Valor, [Codigo do Usuario], Periodo, [Codigo do Lancamento Padrao]) VALUES (" & Empresa & ", '" & New Date(2024, 5, 10).AddDays(lDia \ 2).ToString("yyyy-MM-dd") & " 00:00:00', " & lDia & ", 1, 7, 1, " & (2 + 2 * (lDia Mod 2)) & ")")
        Next
        Dim lTela As Form = Abre(Of EmissaoAbastecimentoAutomacaoFuncionario)()
        Telas.Digita(lTela, "txtDataInicial", "10/05/2024")
        Telas.Digita(lTela, "txtDataFinal", "26/06/2024")
        Telas.Dialogo = AddressOf Guarda
        Telas.Clica(lTela, "btnImprimir")
        Try
            Assert.Equal(3, Paginas(mDocumento))
        Finally
            Executa("DELETE FROM MovimentoCaixaPista WHERE Empresa = " & Empresa)
            Executa("DELETE FROM LancamentoPadrao WHERE Empresa = " & Empresa)
            lTela.Close()
        End Try
    End Sub

End Class
