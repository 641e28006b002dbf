''' <summary>The entry grids typed on the keyboard as a person does: the daily movement's cash
''' top-up, pumps and stock transfer, and the items of an entry note and of a shelf; read back from
''' the database.</summary>
Public Class GradesTelasTests

    Private Const Empresa As Short = 2020
    Private Shared ReadOnly WndProc As Reflection.MethodInfo = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Public Sub New()
        Ambiente.Prepara()
    End Sub

    Private Shared Sub Executa(ByVal pSQL As String)
        Assert.True(New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(pSQL, 30), pSQL)
    End Sub

    ''' <summary>The control that has the focus.</summary>
    Private Shared Function Focado(ByVal pPai As Control) As Control
        For Each lFilho As Control In pPai.Controls
            If lFilho.Focused Then Return lFilho
            Focado = Focado(lFilho)
            If Focado IsNot Nothing Then Return Focado
        Next
        Return Nothing
    End Function

    ''' <summary>A key pressed where the focus is, as the message loop hands it over: the control's
    ''' and its parents' ProcessCmdKey and ProcessDialogKey first, then the control, with the
    ''' character pLetra when the key makes one.</summary>
    Private Shared Sub Tecla(ByVal pTela As Form, ByVal pTecla As Keys, Optional ByVal pLetra As String = "")
        Dim lControle As Control = Focado(pTela)
        Dim lMensagem As Message = Message.Create(lControle.Handle, &H100, New IntPtr(pTecla), IntPtr.Zero)
        If Not lControle.PreProcessMessage(lMensagem) Then
            WndProc.Invoke(lControle, New Object() {lMensagem})
            If pLetra <> "" Then WndProc.Invoke(lControle, New Object() {Message.Create(lControle.Handle, &H102, New IntPtr(AscW(pLetra)), IntPtr.Zero)})
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Characters typed where the focus is, then Enter (unless pEnter is False).</summary>
    Private Shared Sub Digita(ByVal pTela As Form, ByVal pTexto As String, Optional ByVal pEnter As Boolean = True)
        For Each lLetra As Char In pTexto
            Dim lControle As Control = Focado(pTela)
            WndProc.Invoke(lControle, New Object() {Message.Create(lControle.Handle, &H102, New IntPtr(AscW(lLetra)), IntPtr.Zero)})
        Next
        If pEnter Then Tecla(pTela, Keys.Enter, vbCr)
    End Sub

    ''' <summary>The daily movement screen of company 2020 on tab pGuia.</summary>
    Private Shared Function Diario(ByVal pGuia As Integer) As Form
        Diario = Telas.Inicia(Of MovimentoDiario)(Empresa)
        CType(Telas.Controle(Diario, "TabControl"), TabControl).SelectedIndex = pGuia
        Application.DoEvents()
    End Function

    Private Shared Sub Produto(ByVal pCodigo As Integer, ByVal pNome As String, ByVal pCusto As Decimal)
        Executa("DELETE FROM Produto WHERE Codigo = " & pCodigo)
        Executa("INSERT INTO Produto (Codigo, Nome, Unidade, [Codigo do Grupo], Inativo, [Preco de Custo], [Preco de Venda]) VALUES (" & pCodigo & ", '" & pNome & "', 'UN', 1, 0, " & pCusto & ", 9)")
    End Sub

    <Fact>
    Public Sub SuprimentoDeCaixaTomaAComposicaoDigitadaNaLinhaNova()
        Executa("DELETE FROM Composicao_Caixa WHERE Codigo = 2001")
        Executa("INSERT INTO Composicao_Caixa (Codigo, Nome, Ordem, Ativo) VALUES (2001, 'DINHEIRO 2020', 1, 1)")
        Executa("DELETE FROM SuprimentoCaixa WHERE Empresa = " & Empresa)
        Dim lTela As Form = Diario(11)
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtSuprimentoCaixaData", "10/05/2024")
        CType(Telas.Controle(lTela, "cboSuprimentoCaixaPeriodo"), ComboBox).SelectedIndex = 0
        ' Enter on the island goes to the grid's new row, whose first column is the composition's combo.
        Telas.Controle(lTela, "txtSuprimentoCaixaNumeroIlha").Focus()
        Digita(lTela, "1")
        Dim lCombo As Control = Focado(lTela)
        lCombo.Text = "DINHEIRO 2020"
        Tecla(lTela, Keys.Tab)
        Digita(lTela, "150")
        Telas.Controle(lTela, "btnOk").Focus()
        Telas.Clica(lTela, "btnOk")
        Dim lSuprimento As DataTable = Ambiente.Consulta("SELECT [Codigo da Composicao], Valor FROM SuprimentoCaixa WHERE Empresa = " & Empresa)
        Assert.Equal("2001 150", String.Join(" | ", lSuprimento.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDec(r(1)))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EntradaDeProdutoDigitadaComEnterDesceParaALinhaNova()
        Produto(2011, "ITEM NOTA 2011", 2)
        Produto(2012, "ITEM NOTA 2012", 3)
        Executa("DELETE FROM Fornecedor WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Fornecedor (Empresa, Codigo, Nome) VALUES (" & Empresa & ", 2001, 'FORNECEDOR 2020')")
        Executa("INSERT OR IGNORE INTO TipoSubEstoque VALUES (1, 'LOJA')")
        Dim lTela As Form = Telas.Inicia(Of MovimentoEntradaProduto)(Empresa)
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtDataEntrada", "10/05/2024")
        Telas.Digita(lTela, "txtNumeroDocumento", "2020")
        CType(Telas.Controle(lTela, "cboTipoEntrada"), ComboBox).SelectedIndex = 0
        CType(Telas.Controle(lTela, "cboSubEstoque"), ComboBox).SelectedValue = 1S
        CType(Telas.Controle(lTela, "cboFornecedor"), ComboBox).SelectedValue = 2001
        ' Enter on the supplier goes to the grid; each item: its code, Enter to the cost (the
        ' product's), Enter, the quantity, Enter to the next row. Enter through an empty row leaves.
        Telas.Controle(lTela, "cboFornecedor").Focus()
        Digita(lTela, "")
        Digita(lTela, "2011")
        Digita(lTela, "")
        Digita(lTela, "4")
        Digita(lTela, "2012")
        Digita(lTela, "")
        Digita(lTela, "5")
        For lColuna As Integer = 0 To 3
            Tecla(lTela, Keys.Enter, vbCr)
        Next
        Assert.Equal("23,00", Telas.Controle(lTela, "txtTotalProduto").Text)
        Telas.Digita(lTela, "txtDesconto", "0")
        Telas.Digita(lTela, "txtTotalNota", "23")
        Telas.Controle(lTela, "btnOk").Focus()
        Telas.Clica(lTela, "btnOk")
        Dim lItens As DataTable = Ambiente.Consulta("SELECT [Codigo do Produto], Quantidade FROM Entrada_Produto WHERE Empresa = " & Empresa & " ORDER BY [Codigo do Produto]")
        Assert.Equal("2011 4 | 2012 5", String.Join(" | ", lItens.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDec(r(1)))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LocalizacaoDeProdutoDigitadaComEnterDesceParaALinhaNova()
        Produto(2021, "ITEM PRATELEIRA 2021", 1)
        Produto(2022, "ITEM PRATELEIRA 2022", 1)
        Executa("DELETE FROM LocalizacaoProduto WHERE Codigo = 202")
        Executa("INSERT INTO LocalizacaoProduto (Codigo, Nome) VALUES (202, 'PRATELEIRA 2020')")
        Dim lTela As Form = Telas.Inicia(Of MovimentoLocalizacaoProduto)(Empresa)
        Telas.Clica(lTela, "btnNovo")
        CType(Telas.Controle(lTela, "cboLocalizacao"), ComboBox).SelectedValue = 202S
        ' Enter on the shelf goes to the grid: a code, Enter to its name, Enter to the next row.
        ' Enter through an empty row goes to Ok.
        Telas.Controle(lTela, "cboLocalizacao").Focus()
        For Each lTexto As String In {"", "2021", "", "2022", "", "", ""}
            Digita(lTela, lTexto)
        Next
        Assert.True(Telas.Controle(lTela, "btnOk").Focused)
        Telas.Clica(lTela, "btnOk")
        Dim lItens As DataTable = Ambiente.Consulta("SELECT [Codigo do Produto] FROM MovimentoLocalizacaoProduto WHERE Empresa = " & Empresa & " ORDER BY [Codigo do Produto]")
        Assert.Equal("2021 2022", String.Join(" ", lItens.Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LocalizacaoDeProdutoDigitadaNaLinhaNovaGravaAoClicarOk()
        Produto(2031, "ITEM PRATELEIRA 2031", 1)
        Produto(2032, "ITEM PRATELEIRA 2032", 1)
        Executa("DELETE FROM LocalizacaoProduto WHERE Codigo = 203")
        Executa("INSERT INTO LocalizacaoProduto (Codigo, Nome) VALUES (203, 'PRATELEIRA 2023')")
        Executa("DELETE FROM MovimentoLocalizacaoProduto WHERE Empresa = 2023")
        Executa("INSERT INTO MovimentoLocalizacaoProduto VALUES (2023, 203, 2031)")
        Dim lTela As Form = Telas.Inicia(Of MovimentoLocalizacaoProduto)(2023)
        Telas.Clica(lTela, "btnAlterar")
        ' A click on the new row's code, the code typed, then a click on Ok (no Enter, no Tab).
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgDados"), DataGrid)
        lGrade.Focus()
        lGrade.CurrentCell = New DataGridCell(1, 0)
        Application.DoEvents()
        Digita(lTela, "2032", False)
        Telas.Foca(lTela, "btnOk")
        Telas.Clica(lTela, "btnOk")
        Dim lItens As DataTable = Ambiente.Consulta("SELECT [Codigo do Produto] FROM MovimentoLocalizacaoProduto WHERE Empresa = 2023 ORDER BY [Codigo do Produto]")
        Assert.Equal("2031 2032", String.Join(" ", lItens.Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LocalizacoesDeProdutoDigitadasUmaAposAOutraGravamCadaUmaOSeuCodigo()
        Produto(2081, "ITEM PRATELEIRA 2081", 1)
        Produto(2091, "ITEM PRATELEIRA 2091", 1)
        Produto(2101, "ITEM PRATELEIRA 2101", 1)
        Executa("DELETE FROM LocalizacaoProduto WHERE Codigo IN (208, 209, 210)")
        Executa("INSERT INTO LocalizacaoProduto (Codigo, Nome) VALUES (208, 'PRATELEIRA 2028 A'), (209, 'PRATELEIRA 2028 B'), (210, 'PRATELEIRA 2028 C')")
        Executa("DELETE FROM MovimentoLocalizacaoProduto WHERE Empresa = 2028")
        ' The start prepares the grids, as the program does (the edit boxes left shown as a list is bound).
        MenuPersonalizado.PreparaGrades()
        Dim lTela As Form = Telas.Inicia(Of MovimentoLocalizacaoProduto)(2028)
        ' Each: Novo, the shelf, a click in the new row's code, the code (the second one with Enter,
        ' to the name), a click on Ok.
        For Each lLocalizacao As Short In {208S, 209S, 210S}
            Telas.Clica(lTela, "btnNovo")
            CType(Telas.Controle(lTela, "cboLocalizacao"), ComboBox).SelectedValue = lLocalizacao
            Telas.Clique(CType(Telas.Controle(lTela, "dtgDados"), DataGrid), 0, 0)
            Digita(lTela, lLocalizacao & "1", lLocalizacao = 209S)
            Telas.Foca(lTela, "btnOk")
            Telas.Clica(lTela, "btnOk")
        Next
        Dim lItens As DataTable = Ambiente.Consulta("SELECT [Codigo da Localizacao], [Codigo do Produto] FROM MovimentoLocalizacaoProduto WHERE Empresa = 2028 ORDER BY 1")
        Assert.Equal("208 2081 | 209 2091 | 210 2101", String.Join(" | ", lItens.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1))))
        Assert.Empty(Telas.Mensagens)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub BombasGravaAsLeiturasDoTurnoNovo()
        Executa("DELETE FROM Combustivel WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome, Ordem) VALUES (" & Empresa & ", 'G ', 'GASOLINA', 1)")
        Executa("DELETE FROM Bomba WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Bomba (Empresa, Codigo, [Tipo de Combustivel], [Preco de Custo], [Preco de Venda], [Numero do Tanque], [Numero da Ilha]) VALUES (" & Empresa & ", 1, 'G ', 5, 5.9, 1, 1)")
        Executa("DELETE FROM Movimento_Bomba_Cupom WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Movimento_Bomba_Cupom VALUES (" & Empresa & ", '2024-05-09 00:00:00', 1, 1, 999, 1, 'G ', 1, 5, 5.9, 900, 1000, 100)")
        ' The station's fiscal printer (the run's settings) keeps the readings in Movimento_Bomba_Cupom.
        ' The tab opens on the last shift; Novo proposes the next one, each nozzle opening at its last closing.
        Dim lTela As Form = Diario(0)
        Telas.Clica(lTela, "btnNovo")
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgBomba"), DataGrid)
        lGrade.Focus()
        lGrade.CurrentCell = New DataGridCell(0, 4)
        Application.DoEvents()
        Digita(lTela, "1150", False)
        Telas.Controle(lTela, "btnOk").Focus()
        Telas.Clica(lTela, "btnOk")
        Dim lLeituras As DataTable = Ambiente.Consulta("SELECT Periodo, Abertura, Encerrante FROM Movimento_Bomba_Cupom WHERE Empresa = " & Empresa & " AND Data = '2024-05-10 00:00:00'")
        Assert.Equal("1 1000 1150", String.Join(" | ", lLeituras.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDec(r(1)) & " " & CDec(r(2)))))
        Assert.Empty(Telas.Mensagens)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub BombasAlteradasGuardamOCombustivelEAIlhaDeCadaBico()
        Const lEmpresa As Short = 9500
        Executa("DELETE FROM Combustivel WHERE Empresa = " & lEmpresa)
        Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome, Ordem) VALUES (" & lEmpresa & ", 'G ', 'GASOLINA', 1), (" & lEmpresa & ", 'D ', 'DIESEL', 2)")
        Executa("DELETE FROM Bomba WHERE Empresa = " & lEmpresa)
        Executa("INSERT INTO Bomba (Empresa, Codigo, [Tipo de Combustivel], [Preco de Custo], [Preco de Venda], [Numero do Tanque], [Numero da Ilha]) VALUES (" & lEmpresa & ", 1, 'G ', 5, 5.9, 1, 1), (" & lEmpresa & ", 2, 'D ', 4, 4.9, 2, 2)")
        Executa("DELETE FROM Movimento_Bomba_Cupom WHERE Empresa = " & lEmpresa)
        Executa("INSERT INTO Movimento_Bomba_Cupom VALUES (" & lEmpresa & ", '2024-05-09 00:00:00', 1, 1, 999, 1, 'G ', 1, 5, 5.9, 900, 1000, 100), (" & lEmpresa & ", '2024-05-09 00:00:00', 1, 2, 999, 2, 'D ', 2, 4, 4.9, 500, 600, 100)")
        ' A shift of two nozzles, of two fuels and islands, altered and saved as it is.
        Dim lTela As Form = Telas.Inicia(Of MovimentoDiario)(lEmpresa)
        Telas.Clica(lTela, "btnAlterar")
        Telas.Clica(lTela, "btnOk")
        Dim lBicos As DataTable = Ambiente.Consulta("SELECT [Codigo da Bomba], [Tipo de Combustivel], [Numero da Ilha] FROM Movimento_Bomba_Cupom WHERE Empresa = " & lEmpresa & " ORDER BY 1")
        Assert.Equal("1 G 1 | 2 D 2", String.Join(" | ", lBicos.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & Trim(r(1)) & " " & r(2))))
        Assert.Empty(Telas.Mensagens)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub TransferenciaSeguinteTomaOPeriodoProposto()
        Produto(2041, "ITEM PISTA 2041", 1)
        Executa("INSERT OR IGNORE INTO TipoSubEstoque VALUES (1, 'DEPOSITO')")
        Executa("INSERT OR IGNORE INTO TipoSubEstoque VALUES (2, 'PISTA')")
        Executa("DELETE FROM SubEstoque WHERE Empresa = " & Empresa)
        Executa("INSERT INTO SubEstoque VALUES (" & Empresa & ", 2041, 1, 50), (" & Empresa & ", 2041, 2, 0)")
        Executa("DELETE FROM EstoquePadrao WHERE Empresa = " & Empresa)
        Executa("INSERT INTO EstoquePadrao VALUES (" & Empresa & ", 2041, 2, 10, '')")
        Executa("DELETE FROM Funcionario WHERE Empresa = " & Empresa)
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao) VALUES (" & Empresa & ", 7, 'FRENTISTA 2020', 'A')")
        Executa("DELETE FROM TransferenciaInternaEstoque WHERE Empresa = " & Empresa)
        Executa("INSERT INTO TransferenciaInternaEstoque VALUES (" & Empresa & ", '2024-05-09 00:00:00', 1, 1, 2, 2041, 7, 1, 4, 0)")
        ' The tab opens on the last transfer (period 1); Novo proposes period 1 of the next day.
        Dim lTela As Form = Diario(10)
        Telas.Clica(lTela, "btnNovo")
        Assert.Equal("1", Telas.Controle(lTela, "cboTransferenciaPeriodo").Text)
        Telas.Digita(lTela, "txtTransferenciaNumeroIlha", "1")
        Telas.Digita(lTela, "txtTransferenciaCodigoFuncionario", "7")
        CType(Telas.Controle(lTela, "cboTransferenciaFuncionario"), ComboBox).SelectedValue = 7S
        CType(Telas.Controle(lTela, "cboTransferenciaSubEstoqueSaida"), ComboBox).SelectedValue = 1S
        Dim lEntrada As ComboBox = CType(Telas.Controle(lTela, "cboTransferenciaSubEstoqueEntrada"), ComboBox)
        lEntrada.SelectedValue = 2S
        ' Leaving the entry sub-stock lists what it lacks of its standard.
        lEntrada.Focus()
        Telas.Controle(lTela, "btnOk").Focus()
        Application.DoEvents()
        Telas.Clica(lTela, "btnOk")
        Dim lTransferencia As DataTable = Ambiente.Consulta("SELECT Periodo, Quantidade FROM TransferenciaInternaEstoque WHERE Empresa = " & Empresa & " AND Data = '2024-05-10 00:00:00'")
        Assert.Equal("1 10", String.Join(" | ", lTransferencia.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & CDec(r(1)))))
        lTela.Close()
    End Sub

End Class
