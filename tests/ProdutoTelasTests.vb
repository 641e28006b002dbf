''' <summary>The product screens: the product, group, sub-group, rate and small registers, the
''' entry notes, shop places, purchase orders, the fuel price change through the automation, the
''' product search and the product reports, each driven as a person does and read back.</summary>
Public Class ProdutoTelasTests

    ''' <summary>
    ''' Every helper and test opens screens and looks rows up with this company, but the SQL
    ''' fixtures and checks below write 77 into their text, so changing the constant alone would
    ''' leave the screens reading a company that has none of those rows.
    ''' </summary>
    Private Const Empresa As Short = 77
    ''' <summary>
    ''' Shared page count: Previa resets it and adds one for each page it renders, and Imprime and
    ''' the tests read it after the click. Because it is Shared, it always holds the last preview
    ''' run by any test in this class.
    ''' </summary>
    Private Shared mPaginas As Integer

    Public Sub New()
        ' xUnit builds a new instance of the class for each test, so the environment is prepared
        ' again before every test, not once for the whole class.
        Ambiente.Prepara()
    End Sub

    ''' <summary>Opens a screen as the start does, for company 77 and a user of the highest level.</summary>
    Private Shared Function Abre(Of T As Form)() As T
        ' The global string is cleared so that a value an earlier test left there is not what this
        ' screen starts with.
        gString = ""
        Return Telas.Inicia(Of T)(Empresa)
    End Function

    Private Shared Sub Executa(ByVal pSQL As String)
        ' The statement itself is the assertion's message, so a failing insert or delete names the
        ' exact SQL that failed.
        Assert.True(New CadastroDLL.CConexao().ExecutaComandoSQLSemRetorno(pSQL, 30), pSQL)
    End Sub

    ''' <summary>A row of a code table, unless an earlier test left one of that code.</summary>
    Private Shared Sub Garante(ByVal pTabela As String, ByVal pCodigo As Integer, ByVal pNome As String)
        ' The row is inserted only when no row of that code exists, so tests that share a code,
        ' such as sub-stock type 1, can run in any order. An existing row keeps its own name: a
        ' second call with code 790 and another name finds a count of 1 and changes nothing.
        If CLng(Ambiente.Consulta("SELECT COUNT(*) FROM " & pTabela & " WHERE Codigo = " & pCodigo).Rows(0)(0)) = 0 Then Executa("INSERT INTO " & pTabela & " (Codigo, Nome) VALUES (" & pCodigo & ", '" & pNome & "')")
    End Sub

    ''' <summary>A product of company 77 with its stock quantity.</summary>
    Private Shared Sub NovoProduto(ByVal pCodigo As Integer, ByVal pNome As String, ByVal pGrupo As Short, ByVal pCusto As Decimal, ByVal pVenda As Decimal, ByVal pQuantidade As Decimal)
        ' Every product gets sub-group 1, rate 1, unit "UN" and empty fuel, barcode, NCM, ANP and
        ' CEST fields. Tests that choose a product by group or sub-group must make sure those rows
        ' exist.
        Assert.True(New CadastroDLL.cProduto With {.Codigo = pCodigo, .Nome = pNome, .Unidade = "UN", .CodigoGrupo = pGrupo, .CodigoSubGrupo = 1, .CodigoAliquota = 1, .PrecoCusto = pCusto,
                                                   .PrecoVenda = pVenda, .ExclusivoPosto = True, .TipoCombustivel = "", .CodigoBarra = "", .CodigoNCM = "", .CodigoANP = "", .CEST = ""}.Incluir(Empresa))
        ' A zero quantity skips the stock call entirely, so the product gets no stock entry from
        ' here. The price-book test relies on this to tell its two products apart.
        If pQuantidade <> 0 Then Assert.True(New CadastroDLL.cEstoque().Adicionar(Empresa, pCodigo, pQuantidade))
    End Sub

    ''' <summary>Types into a field as a person does: enters it, types and leaves it.</summary>
    Private Shared Sub Preenche(ByVal pTela As Form, ByVal pNome As String, ByVal pTexto As String)
        Dim lControle As Control = Telas.Controle(pTela, pNome)
        ' The field is focused first, and the events are pumped, so its Enter handlers run before
        ' the text changes, as they would for a person.
        lControle.Focus()
        Application.DoEvents()
        lControle.Text = pTexto
        ' SelectNextControl(forward, tab stops only, nested, wrap) moves the focus as Tab does.
        ' The field's Leave and Validating handlers then run, and that is where the screens act on
        ' the typed value.
        pTela.SelectNextControl(lControle, True, True, True, True)
        ' A second pump lets whatever the leaving set off, such as a lookup or reformatting,
        ' finish before the caller reads the screen.
        Application.DoEvents()
    End Sub

    ''' <summary>Types into a field and presses Enter, which the screen's KeyPress takes to move on.</summary>
    Private Shared Sub DigitaEnter(ByVal pTela As Form, ByVal pNome As String, ByVal pTexto As String)
        Dim lControle As Control = Telas.Controle(pTela, pNome)
        lControle.Focus()
        ' Unlike Preenche, the text is set without pumping events after the focus, and the field
        ' is not left. Only the Enter below moves on.
        lControle.Text = pTexto
        ' WM_CHAR (&H102) carrying 13 is passed straight to the control's protected WndProc
        ' through reflection. The screen's KeyPress handler then sees a typed Enter, which setting
        ' Text alone would never raise.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lControle, New Object() {Message.Create(lControle.Handle, &H102, New IntPtr(13), IntPtr.Zero)})
        Application.DoEvents()
    End Sub

    ''' <summary>Picks an item of a list, which then shows in the box (Mono leaves a box the screen
    ''' cleared blank when the item picked is the one already selected).</summary>
    Private Shared Sub Escolhe(ByVal pTela As Form, ByVal pCombo As String, ByVal pTexto As String)
        Dim lCombo As ComboBox = CType(Telas.Controle(pTela, pCombo), ComboBox)
        ' FindStringExact returns -1 when no item matches the text exactly, case aside.
        lCombo.SelectedIndex = lCombo.FindStringExact(pTexto)
        ' The assertion stops the test at a misspelt or missing item, before the Text line below
        ' could make the box show a name that is not selected.
        Assert.NotEqual(-1, lCombo.SelectedIndex)
        lCombo.Text = pTexto
        Application.DoEvents()
    End Sub

    ''' <summary>Answers a report's preview window: prints its document as a print run does (no
    ''' printer is installed), each page on a bitmap, counting the pages.</summary>
    Private Shared Function Previa(ByVal pJanela As Form) As DialogResult
        ' The cast expects a print preview dialog; any other window handed to this function throws
        ' here.
        Dim lDocumento As Printing.PrintDocument = CType(pJanela, PrintPreviewDialog).Document
        ' OnBeginPrint, OnPrintPage and OnEndPrint are protected, so they are reached through
        ' reflection by name. The report's own handlers then run in the same order as in a real
        ' print job.
        Dim lEvento As Action(Of String, EventArgs) = Sub(pNome, pArgumento) GetType(Printing.PrintDocument).GetMethod(pNome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lDocumento, New Object() {pArgumento})
        Dim lPagina As Printing.PrintPageEventArgs
        ' The count restarts for each preview, so a report printed twice in one test reports only
        ' its last run.
        mPaginas = 0
        lEvento("OnBeginPrint", New Printing.PrintEventArgs())
        Do
            mPaginas += 1
            ' Each page gets a fresh bitmap and Graphics. The margin rectangle is the page less
            ' 100 on every side: 827 - 200 = 627 wide and 1169 - 200 = 969 high.
            lPagina = New Printing.PrintPageEventArgs(Graphics.FromImage(New Bitmap(827, 1169)), New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), Nothing)
            lEvento("OnPrintPage", lPagina)
        Loop While lPagina.HasMorePages AndAlso mPaginas < 50
        lEvento("OnEndPrint", New Printing.PrintEventArgs())
        ' Cancel is the answer handed back for the preview window once its pages are drawn.
        Return DialogResult.Cancel
    End Function

    ''' <summary>Clicks a report's Imprimir, printing its preview, and gives the rows the report read.</summary>
    Private Shared Function Imprime(ByVal pTela As Form, Optional ByVal pCampo As String = "dataView") As DataView
        ' The reset means a preview that never opens leaves zero, and the assertion below fails
        ' instead of passing on an earlier test's count.
        mPaginas = 0
        ' Telas.Dialogo receives the window the screen opens; from here on, Previa answers it.
        Telas.Dialogo = AddressOf Previa
        Telas.Clica(pTela, "btnImprimir")
        ' At least one page proves the click reached the preview and printed. The screen's
        ' messages are joined into the failure text, so a report that refused to print shows why.
        Assert.True(mPaginas > 0, String.Join(" | ", Telas.Mensagens))
        ' The rows are read from the screen's private field by name. Reports keep them under
        ' different names (dataView, dvTabela, dvDescontos); a wrong name makes GetField return
        ' Nothing and GetValue throw.
        Return CType(pTela.GetType.GetField(pCampo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pTela), DataView)
    End Function

    <Fact>
    Public Sub CadastroDeProdutoGravaProdutoComEstoquePadraoETicketCar()
        Executa("INSERT INTO Grupo (Codigo, Nome) VALUES (701, 'GRUPO TELA 701')")
        Executa("INSERT INTO Sub_Grupo (Codigo, Nome) VALUES (701, 'SUBGRUPO TELA 701')")
        Executa("INSERT INTO Aliquota ([Serie ECF], Codigo, Nome) VALUES ('ECF701', 701, 'ALIQ TELA 701')")
        Executa("INSERT INTO TicketCarProduto (Codigo, Nome) VALUES (701, 'TCS TELA 701')")
        ' The stock grid below needs at least one sub-stock type to give it a first row.
        Garante("TipoSubEstoque", 1, "LOJA")
        ' New codes follow the highest one below 9000: this test's range.
        NovoProduto(7500, "PRODUTO ANTERIOR", 1, 2, 3, 0)
        Dim lTela As cadastro_produto = Abre(Of cadastro_produto)()
        Telas.Clica(lTela, "btnNovo")
        ' Novo fills the code field with the next code. The test reads it there rather than fixing
        ' one, and uses it for every lookup afterwards.
        Dim lCodigo As Integer = CInt(Telas.Controle(lTela, "txt_codigo").Text)
        Telas.Digita(lTela, "txt_nome", "PRODUTO TELA")
        Telas.Digita(lTela, "txt_unidade", "UN")
        Escolhe(lTela, "cboGrupo", "GRUPO TELA 701")
        Escolhe(lTela, "cboSubGrupo", "SUBGRUPO TELA 701")
        Escolhe(lTela, "cboAliquota", "ALIQ TELA 701")
        Escolhe(lTela, "cboTCS", "TCS TELA 701")
        ' Prices are typed with a decimal comma, as the screens read them, and the field is left
        ' so the screen takes the value.
        Preenche(lTela, "txt_preco_custo", "2,50")
        Preenche(lTela, "txt_preco_venda", "4,00")
        Dim lPadrao As DataGrid = CType(Telas.Controle(lTela, "dtgEstoque"), DataGrid)
        lPadrao.Item(0, 2) = 6
        Telas.Clica(lTela, "btnOk")
        Dim lProduto As New CadastroDLL.cProduto
        Assert.True(lProduto.LocalizarCodigo(lCodigo))
        Assert.Equal("PRODUTO TELA", lProduto.Nome)
        Assert.Equal(701S, lProduto.CodigoAliquota)
        Assert.Equal(4D, lProduto.PrecoVenda)
        ' The standard stock is stored per company, product and sub-stock type, so the quantity 6
        ' is looked up with all three.
        Assert.Equal(6D, Ambiente.Consulta("SELECT Quantidade FROM EstoquePadrao WHERE Empresa = 77 AND [Codigo do Produto] = " & lCodigo & " AND [Codigo do Tipo do SubEstoque] = " & lPadrao.Item(0, 0)).Rows(0)(0))
        Dim lTicketCar As New CadastroDLL.cTicketCarDePara
        Assert.True(lTicketCar.LocalizarCodigo(lCodigo))
        Assert.Equal(701, lTicketCar.CodigoTCS)
        ' The saved product comes back on the screen with its group and TicketCar product.
        Assert.Equal("GRUPO TELA 701", Telas.Controle(lTela, "cboGrupo").Text)
        Assert.Equal("TCS TELA 701", Telas.Controle(lTela, "cboTCS").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ProdutoComEstoqueNaoSeExclui()
        ' The product is created with a stock of 3, so the first delete must be refused.
        NovoProduto(7001, "PRODUTO COM ESTOQUE", 1, 2, 3, 3)
        Dim lTela As Form = Abre(Of cadastro_produto)()
        ' The code is typed and the field left, which loads the product that Excluir then acts on.
        Preenche(lTela, "txt_codigo", "7001")
        Telas.Clica(lTela, "btnExcluir")
        Assert.Contains("Produto tem Estoque", String.Join(" | ", Telas.Mensagens))
        Assert.True(New CadastroDLL.cProduto().LocalizarCodigo(7001))
        ' Subtracting the same 3 brings the stock to zero. The second delete on the same open
        ' screen then goes through.
        Assert.True(New CadastroDLL.cEstoque().Subtrair(Empresa, 7001, 3))
        Telas.Clica(lTela, "btnExcluir")
        Assert.False(New CadastroDLL.cProduto().LocalizarCodigo(7001))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ProdutoDeConsumoGravaTipoEPrecoDeVendaIgualAoCusto()
        Executa("INSERT INTO Grupo (Codigo, Nome) VALUES (702, 'GRUPO TELA 702')")
        Executa("INSERT INTO Sub_Grupo (Codigo, Nome) VALUES (702, 'SUBGRUPO TELA 702')")
        Executa("INSERT INTO Aliquota ([Serie ECF], Codigo, Nome) VALUES ('ECF702', 702, 'ALIQ TELA 702')")
        Executa("INSERT INTO ProdutoTipo (Codigo, Nome) VALUES (702, 'TIPO TELA 702')")
        Dim lTela As Form = Abre(Of CadastroProdutoConsumoImob)()
        Telas.Clica(lTela, "btnNovo")
        Dim lCodigo As Integer = CInt(Telas.Controle(lTela, "txt_codigo").Text)
        Telas.Digita(lTela, "txt_nome", "MESA TELA")
        Telas.Digita(lTela, "txt_unidade", "UN")
        Escolhe(lTela, "cboGrupo", "GRUPO TELA 702")
        Escolhe(lTela, "cboSubGrupo", "SUBGRUPO TELA 702")
        Escolhe(lTela, "cboAliquota", "ALIQ TELA 702")
        Escolhe(lTela, "cboTipoProduto", "TIPO TELA 702")
        Preenche(lTela, "txt_preco_custo", "150")
        Telas.Clica(lTela, "btnOk")
        Dim lProduto As New CadastroDLL.cProduto
        Assert.True(lProduto.LocalizarCodigo(lCodigo))
        Assert.Equal(702S, lProduto.TipoProduto)
        Assert.Equal(150D, lProduto.PrecoVenda)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastrosDeTipoDeProdutoSubEstoqueELocalizacaoGravamCodigoENome()
        ' The three screens share BaseCadastro, so one loop drives each through Novo, a name and
        ' Ok, with the name built from each screen's entity name.
        For Each lTela As BaseCadastro In New BaseCadastro() {Abre(Of CadastroProdutoTipo)(), Abre(Of CadastroTipoSubEstoque)(), Abre(Of CadastroLocalizacaoProduto)()}
            Telas.Clica(lTela, "btnNovo")
            Dim lCodigo As Short = CShort(Telas.Controle(lTela, "txtCodigo").Text)
            Telas.Digita(lTela, "txtNome", "TELA " & lTela.lNomeEntidade)
            Telas.Clica(lTela, "btnOk")
            ' TabelaCadastro is held as Object, and LocalizarCodigo and Nome are resolved late, at
            ' run time, on whatever table class the screen uses.
            Dim lTabela As Object = lTela.TabelaCadastro
            Assert.True(lTabela.LocalizarCodigo(lCodigo))
            Assert.Equal("TELA " & lTela.lNomeEntidade, lTabela.Nome)
            lTela.Close()
        Next
    End Sub

    <Fact>
    Public Sub CadastroBaseGravaCodigoComSeparadorDeMilhar()
        ' Past code 999 Novo shows the next code as "9.200".
        Garante("LocalizacaoProduto", 9199, "LOCAL 9199")
        Dim lTela As BaseCadastro = Abre(Of CadastroLocalizacaoProduto)()
        Telas.Clica(lTela, "btnNovo")
        ' CShort reads "9.200" in the current culture, the same one that reads "2,50" as 2.5,
        ' where the dot groups thousands; the text becomes 9200.
        Dim lCodigo As Short = CShort(Telas.Controle(lTela, "txtCodigo").Text)
        Telas.Digita(lTela, "txtNome", "LOCAL MILHAR")
        Telas.Clica(lTela, "btnOk")
        Dim lTabela As Object = lTela.TabelaCadastro
        Assert.True(lTabela.LocalizarCodigo(lCodigo))
        Assert.Equal("LOCAL MILHAR", lTabela.Nome)
        lTela.Close()
        ' Both the 9199 row and the new one are removed, so a later Novo on this table does not
        ' start above them.
        Executa("DELETE FROM LocalizacaoProduto WHERE Codigo IN (9199, " & lCodigo & ")")
    End Sub

    <Fact>
    Public Sub CadastroDeGrupoGravaCfopCstEAliquotas()
        ' New codes follow the highest one: this test's range.
        Garante("Grupo", 790, "GRUPO ANTERIOR")
        Dim lTela As Form = Abre(Of cadastro_grupo)()
        Telas.Clica(lTela, "btnNovo")
        Dim lCodigo As Short = CShort(Telas.Controle(lTela, "txtCodigo").Text)
        Telas.Digita(lTela, "txtNome", "GRUPO NOVO TELA")
        ' Each pair is a field name and its text; the CFOP and CST codes are typed without leaving
        ' their fields.
        For Each lCampo As String() In {({"txtCfopEntrada", "1102"}), ({"txtCfopSaida", "5102"}), ({"txtCstIcmsEntrada", "060"}), ({"txtCstIcmsSaida", "060"}),
                                         ({"txtCstCofinsEntrada", "50"}), ({"txtCstCofinsSaida", "01"}), ({"txtCstPisEntrada", "50"}), ({"txtCstPisSaida", "01"})}
            Telas.Digita(lTela, lCampo(0), lCampo(1))
        Next
        ' The rates are typed and their fields left, with a decimal comma: "7,6" is saved as 7.6
        ' and "1,65" as 1.65.
        Preenche(lTela, "txtAliquotaCofins", "7,6")
        Preenche(lTela, "txtAliquotaPis", "1,65")
        Telas.Clica(lTela, "btnOk")
        Dim lGrupo As New CadastroDLL.cGrupo
        Assert.True(lGrupo.LocalizarCodigo(lCodigo))
        Assert.Equal("5102", lGrupo.CfopSaida)
        Assert.Equal(7.6D, lGrupo.AliquotaCofins)
        Assert.Equal(1.65D, lGrupo.AliquotaPis)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroDeSubGrupoGravaEMostraNaGrade()
        ' A row of this code keeps the grid from being empty when the screen opens.
        Garante("Sub_Grupo", 799, "SUBGRUPO DA GRADE")
        Dim lTela As Form = Abre(Of cadastro_sub_grupo)()
        Telas.Clica(lTela, "btnNovo")
        Dim lCodigo As Short = CShort(Telas.Controle(lTela, "txtCodigo").Text)
        Telas.Digita(lTela, "txtNome", "SUBGRUPO NOVO TELA")
        Telas.Clica(lTela, "btnOk")
        Assert.True(New CadastroDLL.cSubGrupo().LocalizarCodigo(lCodigo))
        ' The grid, filled again after the save, keeps its two columns.
        Assert.Equal(2, CType(Telas.Controle(lTela, "dgDados"), DataGrid).VisibleColumnCount)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroDeAliquotaGravaPelaSerieDaEcf()
        Dim lTela As Form = Abre(Of cadastro_aliquota)()
        Telas.Clica(lTela, "btnNovo")
        Telas.Digita(lTela, "txtSerieECF", "ECF703")
        Preenche(lTela, "txtCodigo", "703")
        Telas.Digita(lTela, "txtCodigoFiscal", "T03")
        Telas.Digita(lTela, "txtNome", "ICMS TELA")
        Preenche(lTela, "txtAliquota", "18")
        Telas.Clica(lTela, "btnOk")
        Dim lAliquota As New CadastroDLL.cAliquota
        Assert.True(lAliquota.LocalizarCodigo("ECF703", 703S))
        Assert.Equal("T03", lAliquota.CodigoFiscal)
        Assert.Equal(18D, lAliquota.Aliquota)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EntradaDeProdutoSomaAoEstoqueERateiaODescontoNoCusto()
        Garante("TipoSubEstoque", 1, "LOJA")
        Executa("INSERT INTO Fornecedor (Empresa, Codigo, Nome) VALUES (77, 701, 'FORNECEDOR ENTRADA')")
        NovoProduto(7101, "PRODUTO ENTRADA A", 1, 2, 4, 0)
        NovoProduto(7102, "PRODUTO ENTRADA B", 1, 3, 5, 0)
        Dim lTela As Form = Abre(Of MovimentoEntradaProduto)()
        Telas.Clica(lTela, "btnNovo")
        Preenche(lTela, "txtDataEntrada", "10032026")
        Preenche(lTela, "txtNumeroDocumento", "7001")
        Escolhe(lTela, "cboTipoEntrada", "1-Normal")
        ' The sub-stock is chosen by its value, a Short, rather than by its text.
        CType(Telas.Controle(lTela, "cboSubEstoque"), ComboBox).SelectedValue = 1S
        Escolhe(lTela, "cboFornecedor", "FORNECEDOR ENTRADA")
        Dim lGrade As DataGrid = CType(Telas.Controle(lTela, "dtgDados"), DataGrid)
        For Each lItem As Decimal() In {New Decimal() {7101, 2.5D, 10}, New Decimal() {7102, 3, 5}}
            ' Items go straight into the grid's DataView. Both product-code columns are set, and
            ' the line total is computed here as price times quantity.
            Dim lLinha As DataRowView = CType(lGrade.DataSource, DataView).AddNew()
            lLinha("Codigo do Produto") = lItem(0)
            lLinha("CodigoProduto") = lItem(0)
            lLinha("PrecoCusto") = lItem(1)
            lLinha("Quantidade") = lItem(2)
            lLinha("TotalCusto") = lItem(1) * lItem(2)
            lLinha.EndEdit()
        Next
        ' Moving the current cell to row 1, column 4 makes the grid leave the edited row, and the
        ' screen then sums the items: 2.5 x 10 + 3 x 5 = 40.
        lGrade.CurrentCell = New DataGridCell(1, 4)
        Application.DoEvents()
        Assert.Equal("40,00", Telas.Controle(lTela, "txtTotalProduto").Text)
        ' A discount of 4 is 10% of the 40, so the note's total must be 40 - 4 = 36.
        Preenche(lTela, "txtDesconto", "4")
        ' The note's total must be the products' less the discount.
        Preenche(lTela, "txtTotalNota", "40")
        Telas.Clica(lTela, "btnOk")
        Assert.Contains("O Valor total deve ser: 36,00", String.Join(" | ", Telas.Mensagens))
        ' The refused save writes no header, so nothing of document 7001 exists yet.
        Assert.False(New CadastroDLL.cEntradaProdutoCabecalho().LocalizarCodigo(Empresa, #3/10/2026#, "7001"))
        Preenche(lTela, "txtTotalNota", "36")
        Telas.Clica(lTela, "btnOk")
        Dim lEstoque As New CadastroDLL.cEstoque
        Assert.True(lEstoque.LocalizarCodigo(Empresa, 7101))
        Assert.Equal(10D, lEstoque.Quantidade)
        Dim lItens As DataTable = Ambiente.Consulta("SELECT [Preco de Custo], [Tipo da Entrada] FROM Entrada_Produto WHERE Empresa = 77 AND [Numero do Documento] = '7001' ORDER BY [Codigo do Produto]")
        ' The discount is spread in proportion to value: each cost drops by 10%, so 2.5 becomes
        ' 2.25 and 3 becomes 2.7.
        Assert.Equal(2.25D, lItens.Rows(0)(0))
        Assert.Equal(2.7D, lItens.Rows(1)(0))
        ' "1-Normal" chosen in the list is stored as its leading "1".
        Assert.Equal("1", lItens.Rows(0)(1))
        Dim lProduto As New CadastroDLL.cProduto
        Assert.True(lProduto.LocalizarCodigo(7102))
        ' The entry also rewrites the product's own cost with the discounted 2.7.
        Assert.Equal(2.7D, lProduto.PrecoCusto)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LocalizacaoDeProdutoGravaOsProdutosDoLugar()
        Executa("INSERT INTO LocalizacaoProduto (Codigo, Nome) VALUES (711, 'PRATELEIRA TELA')")
        NovoProduto(7111, "PRODUTO PRATELEIRA A", 1, 2, 4, 0)
        NovoProduto(7112, "PRODUTO PRATELEIRA B", 1, 2, 4, 0)
        Dim lTela As Form = Abre(Of MovimentoLocalizacaoProduto)()
        Telas.Clica(lTela, "btnNovo")
        Escolhe(lTela, "cboLocalizacao", "PRATELEIRA TELA")
        Dim lLinhas As DataView = CType(CType(Telas.Controle(lTela, "dtgDados"), DataGrid).DataSource, DataView)
        For Each lCodigo As Integer In {7111, 7112}
            Dim lLinha As DataRowView = lLinhas.AddNew()
            lLinha("Codigo do Produto") = lCodigo
            lLinha("CodigoProduto") = lCodigo
            lLinha.EndEdit()
        Next
        Telas.Clica(lTela, "btnOk")
        ' COUNT(*) comes back as a Long, hence 2L: one row for each product added to the grid.
        Assert.Equal(2L, Ambiente.Consulta("SELECT COUNT(*) FROM MovimentoLocalizacaoProduto WHERE Empresa = 77 AND [Codigo da Localizacao] = 711").Rows(0)(0))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub OrdemDeCompraGravaFornecedorEProdutoPelosCodigos()
        Executa("INSERT INTO Fornecedor (Empresa, Codigo, Nome) VALUES (77, 721, 'FORNECEDOR ORDEM'), (77, 722, 'A FORNECEDOR 722')")
        NovoProduto(7121, "PRODUTO ORDEM", 1, 2, 4, 0)
        NovoProduto(7122, "A PRODUTO 7122", 1, 2, 4, 0)
        Dim lTela As Form = Abre(Of MovimentoOrdemCompra)()
        Telas.Clica(lTela, "btnNovo")
        ' The order number Novo shows is read back, and the order is looked up by it later.
        Dim lNumero As Integer = CInt(Telas.Controle(lTela, "txtNumeroOrdem").Text)
        Preenche(lTela, "txtData", "12032026")
        DigitaEnter(lTela, "txtCodigoFornecedor", "721")
        DigitaEnter(lTela, "txtCodigoProduto", "7121")
        Telas.Digita(lTela, "txtUnidade", "CX")
        Preenche(lTela, "txtQuantidade", "12")
        Preenche(lTela, "txtValorUnitario", "3,50")
        Preenche(lTela, "txtDataVencimento1", "12042026")
        Telas.Digita(lTela, "txtNomeComprador", "JOAO")
        Telas.Clica(lTela, "btnOk")
        Dim lOrdem As New CadastroDLL.cOrdemCompra
        Assert.True(lOrdem.LocalizarCodigo(Empresa, lNumero))
        Assert.Equal("FORNECEDOR ORDEM", lOrdem.NomeFornecedor)
        Assert.Equal(7121, lOrdem.CodigoProduto)
        ' The purchase value is quantity times unit price: 12 x 3,50 = 42.
        Assert.Equal(42D, lOrdem.ValorCompra)
        Assert.Equal(#4/12/2026#, lOrdem.DataVencimento1)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub OrdemDeCompraPassaDoFornecedorAchadoAoCodigoDoProduto()
        Executa("INSERT INTO Fornecedor (Empresa, Codigo, Nome) VALUES (77, 723, 'FORNECEDOR 723')")
        ' The start prepares the screens' focus for Mono.
        MenuPersonalizado.PreparaGrades()
        Dim lTela As Form = Abre(Of MovimentoOrdemCompra)()
        Telas.Clica(lTela, "btnNovo")
        DigitaEnter(lTela, "txtCodigoFornecedor", "723")
        ' The code found jumps past the supplier list to the product code, where the next code is typed.
        Assert.Equal("txtCodigoProduto FORNECEDOR 723", lTela.ActiveControl.Name & " " & Telas.Controle(lTela, "cboFornecedor").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub PrecoDoCombustivelMudaPelaAutomacaoNaBombaENoEstoque()
        ' Configuration with one nozzle and a typing release for the day are rows the price-change
        ' screen works with.
        Executa("INSERT INTO Configuracao (Empresa, [Quantidade de Bico]) VALUES (77, 1)")
        Executa("INSERT INTO LiberacaoDigitacao (Empresa, Tipo, [Data Inicial], [Data Final], [Periodo Inicial], [Periodo Final]) VALUES (77, 2, '01/07/2026', '01/07/2026', 1, 1)")
        Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome) VALUES (77, 'D8', 'DIESEL TELA')")
        NovoProduto(7491, "DIESEL TELA", 4, 4, 5, 0)
        ' Pump 1 sells fuel D8 at 5 and is tied to product 7491, so a new price must reach both
        ' the pump and that product's stock.
        Executa("INSERT INTO Bomba (Empresa, Codigo, [Tipo de Combustivel], [Preco de Custo], [Preco de Venda], [Numero do Tanque], [Numero da Ilha], [Tipo de Preco], [Codigo do Produto]) VALUES (77, 1, 'D8', 4, 5, 1, 1, 'V', 7491)")
        ChamaDrive()
        ' The automation brand is written into the INI file that ChamaDrive set up; the Finally
        ' block clears it again.
        WriteINI("CUPOM FISCAL", "Marca da Automacao", "EZTECH", gNomeArquivoINI)
        ' The automation program's part: it takes up each request and approves it.
        Dim lAutomacao As New Timer With {.Interval = 100}
        ' A Windows Forms timer ticks only while the message loop runs, so these approvals happen
        ' while the screen waits and pumps events. Every request still without a message is marked
        ' analysed and approved with "OK".
        AddHandler lAutomacao.Tick, Sub() Executa("UPDATE SolicitacaoFuncaoAutomacao SET [Hora da Analise] = '12:00:00', [Hora da Aprovacao] = '12:00:01', Mensagem = 'OK' WHERE Mensagem = ''")
        Try
            Dim lTela As Form = Abre(Of MovAlteraPrecoAutomacao)()
            Escolhe(lTela, "cboCombustivel", "DIESEL TELA - A VISTA")
            Preenche(lTela, "cboCombustivel", "DIESEL TELA - A VISTA")
            ' The pump's sale price of 5 is shown with four decimals.
            Assert.Equal("5,0000", Telas.Controle(lTela, "txtPrecoAtual").Text)
            Preenche(lTela, "txtPrecoNovo", "5,2")
            ' The timer starts only now, just before Ok sends the request.
            lAutomacao.Start()
            Telas.Clica(lTela, "cmd_ok")
            Assert.Contains("Concluído em sua plenitude", String.Join(" | ", Telas.Mensagens))
            Dim lBomba As New CadastroDLL.cBomba
            Assert.True(lBomba.LocalizarCodigo(Empresa, 1S))
            Assert.Equal(5.2D, lBomba.PrecoVenda)
            Dim lEstoque As New CadastroDLL.cEstoque
            Assert.True(lEstoque.LocalizarCodigo(Empresa, 7491))
            Assert.Equal(5.2D, lEstoque.PrecoVenda)
            lTela.Close()
        Finally
            ' Finally stops the timer and clears the INI key even when an assertion fails, so
            ' later tests see no automation.
            lAutomacao.Dispose()
            WriteINI("CUPOM FISCAL", "Marca da Automacao", "", gNomeArquivoINI)
        End Try
    End Sub

    <Fact>
    Public Sub PesquisaDeProdutoDevolveOEscolhidoAoCadastro()
        Garante("Grupo", 781, "GRUPO CONSULTA")
        ' NovoProduto puts every product in sub-group 1, so that row is ensured too.
        Garante("Sub_Grupo", 1, "GERAL")
        NovoProduto(7481, "PRODUTO DA CONSULTA", 781, 2, 3, 0)
        Dim lTela As Form = Abre(Of cadastro_produto)()
        Telas.Dialogo = Function(pConsulta As Form) As DialogResult
                            ' The search window is filled as a person would: field Nome, operator
                            ' Semelhante, part of the name. Then Ok runs the search, and a double
                            ' click on the result takes the row.
                            CType(Telas.Controle(pConsulta, "cbo_campo"), ComboBox).SelectedItem = "Nome"
                            CType(Telas.Controle(pConsulta, "cbo_operador"), ComboBox).SelectedItem = "Semelhante"
                            Telas.Controle(pConsulta, "txt_condicao").Text = "DA CONSULTA"
                            Telas.Clica(pConsulta, "cmd_ok")
                            CliqueDuplo(Telas.Controle(pConsulta, "dgDados"))
                            Return DialogResult.OK
                        End Function
        Telas.Clica(lTela, "btnPesquisa")
        ' The chosen product comes back into the product screen's code and name fields.
        Assert.Equal("7481", Telas.Controle(lTela, "txt_codigo").Text)
        Assert.Equal("PRODUTO DA CONSULTA", Telas.Controle(lTela, "txt_nome").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub RelacaoDeGruposLeSoOGrupoEscolhido()
        Call New CadastroDLL.cGrupo With {.Codigo = 731, .Nome = "GRUPO RELATORIO", .CfopEntrada = "1102", .CfopSaida = "5102", .CstEntrada = "060", .CstSaida = "060", .CstCofinsEntrada = "50",
                                          .CstCofinsSaida = "01", .AliquotaCofins = 7.6D, .CstPisEntrada = "50", .CstPisSaida = "01", .AliquotaPis = 1.65D}.Incluir()
        Dim lTela As Form = Abre(Of EmissaoGrupo)()
        Escolhe(lTela, "cboGrupo", "GRUPO RELATORIO")
        Dim lLinhas As DataView = Imprime(lTela)
        ' One row shows the report read only the group chosen in the list, not every group.
        Assert.Equal(1, lLinhas.Count)
        Assert.Equal(7.6D, lLinhas(0)("Aliquota COFINS"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LivroDePrecosLeOsProdutosComEstoqueDoGrupo()
        Garante("Grupo", 741, "GRUPO LIVRO")
        ' Only 7411 has stock (5); 7412 is made with none. A single row, priced 3.5, shows that
        ' products without stock are left out.
        NovoProduto(7411, "LIVRO COM ESTOQUE", 741, 2, 3.5D, 5)
        NovoProduto(7412, "LIVRO SEM ESTOQUE", 741, 2, 4, 0)
        Dim lTela As Form = Abre(Of EmissaoLivroPreco)()
        Escolhe(lTela, "cboGrupo", "GRUPO LIVRO")
        Escolhe(lTela, "cboSubGrupo", "Todos os SubGrupos")
        Dim lLinhas As DataView = Imprime(lTela)
        Assert.Equal(1, lLinhas.Count)
        Assert.Equal(3.5D, lLinhas(0)("Preco de Venda"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub InventarioContabilLeOEstoqueDaDataAoCusto()
        Garante("Grupo", 742, "GRUPO INVENTARIO")
        NovoProduto(7421, "INVENTARIO A", 742, 2, 3, 0)
        ' The stock at the date has cost 2.5 and sale 4. Choosing "1 - Custo" must give 2.5 as the
        ' unit value.
        Executa("INSERT INTO Estoque2 (Empresa, Data, [Codigo do Produto2], Quantidade, [Preco de Custo], [Preco de Venda]) VALUES (77, '31/12/2026', 7421, 10, 2.5, 4)")
        Dim lTela As Form = Abre(Of EmissaoInventarioContabil)()
        Preenche(lTela, "txtDataEmissao", "31122026")
        Escolhe(lTela, "cboTipoPreco", "1 - Custo")
        Escolhe(lTela, "cboGrupo", "GRUPO INVENTARIO")
        Dim lLinhas As DataView = Imprime(lTela, "dvTabela")
        Assert.Equal(1, lLinhas.Count)
        Assert.Equal(2.5D, lLinhas(0)("Valor Unitario"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DiferencaDeInventarioLeOsProdutosDoGrupo()
        Garante("Grupo", 743, "GRUPO DIFERENCA")
        NovoProduto(7431, "DIFERENCA A", 743, 2, 3, 0)
        ' Two inventories (type 3) of 10 and 11 surround one normal entry (type 1) of 5 inside the
        ' chosen dates.
        Executa("INSERT INTO Entrada_Produto (Empresa, [Data da Entrada], [Numero do Documento], [Codigo do Produto], [Tipo da Entrada], Quantidade) VALUES " &
                "(77, '01/11/2026', 'INV1', 7431, '3', 10), (77, '10/11/2026', 'NF1', 7431, '1', 5), (77, '30/11/2026', 'INV2', 7431, '3', 11)")
        Dim lTela As Form = Abre(Of EmissaoDiferencaInventario)()
        Preenche(lTela, "txtDataInicial", "01112026")
        Preenche(lTela, "txtDataFinal", "30112026")
        Escolhe(lTela, "cboGrupo", "GRUPO DIFERENCA")
        ' Only the first row's code is checked: the group's product is in the report.
        Assert.Equal(7431, Imprime(lTela)(0)("Codigo"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub LucroBrutoImprimeCombustivelEProdutosDoPeriodo()
        Garante("Grupo", 744, "AAA GRUPO LUCRO")
        NovoProduto(7441, "LUCRO A", 744, 2, 3, 0)
        Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome) VALUES (77, 'G7', 'GASOLINA TELA')")
        ' The first month has a fuel sale from the pump's movement and a product sale from the
        ' lubricant movement. Imprime asserts only that at least one page printed.
        Executa("INSERT INTO Movimento_Bomba (Empresa, Data, Periodo, SubCaixa, [Codigo da Bomba], [Tipo de Combustivel], [Preco de Custo], [Preco de Venda], [Quantidade da Saida]) VALUES (77, '05/10/2026', 1, 1, 1, 'G7', 5, 6, 100)")
        Executa("INSERT INTO Movimento_Lubrificante (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario], Quantidade, [Valor Custo], [Valor Venda], [Valor Total]) VALUES (77, '05/10/2026', 1, 1, 1, 1, 7441, 1, 4, 2, 3, 12)")
        Dim lTela As Form = Abre(Of EmissaoLucroBrutoVenda)()
        Preenche(lTela, "txtDataInicial", "01102026")
        Preenche(lTela, "txtDataFinal", "31102026")
        Imprime(lTela)
        ' A month with products sold but no fuel, one group given away for nothing.
        Garante("Grupo", 393, "AAA GRUPO LUCRO BRINDE")
        NovoProduto(9301, "LUCRO BRINDE", 393, 2, 0, 0)
        ' The second month has a normal sale and a sale at zero value of the zero-priced product,
        ' with no fuel row at all.
        Executa("INSERT INTO Movimento_Lubrificante (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario], Quantidade, [Valor Custo], [Valor Venda], [Valor Total]) VALUES (77, '05/02/2029', 1, 1, 1, 1, 7441, 1, 4, 2, 3, 12), (77, '05/02/2029', 1, 1, 1, 1, 9301, 1, 1, 2, 0, 0)")
        Preenche(lTela, "txtDataInicial", "01022029")
        Preenche(lTela, "txtDataFinal", "28022029")
        Dim lErro As Exception = Nothing
        ' Previa runs inside the dialog callback. Catching here turns an exception from the
        ' report's handlers into a plain assertion on lErro, and the preview still answers Cancel.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            Try
                                Return Previa(pJanela)
                            Catch ex As Exception
                                lErro = ex
                                Return DialogResult.Cancel
                            End Try
                        End Function
        Telas.Clica(lTela, "btnImprimir")
        Assert.Null(lErro)
        ' The month prints on exactly one page.
        Assert.Equal(1, mPaginas)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ComissaoDeVendaLeAsVendasDoFuncionario()
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Cargo, Situacao) VALUES (77, 751, 'VENDEDOR TELA', 'FRENTISTA', 'A')")
        NovoProduto(7451, "COMISSAO A", 1, 2, 10, 0)
        Executa("INSERT INTO Movimento_Lubrificante (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario], Quantidade, [Valor Custo], [Valor Venda], [Valor Total]) VALUES (77, '05/09/2026', 1, 1, 1, 1, 7451, 751, 3, 2, 10, 30)")
        Dim lTela As Form = Abre(Of EmissaoComissaoVenda)()
        Preenche(lTela, "txtDataInicial", "01092026")
        Preenche(lTela, "txtDataFinal", "30092026")
        Escolhe(lTela, "cboFuncionario", "VENDEDOR TELA")
        Dim lLinhas As DataView = Imprime(lTela)
        Assert.Equal(1, lLinhas.Count)
        ' The value read is the stored total of the sale: 3 x 10 = 30.
        Assert.Equal(30D, CDec(lLinhas(0)("ValorTotal")))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EspelhoDeNotaImprimeUmaPaginaPorNotaMarcadaDaData()
        Executa("INSERT INTO Fornecedor (Empresa, Codigo, Nome) VALUES (77, 761, 'FORNECEDOR ESPELHO')")
        NovoProduto(7461, "ESPELHO A", 1, 2, 3, 0)
        ' Each note gets a header and one item, both for the same date, so the report has two
        ' notes to mark.
        For Each lNota As String In {"E1", "E2"}
            Assert.True(New CadastroDLL.cEntradaProdutoCabecalho With {.Empresa = Empresa, .DataEntrada = #8/20/2026#, .NumeroDocumento = lNota, .CodigoFornecedor = 761, .TipoEntrada = "1",
                                                                       .SubEstoque = 1, .TotalProduto = 20, .TotalNota = 20, .DataDigitacao = #8/20/2026#, .CodigoUsuario = 1, .Observacao = ""}.Incluir())
            Assert.True(New CadastroDLL.cEntradaProduto With {.Empresa = Empresa, .DataEntrada = #8/20/2026#, .NumeroDocumento = lNota, .CodigoProduto = 7461, .TipoEntrada = "1", .CodigoFornecedor = 761,
                                                              .SubEstoque = 1, .CustoUnitarioBruto = 2, .PrecoCusto = 2, .Quantidade = 10, .TotalCusto = 20, .DataDigitacao = #8/20/2026#, .CodigoUsuario = 1, .Observacao = ""}.Incluir())
        Next
        Dim lTela As Form = Abre(Of EmissaoEspelhoNfProduto)()
        ' Another date than the one the screen opened with fills the grid again.
        Preenche(lTela, "txtDataEmissao", "20082026")
        ' MarcaTudo marks every note of the date in the grid, and one page is printed for each
        ' marked note.
        Telas.Clica(lTela, "btnMarcaTudo")
        Imprime(lTela)
        Assert.Equal(2, mPaginas)
        ' A stock adjustment at zero cost prints without a margin.
        NovoProduto(7462, "ESPELHO B", 1, 2, 3, 1)
        ' A type "2" entry at zero cost and zero total on the next day is the only note of that
        ' date.
        Assert.True(New CadastroDLL.cEntradaProduto With {.Empresa = Empresa, .DataEntrada = #8/21/2026#, .NumeroDocumento = "E3", .CodigoProduto = 7462, .TipoEntrada = "2", .CodigoFornecedor = 761,
                                                          .SubEstoque = 1, .CustoUnitarioBruto = 0, .PrecoCusto = 0, .Quantidade = 10, .TotalCusto = 0, .DataDigitacao = #8/21/2026#, .CodigoUsuario = 1, .Observacao = ""}.Incluir())
        Preenche(lTela, "txtDataEmissao", "21082026")
        Telas.Clica(lTela, "btnMarcaTudo")
        Imprime(lTela)
        ' One marked note gives one page, even with a zero cost.
        Assert.Equal(1, mPaginas)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub DescontoPersonalizadoLeOsDescontosDosClientes()
        Executa("INSERT INTO Cliente (Codigo, [Razao Social]) VALUES (77077, 'CLIENTE DESCONTO TELA')")
        NovoProduto(7471, "DESCONTO A", 1, 2, 3, 0)
        Executa("INSERT INTO Movimento_Desconto_Personalizado ([Codigo do Cliente], [Codigo do Produto], [Percentual a Descontar], [Valor a Descontar], Desconto, [Preco Fixo], [Preco para ECF]) VALUES (77077, 7471, 5, 0, 1, 0, 0)")
        Dim lTela As Form = Abre(Of EmissaoDescontoPersonalizado)()
        Dim lLinhas As DataView = Imprime(lTela, "dvDescontos")
        ' The report reads every client's discounts, so the view is narrowed to this client before
        ' its first row is read.
        lLinhas.RowFilter = "[Codigo do Cliente] = 77077"
        Assert.Equal("DESCONTO A", lLinhas(0)("Nome"))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub OrdemDeCompraPesquisadaPeloNumeroMostraAOrdem()
        ' Both numbers are deleted first so the inserts below do not meet rows a previous run
        ' left.
        Executa("DELETE FROM OrdemCompra WHERE Numero IN (7311, 7312)")
        Executa("INSERT INTO OrdemCompra (Empresa, Numero, Data, [Codigo do Fornecedor], [Nome do Fornecedor], [Codigo do Produto], [Nome do Produto], Unidade, Quantidade, [Valor Unitario], [Valor da Compra], Comprador)" &
                " VALUES (77, 7311, '2026-03-12 00:00:00', 731, 'FORNECEDOR 731', 7311, 'PRODUTO 7311', 'UN', 10, 2, 20, 'PRIMEIRA'), (77, 7312, '2026-03-13 00:00:00', 731, 'FORNECEDOR 731', 7311, 'PRODUTO 7311', 'UN', 5, 3, 15, 'SEGUNDA')")
        Dim lTela As Form = Abre(Of MovimentoOrdemCompra)()
        ' The search asks for the order's number, typed with Enter.
        Telas.Dialogo = Function(pJanela As Form)
                            ' Enter after the number is what makes the search window find the
                            ' order. Answering None leaves the window's outcome to what that Enter
                            ' does.
                            DigitaEnter(pJanela, "txt_localizar", "7311")
                            Return DialogResult.None
                        End Function
        Telas.Clica(lTela, "btnPesquisa")
        ' Order 7311 shows with its own buyer, PRIMEIRA, not that of order 7312 from the next day.
        Assert.Equal("7311 PRIMEIRA", Telas.Controle(lTela, "txtNumeroOrdem").Text & " " & Telas.Controle(lTela, "txtNomeComprador").Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ComissaoDeVendaDetalhadaDeTodosOsFuncionariosLeAsVendasDeCadaUm()
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Cargo, Situacao) VALUES (77, 752, 'VENDEDOR DOIS', 'FRENTISTA', 'A')")
        Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Cargo, Situacao) VALUES (77, 753, 'VENDEDOR TRES', 'FRENTISTA', 'A')")
        NovoProduto(7452, "COMISSAO B", 1, 2, 10, 0)
        ' Each string fills the values after the company; the sales are inserted with employee
        ' 753's first and 752's out of date order.
        For Each lVenda As String In {"'06/09/2026', 1, 1, 1, 1, 7452, 753, 2, 2, 10, 20", "'05/09/2026', 1, 1, 1, 1, 7452, 752, 3, 2, 10, 30", "'07/09/2026', 1, 1, 1, 1, 7452, 752, 1, 2, 10, 10"}
            Executa("INSERT INTO Movimento_Lubrificante (Empresa, Data, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Tipo do SubEstoque], [Codigo do Produto2], [Codigo do Funcionario], Quantidade, [Valor Custo], [Valor Venda], [Valor Total]) VALUES (77, " & lVenda & ")")
        Next
        Dim lTela As Form = Abre(Of EmissaoComissaoVenda)()
        Preenche(lTela, "txtDataInicial", "01092026")
        Preenche(lTela, "txtDataFinal", "30092026")
        Escolhe(lTela, "cboFuncionario", "Todos os Funcionários")
        ' Detailed mode lists each sale instead of one line per employee.
        CType(Telas.Controle(lTela, "rbtDetalhado"), RadioButton).Checked = True
        ' Each sale, one employee's after the other's, for the subtotals.
        Dim lLinhas As DataView = Imprime(lTela)
        ' The rows come grouped by employee and, within 752, in date order, even though 753's sale
        ' was inserted first.
        Assert.Equal({"752 30", "752 10", "753 20"}, lLinhas.Cast(Of DataRowView).Select(Function(r) r("Codigo do Funcionario") & " " & CDec(r("ValorTotal"))))
        lTela.Close()
    End Sub

    ''' <summary>A product whose code is above 32767 (the code is an Integer) goes on a shelf.</summary>
    <Fact>
    Public Sub LocalizacaoDeProdutoGravaProdutoDeCodigoGrande()
        Executa("INSERT INTO LocalizacaoProduto (Codigo, Nome) VALUES (781, 'PRATELEIRA CODIGO GRANDE')")
        ' 40001 is above the 32767 a Short holds, so this product code only fits the Integer the
        ' code is kept in.
        NovoProduto(40001, "PRODUTO CODIGO GRANDE", 1, 2, 4, 0)
        Dim lTela As Form = Abre(Of MovimentoLocalizacaoProduto)()
        Telas.Clica(lTela, "btnNovo")
        Escolhe(lTela, "cboLocalizacao", "PRATELEIRA CODIGO GRANDE")
        Dim lLinha As DataRowView = CType(CType(Telas.Controle(lTela, "dtgDados"), DataGrid).DataSource, DataView).AddNew()
        lLinha("Codigo do Produto") = 40001
        lLinha("CodigoProduto") = 40001
        lLinha.EndEdit()
        Telas.Clica(lTela, "btnOk")
        ' Counting the row with product 40001 shows the full code reached the table.
        Assert.Equal(1L, Ambiente.Consulta("SELECT COUNT(*) FROM MovimentoLocalizacaoProduto WHERE Empresa = 77 AND [Codigo da Localizacao] = 781 AND [Codigo do Produto] = 40001").Rows(0)(0))
        lTela.Close()
    End Sub

End Class
