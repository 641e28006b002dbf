''' <summary>
''' Settles a client's open Movimento_Nota_Abastecimento rows against a receipt, and browses,
''' changes or reverses receipts made this way. The user marks rows in dtgDados and types amounts
''' per TipoRecebimento in dtgRecebimento. OK posts one MovimentoFinanceiro entry per nonzero
''' amount, then one MovimentoRecebimento, then moves each marked row into Baixa_Nota_Abastecimento.
''' Receipts are found again through MovimentoFinanceiro entries tagged REC.NOTA in DadosInterno,
''' whose client code and Complemento date range rebuild the screen. lOpcao (1 after Novo, 2 after
''' Alterar, 0 otherwise) and the shared MovimentoFinanceiro record tie the steps together. When
''' gString's first field is Financeiro, AjustaCaixaPista runs one operation and the form closes
''' once it ends.
''' </summary>
Public Class MovimentoBaixaNotaAbast
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 by Deactivate and back to 0 by the next Activated, which then skips its setup. The
    ''' screen is therefore loaded only on the first activation and is not reloaded when the user
    ''' comes back from another window.
    ''' </summary>
    Private lFlagMovimento As Short
    ''' <summary>
    ''' 1 after btnNovo, 2 after btnAlterar, 0 after Cancel, after OK and on the first activation.
    ''' LoopBaixaNotaAbastecimento removes the old postings only when it is 2, and
    ''' IncluiMovimentoFinanceiro picks the typing or the alteration stamp by it.
    ''' </summary>
    Private lOpcao As Short
    ''' <summary>
    ''' Scratch text shared by every method that builds SQL. Each method rebuilds it from the start
    ''' before use, so its content is only meaningful right after it is built; EstornaBaixa
    ''' overwrites it in the middle of LoopBaixaNotaAbastecimento.
    ''' </summary>
    Private lSQL As String
    Private lTotal As Decimal
    ''' <summary>
    ''' Number of the MovimentoFinanceiro entry on screen, set by AtualizaTelaBaixa.
    ''' ExcluiMovimentoFinanceiro, EstornaBaixa and the Cancel lookup are keyed by it together with
    ''' lDataBaixa.
    ''' </summary>
    Private lNumeroMovimento As Integer ' Numero do Movimento Financeiro
    ''' <summary>
    ''' Number of the receipt entry found for the shown financial entry. It stays 0 when
    ''' AtualizaTelaBaixa cannot find one, and it is the number passed to
    ''' MovimentoRecebimento.Excluir.
    ''' </summary>
    Private lNumeroMovRec As Short ' Numero do movimento de recebimento
    ''' <summary>
    ''' Date of the shown financial entry; in cashier mode it is first set from the date passed in
    ''' gString.
    ''' </summary>
    Private lDataBaixa As Date
    ''' <summary>
    ''' Client of the shown receipt, parsed from DadosInterno rather than taken from the combo, so
    ''' it still holds the stored client when the user picks another one in the combo.
    ''' </summary>
    Private lCodigoCliente As Short = 0
    ''' <summary>
    ''' Fixed TipoRecebimento code used when the receipt entry is written, looked up and deleted;
    ''' all three uses must carry the same value or the receipt can no longer be found.
    ''' </summary>
    Private lCodigoTipoRecebimento As Short = 3

    ''' <summary>
    ''' Guard for dtgDados_CurrentCellChanged. While False, the handler does not start another total
    ''' computation.
    ''' </summary>
    Private ExecutaCellChangedDados As Boolean = True
    ''' <summary>
    ''' Guard for dtgRecebimento_CurrentCellChanged, working like ExecutaCellChangedDados for the
    ''' payment grid.
    ''' </summary>
    Private ExecutaCellChangedRecebimento As Boolean = True

    ''' <summary>
    ''' Turned on only by AjustaCaixaPista. When on, Cancel, Excluir and OK close the form after
    ''' they run, and Inclui presets the receipt date from lCxDataBaixa.
    ''' </summary>
    Private lCxFinanceiro As Boolean = False ' Identifica se tela está sendo executada via caixa
    ''' <summary>
    ''' Receipt date taken from field 3 of the cashier request; used to preset and lock the receipt
    ''' date and to find the entry to change or delete.
    ''' </summary>
    Private lCxDataBaixa As Date
    ''' <summary>
    ''' Entry number taken from field 10 of the cashier request for Alterar and Excluir.
    ''' </summary>
    Private lCxNumeroMovimento As Integer
    ''' <summary>
    ''' Written as CodigoPortador on each financial entry. It is 1 unless cashier mode replaces it
    ''' with gPortadorFinanceiro.
    ''' </summary>
    Private lCxPortadorFinanceiro As Short = 1
    ''' <summary>
    ''' Looked up in IncluiMovimentoFinanceiro for the default debit and credit accounts and the
    ''' standard history code; in cashier mode field 8 of the request replaces it.
    ''' </summary>
    Private lCxCodigoLancamentoFinanceiro As Short = 5 ' Baixa Nota Abastecimento
    ''' <summary>
    ''' Period written on every financial and receipt entry and used to delete the receipt entry; it
    ''' is not reassigned anywhere in this class.
    ''' </summary>
    Private lCxPeriodo As Short = 1
    ''' <summary>
    ''' Typing stamp of the shown entry. When a receipt is changed (lOpcao 2),
    ''' IncluiMovimentoFinanceiro writes this stamp back instead of the current time.
    ''' </summary>
    Private lCxDataDigitacao As Date
    Private lCxHoraDigitacao As Date

    ''' <summary>
    ''' Rebuilt by CriaColunasGridDados before every reload of dtgDados; its column order fixes the
    ''' column indexes read through dtgDados.Item.
    ''' </summary>
    Private lTableStyle As DataGridTableStyle
    Private lTableStyleRecebimento As DataGridTableStyle


    ''' <summary>
    ''' Row count of dtgDados after the last reload. Every loop over that grid runs to this count,
    ''' so it is reset to 0 before a reload, leaving the loops empty when the reload fails.
    ''' </summary>
    Private lQtdGridDados As Short
    Private lQtdGridRecebimento As Short

    ''' <summary>
    ''' Replaced by a new DataSet on every reload and bound to dtgDados; marks and edited totals
    ''' live only in this copy.
    ''' </summary>
    Private dsDadosGridDados As New DataSet
    Private dsDadosGridRecebimento As New DataSet
    Public TabelaGenerica As Object
    ''' <summary>
    ''' Each CadastroDLL object keeps the record last found or filled, and later calls read those
    ''' properties, so the order of the calls on the same object matters.
    ''' </summary>
    Private BaixaNotaAbastecimento As New CadastroDLL.cBaixaNotaAbastecimento
    Private Cliente As New CadastroDLL.cCliente
    Private ClienteConveniado As New CadastroDLL.cClienteConveniado
    Private ComposicaoRecebimento As New CadastroDLL.cComposicaoRecebimento
    Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Private LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro
    ''' <summary>
    ''' Shared record of the form: AtualizaTelaBaixa reads the shown entry from it, and each
    ''' IncluiMovimentoFinanceiro overwrites it, after which its NumeroMovimento is the number of
    ''' the entry just posted and is stored on the receipt and on each settled row.
    ''' </summary>
    Private MovimentoFinanceiro As New CadastroDLL.cMovimentoFinanceiro
    ''' <summary>
    ''' Holds the open row found by LocalizarCodigo in the settle loop, and is refilled field by
    ''' field from the settled row in EstornaBaixa before Incluir.
    ''' </summary>
    Private MovimentoNotaAbastecimento As New CadastroDLL.cMovimentoNotaAbastecimento
    ''' <summary>
    ''' Holds the receipt entry found by AtualizaTelaBaixa, and is refilled and posted by
    ''' IncluiMovimentoRecebimento.
    ''' </summary>
    Private MovimentoRecebimento As New CadastroDLL.cMovimentoRecebimento
    Private PlanoConta As New CadastroDLL.cPlanoConta
    Private PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro
    Private TipoRecebimento As New CadastroDLL.cTipoRecebimento

    Private conn As OleDb.OleDbConnection
    Private cmd As OleDb.OleDbCommand
    Private drTabela As OleDb.OleDbDataReader


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Runs the setup only when lFlagMovimento shows a first activation. A cashier request hands
    ''' control to AjustaCaixaPista; otherwise the last REC.NOTA entry is shown, or, when there is
    ''' none, only Novo and Sair are enabled.
    ''' </summary>
    Private Sub MovimentoBaixaNotaAbast_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If lFlagMovimento = 0 Then
            lOpcao = 0
            AtivaBotoes(False)
            ' The cashier request is recognised by the first field of the global string; anything
            ' else opens the form in normal browse mode.
            If RetiraGString(1) = "Financeiro" Then
                AjustaCaixaPista()
            Else
                ' Finds the most recent entry of this company whose DadosInterno carries the
                ' REC.NOTA tag that IncluiMovimentoFinanceiro writes.
                If MovimentoFinanceiro.LocalizarUltimoEspecial(gEmpresa, "REC.NOTA") Then
                    AtualizaTelaBaixa()
                    AtivaBotoes(True)
                    btnNovo.Focus()
                Else
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
            End If
        Else
            ' A return from another window only clears the flag, so the screen keeps its current
            ' state.
            lFlagMovimento = 0
        End If
    End Sub

    ''' <summary>
    ''' Marks the form as left, so the next Activated keeps the screen as it is.
    ''' </summary>
    Private Sub MovimentoBaixaNotaAbast_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
    End Sub

    Private Sub MovimentoBaixaNotaAbast_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    ''' <summary>
    ''' Fills the two combos from the database once per form. Both bind Codigo as the value, so
    ''' SelectedValue is the numeric code used in SQL and in DadosInterno.
    ''' </summary>
    Private Sub MovimentoBaixaNotaAbast_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)

        ' The client's name is shown while Codigo is the value; IncluiMovimentoFinanceiro builds
        ' the account name from the shown text, while the rest of the class uses SelectedValue.
        cboCliente.DataSource = Cliente.MontaDS("SELECT Codigo, [Razao Social] AS Nome FROM Cliente ORDER BY Nome").Tables("Cliente").DefaultView
        cboCliente.DisplayMember = "Nome"
        cboCliente.ValueMember = "Codigo"

        ' Lists the conveniados of convenio 0 whose own code is above 0, ordered by name.
        lSQL = "SELECT [Codigo do Conveniado] AS Codigo, Nome"
        lSQL = lSQL & "  FROM Cliente_Conveniado"
        lSQL = lSQL & " WHERE [Codigo do Convenio] = " & 0
        lSQL = lSQL & "   AND [Codigo do Conveniado] > " & 0
        lSQL = lSQL & " ORDER BY Nome"

        cboClienteConveniado.DataSource = ClienteConveniado.MontaDS(lSQL).Tables("Cliente_Conveniado").DefaultView
        cboClienteConveniado.DisplayMember = "Nome"
        cboClienteConveniado.ValueMember = "Codigo"

        cboCliente.Focus()

    End Sub

#Region " Rotinas Próprias "

    ''' <summary>
    ''' Reads one request out of gString and replays it through the same button handlers a user
    ''' would press. Field 2 is the operation, field 3 the receipt date, field 8 the lancamento code
    ''' and field 10 the entry number for Alterar and Excluir.
    ''' </summary>
    Private Sub AjustaCaixaPista()

        Dim Linha As String
        Dim Operacao As String

        ' gString is copied to Linha and then emptied, so only the copy is parsed and a later
        ' check of its first field no longer sees this request.
        Linha = gString
        Operacao = RetiraString(2, Linha)
        gString = ""
        lCxDataBaixa = RetiraString(3, Linha)
        lCxCodigoLancamentoFinanceiro = Val(RetiraString(8, Linha))
        lDataBaixa = lCxDataBaixa
        lCxFinanceiro = True
        ' The portador comes from the global setting here, replacing the default 1.
        lCxPortadorFinanceiro = gPortadorFinanceiro

        ' Locks the receipt date to the cashier's date; txtDataFinal's Return key then skips to
        ' btnFiltro.
        txtDataRecebimento.Enabled = False

        ' Incluir opens a blank receipt with the cashier's date preset by Inclui; any operation
        ' name other than the three shown leaves the form unchanged.
        If Operacao = "Incluir" Then
            btnNovo_Click(btnNovo, New System.EventArgs())
        ElseIf Operacao = "Alterar" Then
            ' The entry on the cashier's date with this number is loaded onto the screen first, so
            ' the change and the reversal below act on it.
            lCxNumeroMovimento = CLng(RetiraString(10, Linha))
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lCxDataBaixa, lCxNumeroMovimento) Then
                lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
                lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao
                AtualizaTelaBaixa()
            End If
            ' Enters change mode right away, as if the user had clicked Alterar.
            btnAlterar_Click(btnAlterar, New System.EventArgs())
        ElseIf Operacao = "Excluir" Then
            lCxNumeroMovimento = CLng(RetiraString(10, Linha))
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lCxDataBaixa, lCxNumeroMovimento) Then
                lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
                lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao
                AtualizaTelaBaixa()
            End If
            btnExcluir_Click(btnExcluir, New System.EventArgs())
        End If

    End Sub


    ''' <summary>
    ''' Switches between browse and edit. True enables the action buttons, hides OK and Cancel and
    ''' shows the navigation group; False disables them and leaves OK and Cancel as they are, so
    ''' callers show those themselves.
    ''' </summary>
    Private Sub AtivaBotoes(ByVal pAtiva As Boolean)
        btnNovo.Enabled = pAtiva
        btnAlterar.Enabled = pAtiva
        btnExcluir.Enabled = pAtiva
        btnPesquisa.Enabled = pAtiva

        btnSair.Enabled = pAtiva

        If pAtiva Then
            btnOk.Visible = False
            btnCancelar.Visible = False
        End If

        grbMove.Visible = pAtiva

    End Sub

    ''' <summary>
    ''' Lists the client's open Movimento_Nota_Abastecimento rows in the date range typed on screen,
    ''' all unmarked. Callers must make sure both dates parse and a client is chosen, as btnFiltro
    ''' does through ValidaCampos; a CDate failure lands in Catch and leaves an empty grid.
    ''' </summary>
    Private Sub AtualizaGridDadosInclusao()
        Dim ds As New DataSet
        Dim dsTable1 As New DataTable
        Dim dv As New DataView
        Dim Contador As Short

        Dim linha As Short
        Dim drNewRow As DataRow

        ' Reset first, so a failed load leaves the count at 0 and the Finally block sees an empty
        ' grid.
        lQtdGridDados = 0

        'Cria estrutura da grid
        CriaColunasGridDados("Table1")

        ' Only the column names and types of this query are used; its aliases give the grid table
        ' the columns Baixa, Data, NumeroNota, Ordem, CodigoProduto, NomeProduto, Quantidade,
        ' ValorTotal, Periodo and TipoMovimento in that order, which are grid indexes 0 to 9.
        lSQL = "SELECT TOP 1 Inativo AS Baixa, [Data do Acerto] AS Data, "
        lSQL = lSQL & "Codigo AS NumeroNota, Codigo AS Ordem, Codigo AS CodigoProduto, Nome AS NomeProduto, "
        lSQL = lSQL & "[Preco de Venda] AS Quantidade, [Preco de Venda] AS ValorTotal, "
        lSQL = lSQL & "Nome AS Periodo, Nome AS TipoMovimento"
        lSQL = lSQL & "  FROM Produto"
        lSQL = lSQL & " WHERE Codigo = " & 0

        Try
            ds = MovimentoNotaAbastecimento.MontaDS(lSQL)

            ' Instancia o DataSet que será exibido na grid
            dsDadosGridDados = New DataSet
            ' An unnamed DataTable added to a DataSet is named Table1, the name that the table
            ' style and SetDataBinding expect.
            dsDadosGridDados.Tables.Add(dsTable1)

            'Insere os nomes das colunas
            For Contador = 0 To ds.Tables(0).Columns.Count - 1
                ' Copies each schema column's name and type, so the grid table can hold the values
                ' read from the real query.
                dsDadosGridDados.Tables(0).Columns.Add(ds.Tables(0).Columns(Contador).ColumnName, ds.Tables(0).Columns(Contador).DataType)
            Next

            ' The real query; its differently named columns are mapped one by one to the grid
            ' columns in the loop below.
            lSQL = "SELECT Movimento_Nota_Abastecimento.[Data do Abastecimento], Movimento_Nota_Abastecimento.[Numero da Nota], "
            lSQL = lSQL & "Movimento_Nota_Abastecimento.Ordem, Movimento_Nota_Abastecimento.[Codigo do Produto2], Produto.Nome as NomeProduto, "
            lSQL = lSQL & "Movimento_Nota_Abastecimento.Quantidade, Movimento_Nota_Abastecimento.[Valor Total], "
            lSQL = lSQL & "Movimento_Nota_Abastecimento.Periodo, Movimento_Nota_Abastecimento.[Tipo do Movimento]"
            lSQL = lSQL & "  FROM Movimento_Nota_Abastecimento, Produto"
            lSQL = lSQL & " WHERE Movimento_Nota_Abastecimento.Empresa = " & gEmpresa
            ' Both ends of the range are inclusive.
            lSQL = lSQL & "   AND Movimento_Nota_Abastecimento.[Data do Abastecimento] >= " & preparaData(CDate(txtDataInicial.Text))
            lSQL = lSQL & "   AND Movimento_Nota_Abastecimento.[Data do Abastecimento] <= " & preparaData(CDate(txtDataFinal.Text))
            ' The client code is taken from the combo value and concatenated into the SQL.
            lSQL = lSQL & "   AND Movimento_Nota_Abastecimento.[Codigo do Cliente] = " & cboCliente.SelectedValue
            ' Inner join, so a row whose product code has no Produto row is not listed.
            lSQL = lSQL & "   AND Movimento_Nota_Abastecimento.[Codigo do Produto2] = Produto.Codigo"
            lSQL = lSQL & " ORDER BY Movimento_Nota_Abastecimento.[Data do Abastecimento], Movimento_Nota_Abastecimento.[Tipo do Movimento], "
            lSQL = lSQL & "Movimento_Nota_Abastecimento.Periodo, Movimento_Nota_Abastecimento.[Numero da Nota], Movimento_Nota_Abastecimento.Ordem, Movimento_Nota_Abastecimento.[Codigo do Produto2]"



            ' The DataTable filled here replaces dsTable1, whose original object is already owned
            ' by dsDadosGridDados.
            ds = MovimentoNotaAbastecimento.MontaDS(lSQL)

            dsTable1 = ds.Tables(0)
            dv = ds.Tables(0).DefaultView

            'Insere os valores da tabela na grid
            For linha = 0 To dv.Count - 1

                ' Each row is built in the grid table's own column layout, with Baixa False so the
                ' user chooses what to settle.
                drNewRow = dsDadosGridDados.Tables(0).NewRow()

                drNewRow.Item("Baixa") = False
                drNewRow.Item("Data") = dv.Item(linha).Item("Data do Abastecimento")
                drNewRow.Item("NumeroNota") = dv.Item(linha).Item("Numero da Nota")
                drNewRow.Item("Ordem") = dv.Item(linha).Item("Ordem")
                drNewRow.Item("CodigoProduto") = dv.Item(linha).Item("Codigo do Produto2")
                drNewRow.Item("NomeProduto") = dv.Item(linha).Item("NomeProduto")
                drNewRow.Item("Quantidade") = dv.Item(linha).Item("Quantidade")
                drNewRow.Item("ValorTotal") = dv.Item(linha).Item("Valor Total")
                drNewRow.Item("Periodo") = dv.Item(linha).Item("Periodo")
                drNewRow.Item("TipoMovimento") = dv.Item(linha).Item("Tipo do Movimento")

                dsDadosGridDados.Tables(0).Rows.Add(drNewRow)
                ' Accepting after each add leaves every row Unchanged, so later edits are the only
                ' changes in the set.
                dsDadosGridDados.AcceptChanges()

            Next

            ' Define a fonte de dados do datagrid
            With dtgDados
                ' The style is replaced by the one just built, before binding, so the columns show
                ' in the order of CriaColunasGridDados.
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)

                .SetDataBinding(dsDadosGridDados, "Table1")

                ' Later loops read the grid up to this count.
                lQtdGridDados = dsDadosGridDados.Tables(0).Rows.Count()

            End With

        Catch

            MessageBox.Show(ErrorToString(), "Erro: AtualizaGridInclusao!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally

            ' The totals are zeroed on every outcome; CalculaColunasGridDados fills them again
            ' when the current cell changes or when AtualizaTelaBaixa calls it.
            lblTotalQtd.Text = FormatNumber(0, 0, , , )
            lblTotalBruto.Text = FormatNumber(0, 2, , , )
            lblTotalJuros.Text = FormatNumber(0, 2, , , )
            lblTotalDesconto.Text = FormatNumber(0, 2, , , )
            lblTotalRecebido.Text = FormatNumber(0, 2, , , )

            ' OK is enabled only when there are rows to mark; otherwise the focus goes to Sair.
            If lQtdGridDados > 0 Then
                btnOk.Enabled = True
                dtgDados.Focus()
            Else
                btnSair.Focus()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Same layout as AtualizaGridDadosInclusao, but lists already settled rows from
    ''' Baixa_Nota_Abastecimento, all marked. The rows are chosen by the client in the combo and the
    ''' date range in the boxes.
    ''' </summary>
    Private Sub AtualizaGridDadosBaixa(ByVal pDataBaixa As Date, ByVal pCodigoCartao As Short, ByVal pNumeroMovimento As Integer)
        Dim ds As New DataSet
        Dim dsTable1 As New DataTable
        Dim dv As New DataView
        Dim Contador As Short

        Dim linha As Short
        Dim drNewRow As DataRow

        lQtdGridDados = 0

        'Cria estrutura da grid
        CriaColunasGridDados("Table1")

        ' Schema-only query, identical to the one in AtualizaGridDadosInclusao, so both loaders
        ' produce the same column indexes.
        lSQL = "SELECT TOP 1 Inativo AS Baixa, [Data do Acerto] AS Data, "
        lSQL = lSQL & "Codigo AS NumeroNota, Codigo AS Ordem, Codigo AS CodigoProduto, Nome AS NomeProduto, "
        lSQL = lSQL & "[Preco de Venda] AS Quantidade, [Preco de Venda] AS ValorTotal, "
        lSQL = lSQL & "Nome AS Periodo, Nome AS TipoMovimento"
        lSQL = lSQL & "  FROM Produto"
        lSQL = lSQL & " WHERE Codigo = " & 0

        Try
            ds = MovimentoNotaAbastecimento.MontaDS(lSQL)

            ' Instancia o DataSet que será exibido na grid
            dsDadosGridDados = New DataSet
            dsDadosGridDados.Tables.Add(dsTable1)

            'Insere os nomes das colunas
            For Contador = 0 To ds.Tables(0).Columns.Count - 1
                dsDadosGridDados.Tables(0).Columns.Add(ds.Tables(0).Columns(Contador).ColumnName, ds.Tables(0).Columns(Contador).DataType)
            Next

            lSQL = "SELECT Baixa_Nota_Abastecimento.[Data do Abastecimento], Baixa_Nota_Abastecimento.[Numero da Nota], "
            lSQL = lSQL & "Baixa_Nota_Abastecimento.Ordem, Baixa_Nota_Abastecimento.[Codigo do Produto2], Produto.Nome as NomeProduto, "
            lSQL = lSQL & "Baixa_Nota_Abastecimento.Quantidade, Baixa_Nota_Abastecimento.[Valor Total], "
            lSQL = lSQL & "Baixa_Nota_Abastecimento.Periodo, Baixa_Nota_Abastecimento.[Tipo do Movimento]"
            lSQL = lSQL & "  FROM Baixa_Nota_Abastecimento, Produto"
            lSQL = lSQL & " WHERE Baixa_Nota_Abastecimento.Empresa = " & gEmpresa
            ' With a date in the initial box, the rows are the combo client's within the typed
            ' range; the final box must then parse too, or CDate fails into Catch.
            If IsDate(txtDataInicial.Text) Then
                lSQL = lSQL & "   AND Baixa_Nota_Abastecimento.[Data do Abastecimento] >= " & preparaData(CDate(txtDataInicial.Text))
                lSQL = lSQL & "   AND Baixa_Nota_Abastecimento.[Data do Abastecimento] <= " & preparaData(CDate(txtDataFinal.Text))
                lSQL = lSQL & "   AND Baixa_Nota_Abastecimento.[Codigo do Cliente] = " & cboCliente.SelectedValue
            Else
                ' Without an initial date, the filter is client code 0.
                lSQL = lSQL & "   AND Baixa_Nota_Abastecimento.[Codigo do Cliente] = 0"
            End If
            lSQL = lSQL & "   AND Baixa_Nota_Abastecimento.[Codigo do Produto2] = Produto.Codigo"
            lSQL = lSQL & " ORDER BY Baixa_Nota_Abastecimento.[Data do Abastecimento], Baixa_Nota_Abastecimento.[Tipo do Movimento], "
            lSQL = lSQL & "Baixa_Nota_Abastecimento.Periodo, Baixa_Nota_Abastecimento.[Numero da Nota], Baixa_Nota_Abastecimento.[Codigo do Produto2]"

            ' The settled rows are read through the BaixaNotaAbastecimento object.
            ds = BaixaNotaAbastecimento.MontaDS(lSQL)

            dsTable1 = ds.Tables(0)
            dv = ds.Tables(0).DefaultView

            'Insere os valores da tabela na grid
            For linha = 0 To dv.Count - 1

                drNewRow = dsDadosGridDados.Tables(0).NewRow()

                ' Marked True, so CalculaColunasGridDados counts every listed row and a later
                ' change reposts them unless the user unmarks them.
                drNewRow.Item("Baixa") = True
                drNewRow.Item("Data") = dv.Item(linha).Item("Data do Abastecimento")
                drNewRow.Item("NumeroNota") = dv.Item(linha).Item("Numero da Nota")
                drNewRow.Item("Ordem") = dv.Item(linha).Item("Ordem")
                drNewRow.Item("CodigoProduto") = dv.Item(linha).Item("Codigo do Produto2")
                drNewRow.Item("NomeProduto") = dv.Item(linha).Item("NomeProduto")
                drNewRow.Item("Quantidade") = dv.Item(linha).Item("Quantidade")
                drNewRow.Item("ValorTotal") = dv.Item(linha).Item("Valor Total")
                drNewRow.Item("Periodo") = dv.Item(linha).Item("Periodo")
                drNewRow.Item("TipoMovimento") = dv.Item(linha).Item("Tipo do Movimento")

                dsDadosGridDados.Tables(0).Rows.Add(drNewRow)
                dsDadosGridDados.AcceptChanges()

            Next

            ' Define a fonte de dados do datagrid
            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)

                .SetDataBinding(dsDadosGridDados, "Table1")

                lQtdGridDados = dsDadosGridDados.Tables(0).Rows.Count()

            End With

        Catch

            MessageBox.Show(ErrorToString(), "Erro: AtualizaGridInclusao!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally

            lblTotalQtd.Text = FormatNumber(0, 0, , , )
            lblTotalBruto.Text = FormatNumber(0, 2, , , )
            lblTotalJuros.Text = FormatNumber(0, 2, , , )
            lblTotalDesconto.Text = FormatNumber(0, 2, , , )
            lblTotalRecebido.Text = FormatNumber(0, 2, , , )

            If lQtdGridDados > 0 Then
                btnOk.Enabled = True
                dtgDados.Focus()
            Else
                btnSair.Focus()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Builds the payment grid with one row per TipoRecebimento code, ordered by name, each with
    ''' Valor 0. Columns are Codigo (index 0), CodigoRecebimento (index 1) and Valor (index 2), the
    ''' indexes used by the total, validation and posting code.
    ''' </summary>
    Private Sub AtualizaGridDadosRecebimento(ByVal pData As Date, ByVal pNumero As Integer)
        Dim ds As New DataSet
        Dim dsTable1 As New DataTable
        Dim dv As New DataView
        Dim Contador As Short

        Dim linha As Short
        Dim drNewRow As DataRow

        lQtdGridRecebimento = 0

        'Cria estrutura da grid
        CriaColunasGridRecebimento("Table1")

        ' Schema-only query; the types of the grouped code and the price become the types of the
        ' code and Valor columns.
        lSQL = "SELECT TOP 1 [Codigo do Grupo] AS Codigo, [Codigo do Grupo] AS CodigoRecebimento, [Preco de Venda] AS Valor"
        lSQL = lSQL & "  FROM Produto"
        lSQL = lSQL & " WHERE Codigo = " & 0

        Try
            ds = MovimentoNotaAbastecimento.MontaDS(lSQL)

            ' Instancia o DataSet que será exibido na grid
            dsDadosGridRecebimento = New DataSet
            ' As in the other loaders, this unnamed table becomes Table1.
            dsDadosGridRecebimento.Tables.Add(dsTable1)

            'Insere os nomes das colunas
            For Contador = 0 To ds.Tables(0).Columns.Count - 1
                dsDadosGridRecebimento.Tables(0).Columns.Add(ds.Tables(0).Columns(Contador).ColumnName, ds.Tables(0).Columns(Contador).DataType)
            Next

            lSQL = "SELECT Codigo"
            lSQL = lSQL & "  FROM TipoRecebimento"
            lSQL = lSQL & " ORDER BY Nome"

            ds = BaixaNotaAbastecimento.MontaDS(lSQL)

            dsTable1 = ds.Tables(0)
            dv = ds.Tables(0).DefaultView

            'Insere os valores da tabela na grid
            For linha = 0 To dv.Count - 1

                drNewRow = dsDadosGridRecebimento.Tables(0).NewRow()

                drNewRow.Item("Codigo") = dv.Item(linha).Item("Codigo")
                drNewRow.Item("CodigoRecebimento") = dv.Item(linha).Item("Codigo")
                ' Every payment line starts at zero; lines left at zero are skipped when posting.
                drNewRow.Item("Valor") = 0

                dsDadosGridRecebimento.Tables(0).Rows.Add(drNewRow)
                dsDadosGridRecebimento.AcceptChanges()

            Next

            ' Define a fonte de dados do datagrid
            With dtgRecebimento
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyleRecebimento)

                .SetDataBinding(dsDadosGridRecebimento, "Table1")

                ' The count is kept, but the other methods read the row count from the
                ' BindingContext instead.
                lQtdGridRecebimento = dsDadosGridRecebimento.Tables(0).Rows.Count()

            End With

        Catch

            MessageBox.Show(ErrorToString(), "Erro: AtualizaGridInclusao!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally

            ' Only the received total is reset, leaving the count and the gross total from
            ' dtgDados untouched.
            lblTotalRecebido.Text = FormatNumber(0, 2, , , )

        End Try

    End Sub

    ''' <summary>
    ''' Loads the current MovimentoFinanceiro record onto the screen: client, dates, settled rows
    ''' and totals, then the linked receipt entry. The payment grid is not loaded here. Every browse
    ''' button, Activated, Cancel and AjustaCaixaPista use it after a successful lookup.
    ''' </summary>
    Private Sub AtualizaTelaBaixa()

        ' Takes field 2 of DadosInterno, which IncluiMovimentoFinanceiro writes as
        ' REC.NOTA|@|client|@|; for REC.NOTA|@|42|@| the client is 42.
        lCodigoCliente = CShort(Val(RetiraString(2, MovimentoFinanceiro.DadosInterno)))
        ' Kept for the reversal and for Cancel, which looks the entry up again by lDataBaixa and
        ' this number.
        lNumeroMovimento = MovimentoFinanceiro.NumeroMovimento
        lDataBaixa = MovimentoFinanceiro.Data
        ' Read again here so a later change keeps the stamp of the entry now shown.
        lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
        lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao
        lNumeroMovRec = 0

        ' Selecting the client through code does not raise the combo's Leave event, so no filter
        ' runs here.
        cboCliente.SelectedValue = CInt(lCodigoCliente)
        txtDataRecebimento.Text = fMascaraData(MovimentoFinanceiro.Data)
        ' Complemento is written as "REF. A " plus the initial date, " A " and the final date. The
        ' prefix is 7 characters, so a 10-character date starts at position 8; 8 + 10 + 3 gives
        ' position 21 for the final date.
        txtDataInicial.Text = Mid(MovimentoFinanceiro.Complemento, 8, 10)
        txtDataFinal.Text = Mid(MovimentoFinanceiro.Complemento, 21, 10)
        ' The grid reads the combo and the date boxes just set, so they must be filled before this
        ' call.
        AtualizaGridDadosBaixa(lDataBaixa, lCodigoCliente, lNumeroMovimento)
        ' Recomputes the count and the gross total from the marked rows.
        CalculaColunasGridDados()
        ' Placeholder with the value of the shown entry alone; the receipt values below replace it
        ' when the receipt entry is found.
        lblTotalRecebido.Text = FormatNumber(MovimentoFinanceiro.Valor, 2, , , )

        ' The receipt is looked up by date, period, lCodigoTipoRecebimento and the shown entry
        ' number, which IncluiMovimentoRecebimento stores as NumeroMovimentoFinanceiro.
        If MovimentoRecebimento.LocalizarRegistroEspecial(gEmpresa, lDataBaixa, MovimentoFinanceiro.Periodo, lCodigoTipoRecebimento, lNumeroMovimento) Then
            ' Needed later by Excluir and by a change to delete this receipt entry.
            lNumeroMovRec = MovimentoRecebimento.NumeroMovimento
            lblTotalJuros.Text = FormatNumber(MovimentoRecebimento.Juros, 2, , , )
            lblTotalDesconto.Text = FormatNumber(MovimentoRecebimento.Desconto, 2, , , )
            lblTotalRecebido.Text = FormatNumber(MovimentoRecebimento.ValorRecebido, 2, , , )
        Else
            ' The totals then stay as computed from the grid, and lNumeroMovRec stays 0.
            MessageBox.Show("Não foi possível localizar registro de recebimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Posts the receipt from the screen. Order: for a change, remove the old postings; then one
    ''' financial entry per paid line; then the receipt entry; then each marked note is copied to
    ''' Baixa_Nota_Abastecimento and removed from the open table. A failed step shows a message and
    ''' returns.
    ''' </summary>
    Private Sub LoopBaixaNotaAbastecimento()

        Dim linha As Int16
        Dim qtdItens As Integer

        ' Number of rows bound to dtgRecebimento, read from the binding manager.
        qtdItens = dtgRecebimento.BindingContext(dtgRecebimento.DataSource, dtgRecebimento.DataMember).Count

        Try
            ' lOpcao 2 means the user is changing the shown receipt. The old financial entries, the
            ' receipt entry and the paid notes are removed first, then everything below is posted
            ' again from the screen. A failure in this block shows a message and stops, so
            ' nothing is posted on top of what could not be removed.
            If lOpcao = 2 Then
                ' The old values are audited before anything is removed, while MovimentoFinanceiro
                ' still holds the shown entry.
                GravaAuditoria(1, Me.Name, 10, "De: " & "Cliente:" & lCodigoCliente & " " & MovimentoFinanceiro.NumeroDocumento & " " & MovimentoFinanceiro.Complemento)
                ' Deletes the shown entry and its sibling payment entries.
                If ExcluiMovimentoFinanceiro(lDataBaixa) Then
                    ' Deletes the receipt under the fixed period and type, with the number found
                    ' by AtualizaTelaBaixa.
                    If MovimentoRecebimento.Excluir(gEmpresa, lDataBaixa, lCxPeriodo, lCodigoTipoRecebimento, lNumeroMovRec) Then
                        ' The reversal must run before the loop below, because the settle loop
                        ' looks each marked row up in the open table and EstornaBaixa is what puts
                        ' the rows back there.
                        If Not EstornaBaixa(lDataBaixa, lCodigoCliente, lNumeroMovimento) Then
                            MessageBox.Show("Não foi possível estornar as baixas de nota de abastecimento!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Não foi possível excluir o registro de recebimento!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir o registro financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' Each line with a positive value becomes its own entry. For example, two lines of
            ' 100.00 and 50.00 with the rest at 0 post two entries, and the last one posted is the
            ' number stored on the receipt and on the settled rows.
            For linha = 0 To qtdItens - 1
                If fValidaValor(dtgRecebimento.Item(linha, 2)) > 0 Then
                    ' Column 1 of the payment line is passed as the form of payment, which picks
                    ' the integration account.
                    If IncluiMovimentoFinanceiro(fValidaValor(dtgRecebimento.Item(linha, 2)), dtgRecebimento.Item(linha, 1)) Then
                    Else
                        MessageBox.Show("Não foi possível incluir o movimento financeiro.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            Next

            'Grava o movimento de recebimento
            If IncluiMovimentoRecebimento() Then
                ' Audited after the receipt is written; MovimentoFinanceiro now holds the last
                ' entry posted.
                GravaAuditoria(1, Me.Name, 10, "Cliente:" & cboCliente.SelectedValue & " " & MovimentoFinanceiro.NumeroDocumento & " " & MovimentoFinanceiro.Complemento)

                ' Walks the rows loaded into dtgDados; only those with column 0 marked are
                ' settled.
                For linha = 0 To lQtdGridDados - 1
                    If dtgDados.Item(linha, 0) = True Then
                        ' The open row's key is company, client, then grid columns 1 (date), 2
                        ' (note number), 3 (ordem), 4 (product code) and 8 (period).
                        If MovimentoNotaAbastecimento.LocalizarCodigo(gEmpresa, Val(cboCliente.SelectedValue), dtgDados.Item(linha, 1), dtgDados.Item(linha, 2), CLng(dtgDados.Item(linha, 3)), CLng(dtgDados.Item(linha, 4)), dtgDados.Item(linha, 8)) Then

                            'Copia os campos para a Baixa de Nota de Abastecimento
                            BaixaNotaAbastecimento.Empresa = MovimentoNotaAbastecimento.Empresa
                            ' Every field of the open row is carried over, so the settled row
                            ' keeps the original note data and EstornaBaixa can copy the same
                            ' fields back.
                            BaixaNotaAbastecimento.CodigoCliente = MovimentoNotaAbastecimento.CodigoCliente
                            BaixaNotaAbastecimento.CodigoConveniado = MovimentoNotaAbastecimento.CodigoConveniado
                            BaixaNotaAbastecimento.DataAbastecimento = MovimentoNotaAbastecimento.DataAbastecimento
                            BaixaNotaAbastecimento.NumeroNota = MovimentoNotaAbastecimento.NumeroNota
                            BaixaNotaAbastecimento.Ordem = MovimentoNotaAbastecimento.Ordem
                            BaixaNotaAbastecimento.CodigoProduto2 = MovimentoNotaAbastecimento.CodigoProduto2
                            BaixaNotaAbastecimento.Periodo = MovimentoNotaAbastecimento.Periodo
                            BaixaNotaAbastecimento.Quantidade = MovimentoNotaAbastecimento.Quantidade
                            BaixaNotaAbastecimento.ValorUnitario = MovimentoNotaAbastecimento.ValorUnitario
                            BaixaNotaAbastecimento.ValorTotal = MovimentoNotaAbastecimento.ValorTotal
                            BaixaNotaAbastecimento.TipoMovimento = MovimentoNotaAbastecimento.TipoMovimento
                            BaixaNotaAbastecimento.PlacaLetra = MovimentoNotaAbastecimento.PlacaLetra
                            BaixaNotaAbastecimento.PlacaNumero = MovimentoNotaAbastecimento.PlacaNumero
                            BaixaNotaAbastecimento.Historico = MovimentoNotaAbastecimento.Historico
                            BaixaNotaAbastecimento.NumeroCupom = MovimentoNotaAbastecimento.NumeroCupom
                            BaixaNotaAbastecimento.ValorDescontoUnitario = MovimentoNotaAbastecimento.ValorDescontoUnitario
                            BaixaNotaAbastecimento.NumeroMovimentoCaixa = MovimentoNotaAbastecimento.NumeroMovimentoCaixa
                            BaixaNotaAbastecimento.BaixadoPelaDuplicata = MovimentoNotaAbastecimento.BaixadoPelaDuplicata
                            BaixaNotaAbastecimento.NumeroIlha = MovimentoNotaAbastecimento.NumeroIlha
                            BaixaNotaAbastecimento.Origem = MovimentoNotaAbastecimento.Origem

                            ' The payment date and the settle date both come from the receipt date
                            ' box; EstornaBaixa later finds these rows through the payment date.
                            BaixaNotaAbastecimento.DataPagamento = txtDataRecebimento.Text
                            ' The amount paid is grid column 7, the editable total, so an edited
                            ' value is stored here while ValorTotal keeps the original amount.
                            BaixaNotaAbastecimento.ValorPago = dtgDados.Item(linha, 7)
                            ' Links the settled row to the last financial entry posted;
                            ' EstornaBaixa selects rows by this number.
                            BaixaNotaAbastecimento.NumeroMovimentoCaixaBaixa = MovimentoFinanceiro.NumeroMovimento
                            BaixaNotaAbastecimento.DataBaixa = txtDataRecebimento.Text
                            BaixaNotaAbastecimento.DataConferencia = MovimentoNotaAbastecimento.DataConferencia
                            ' Settling through this screen stores duplicata number 0.
                            BaixaNotaAbastecimento.NumeroDuplicata = 0

                            ' The settled copy is written first, and only then is the open row
                            ' deleted.
                            If BaixaNotaAbastecimento.Incluir() Then
                                ' A failed delete of the open row is reported, and the loop goes
                                ' on to the next row.
                                If MovimentoNotaAbastecimento.Excluir(gEmpresa, Val(cboCliente.SelectedValue), dtgDados.Item(linha, 1), dtgDados.Item(linha, 2), CLng(dtgDados.Item(linha, 3)), CLng(dtgDados.Item(linha, 4)), dtgDados.Item(linha, 8)) Then
                                Else
                                    MessageBox.Show("Não foi possível excluir o registro de nota de abastecimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End If
                            Else
                                MessageBox.Show("Não foi possível incluir o registro de baixa de nota de abastecimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show("Movimento de nota de abastecimento inexistente!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                Next

            Else
                MessageBox.Show("Não foi possível incluir o movimento de recebimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Reached only when every step above passed or was reported.
            MessageBox.Show("Baixa de nota de abastecimento concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub

        Catch

            ' Any exception is written to the log with its description before the generic message.
            CriaLogSGP(Me.GetType.Name + ":LoopBaixaNotaAbastecimento - Erro inesperado", Err.Description, "")
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Counts the marked rows whose total (column 7) is not null, and sums those totals into the
    ''' gross label. For example, three marked rows with 10.00, 20.50 and null give a count of 2 and
    ''' a gross of 30.50. Interest and discount are reset to 0; the received total is left
    ''' unchanged.
    ''' </summary>
    Private Sub CalculaColunasGridDados()
        Dim linha As Short
        Dim lQtd As Decimal
        Dim lValor As Decimal

        lQtd = 0
        lValor = 0

        Try
            ' The guard is off while the grid is read and is restored in Finally even after an
            ' error.
            ExecutaCellChangedDados = False
            For linha = 0 To lQtdGridDados - 1
                If dtgDados.Item(linha, 0) = True Then
                    If Not IsDBNull(dtgDados.Item(linha, 7)) Then
                        lQtd = lQtd + 1
                        lValor = lValor + dtgDados.Item(linha, 7)
                    End If
                End If
            Next

            ' No digit grouping, so Val on this label reads the whole count: 1234 shows as 1234,
            ' where a grouped 1,234 would be read by Val as 1.
            lblTotalQtd.Text = FormatNumber(lQtd, 0, , , TriState.False)
            lblTotalBruto.Text = FormatNumber(lValor, 2, , , )
            lblTotalJuros.Text = FormatNumber(0, 2, , , )
            lblTotalDesconto.Text = FormatNumber(0, 2, , , )

        Catch

            MessageBox.Show(ErrorToString(), "Erro no cálculo de colunas!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            ExecutaCellChangedDados = True
        End Try

    End Sub

    ''' <summary>
    ''' Adds up the payment lines, moving lines whose column 1 matches DESCONTO or JUROS out of the
    ''' received total into their own labels. For example, 100.00 plus a DESCONTO line of 5.00 and a
    ''' JUROS line of 2.00 give received 100.00, discount 5.00 and interest 2.00.
    ''' </summary>
    Private Sub CalculaColunasGridRecebimento()
        Dim linha As Short
        Dim qtdItens As Integer
        Dim lQtd As Decimal
        Dim lValor As Decimal
        Dim lJuros As Decimal
        Dim lDesconto As Decimal

        lQtd = 0
        lValor = 0
        lDesconto = 0
        lJuros = 0

        ' Rows bound to the payment grid, read from the binding manager.
        qtdItens = dtgRecebimento.BindingContext(dtgRecebimento.DataSource, dtgRecebimento.DataMember).Count

        ' Cleared before the loop, so an error leaves the two labels blank.
        lblTotalDesconto.Text = ""
        lblTotalJuros.Text = ""

        Try
            ExecutaCellChangedRecebimento = False
            For linha = 0 To qtdItens - 1
                If Not IsDBNull(dtgRecebimento.Item(linha, 2)) Then
                    lValor = lValor + dtgRecebimento.Item(linha, 2)
                    ' Lines matching DESCONTO are added first and then subtracted, so they count
                    ' only toward the discount.
                    If dtgRecebimento.Item(linha, 1) Like "*DESCONTO*" Then
                        lDesconto = lDesconto + dtgRecebimento.Item(linha, 2)
                        lValor = lValor - dtgRecebimento.Item(linha, 2)
                    ElseIf dtgRecebimento.Item(linha, 1) Like "*JUROS*" Then
                        lJuros = lJuros + dtgRecebimento.Item(linha, 2)
                        lValor = lValor - dtgRecebimento.Item(linha, 2)
                    End If
                End If
            Next

            lblTotalDesconto.Text = FormatNumber(lDesconto, 2, , , )
            lblTotalJuros.Text = FormatNumber(lJuros, 2, , , )


            ' Received is the sum of the lines that are neither discount nor interest;
            ' IncluiMovimentoRecebimento stores this label as ValorRecebido.
            lblTotalRecebido.Text = FormatNumber(lValor, 2, , , )

        Catch

            MessageBox.Show(ErrorToString(), "Erro no cálculo de colunas (Recebimento)!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally

            ExecutaCellChangedRecebimento = True

        End Try

    End Sub

    ''' <summary>
    ''' Proposes a date range for the chosen client. Both ends start at today; the end becomes the
    ''' receipt date when one is typed, and the start becomes the client's first open note date when
    ''' PrimeiraData returns one.
    ''' </summary>
    Private Sub CalculaDatas(ByVal pCodigoCliente As Integer)

        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        If IsDate(txtDataRecebimento.Text) Then
            txtDataFinal.Text = txtDataRecebimento.Text
        End If

        ' An empty result leaves the start at today.
        Dim lData As String = MovimentoNotaAbastecimento.PrimeiraData(gEmpresa, pCodigoCliente)
        If lData <> "" Then
            txtDataInicial.Text = lData
        End If

    End Sub

    ''' <summary>
    ''' Builds the dtgDados style. The column order here gives the indexes used through
    ''' dtgDados.Item: 0 Baixa, 1 Data, 2 NumeroNota, 3 Ordem, 4 CodigoProduto, 5 NomeProduto, 6
    ''' Quantidade, 7 ValorTotal, 8 Periodo and 9 TipoMovimento. Only the mark, the total, the
    ''' period and the movement type can be edited.
    ''' </summary>
    Private Sub CriaColunasGridDados(ByVal pNomeTabela As String)
        Dim UserTextCol As DataGridTextBoxColumn
        Dim UserBoolCol As DataGridBoolColumn

        ' Mapped to the table name passed in, which the loaders pass as Table1, the name their
        ' DataSets give the table.
        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        'Baixar
        UserBoolCol = New DataGridBoolColumn
        With UserBoolCol
            ' The checkbox column is the only input that decides which rows are settled.
            .MappingName = "Baixa"
            .HeaderText = "Baixar"
            .Width = 40
            .NullText = ""
            .ReadOnly = False
            .NullValue = .FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(UserBoolCol)

        ' Data do abastecimento
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "Data"
            .HeaderText = "Dt.Abast."
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            ' The read-only key columns stop the user from changing the values used to find each
            ' open row.
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Número da nota
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "NumeroNota"
            .HeaderText = "Num.Nota."
            .Width = 70
            .NullText = ""
            .Format = "##,###,##0"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Ordem
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "Ordem"
            .HeaderText = "Ordem."
            .Width = 40
            .NullText = ""
            .Format = "#0"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Código do produto
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "CodigoProduto"
            .HeaderText = "Cod.Prod."
            .Width = 60
            .NullText = ""
            .Format = "##,##0"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Produto
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "NomeProduto"
            .HeaderText = "Produto"
            .Width = 200
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Quantidade
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "Quantidade"
            .HeaderText = "Quantidade."
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Total
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "ValorTotal"
            .HeaderText = "Total."
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            ' The total can be edited, and its value is what the settle loop stores as ValorPago.
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Período
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "Periodo"
            .HeaderText = "Per."
            .Width = 40
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            ' Period is editable, and its value is part of the key used to find the open row.
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

        ' Tipo do movimento
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "TipoMovimento"
            .HeaderText = "Tipo Mov."
            .Width = 60
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(UserTextCol)

    End Sub

    ''' <summary>
    ''' Builds the dtgRecebimento style with the code, a combo of TipoRecebimento names keyed by
    ''' Codigo, and the value; indexes 0, 1 and 2 in that order.
    ''' </summary>
    Private Sub CriaColunasGridRecebimento(ByVal pNomeTabela As String)
        Dim UserTextCol As DataGridTextBoxColumn
        Dim UserComboCol As DataGridCombobox.DataGridComboBoxColumn
        Dim ts1 As New DataGridTableStyle

        lTableStyleRecebimento = New DataGridTableStyle
        lTableStyleRecebimento.MappingName = pNomeTabela

        '' Código
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            .MappingName = "Codigo"
            .HeaderText = "Cod."
            .Width = 60
            .NullText = ""
            .Format = "##,##0"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = False
        End With
        lTableStyleRecebimento.GridColumnStyles.Add(UserTextCol)

        ' Código do recebimento 
        UserComboCol = New DataGridCombobox.DataGridComboBoxColumn
        With UserComboCol
            .MappingName = "CodigoRecebimento"
            .HeaderText = "Tipo do Recebimento"
            .Width = 300
            .NullText = ""
            .ReadOnly = False
            ' The combo list is read from the database again each time the style is rebuilt.
            .ColumnComboBox.DataSource = TipoRecebimento.MontaDS("SELECT Codigo, Nome FROM TipoRecebimento ORDER BY Nome").Tables("TipoRecebimento").DefaultView
            .ColumnComboBox.DisplayMember = "Nome"
            .ColumnComboBox.ValueMember = "Codigo"
            ts1.PreferredRowHeight = .ColumnComboBox.Height
        End With
        lTableStyleRecebimento.GridColumnStyles.Add(UserComboCol)

        ' Valor
        UserTextCol = New DataGridTextBoxColumn
        With UserTextCol
            ' Editable amount that the totals, the validation and the posting read as column 2.
            .MappingName = "Valor"
            .HeaderText = "Valor"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = False
        End With
        lTableStyleRecebimento.GridColumnStyles.Add(UserTextCol)

    End Sub

    ''' <summary>
    ''' Puts back into Movimento_Nota_Abastecimento every settled row of this receipt and deletes it
    ''' from Baixa_Nota_Abastecimento. The rows are those of the client with the given payment date
    ''' and settle movement number, the two values the settle loop writes.
    ''' </summary>
    Private Function EstornaBaixa(ByVal pDataBaixa As Date, ByVal pCodigoCliente As Integer, ByVal pNumeroMovimento As Integer) As Boolean
        Dim ds2 As New DataSet
        Dim dv2 As New DataView
        Dim linha As Int32

        ' With no matching rows the result stays False, so callers treat an empty reversal as a
        ' failure.
        EstornaBaixa = False

        lSQL = "SELECT [Data do Abastecimento], Periodo, [Numero da Nota], Ordem, [Codigo do Produto2]"
        lSQL = lSQL & "  FROM Baixa_Nota_Abastecimento"
        lSQL = lSQL & " WHERE Empresa = " & gEmpresa
        lSQL = lSQL & "   AND [Data do Pagamento] = " & preparaData(pDataBaixa)
        lSQL = lSQL & "   AND [Codigo do Cliente] = " & pCodigoCliente
        ' Matches NumeroMovimentoCaixaBaixa, which holds the last financial entry posted for the
        ' receipt.
        lSQL = lSQL & "   AND [Numero do Movimento do Caixa Baixa] = " & pNumeroMovimento
        lSQL = lSQL & " ORDER BY [Data do Abastecimento], Periodo, [Numero da Nota], [Codigo do Produto2]"

        ds2 = MovimentoFinanceiro.MontaDS(lSQL)
        dv2 = ds2.Tables(0).DefaultView

        ' The result is reset for each row and set True only when that row is put back and
        ' deleted, so the value returned is that of the last row.
        For linha = 0 To dv2.Count - 1
            EstornaBaixa = False
            ' Key order: company, client, abastecimento date, note number, ordem, product code and
            ' period.
            If BaixaNotaAbastecimento.LocalizarCodigo(gEmpresa, pCodigoCliente, dv2.Item(linha).Item("Data do Abastecimento"), dv2.Item(linha).Item("Numero da Nota"), dv2.Item(linha).Item("Ordem"), dv2.Item(linha).Item("Codigo do Produto2"), dv2.Item(linha).Item("Periodo")) Then
                MovimentoNotaAbastecimento.Empresa = BaixaNotaAbastecimento.Empresa
                MovimentoNotaAbastecimento.CodigoCliente = BaixaNotaAbastecimento.CodigoCliente
                MovimentoNotaAbastecimento.CodigoConveniado = BaixaNotaAbastecimento.CodigoConveniado
                MovimentoNotaAbastecimento.DataAbastecimento = BaixaNotaAbastecimento.DataAbastecimento
                MovimentoNotaAbastecimento.NumeroNota = BaixaNotaAbastecimento.NumeroNota
                MovimentoNotaAbastecimento.Ordem = BaixaNotaAbastecimento.Ordem
                MovimentoNotaAbastecimento.CodigoProduto2 = BaixaNotaAbastecimento.CodigoProduto2

                MovimentoNotaAbastecimento.Periodo = BaixaNotaAbastecimento.Periodo
                MovimentoNotaAbastecimento.Quantidade = BaixaNotaAbastecimento.Quantidade
                MovimentoNotaAbastecimento.ValorUnitario = BaixaNotaAbastecimento.ValorUnitario
                MovimentoNotaAbastecimento.ValorTotal = BaixaNotaAbastecimento.ValorTotal
                MovimentoNotaAbastecimento.TipoMovimento = BaixaNotaAbastecimento.TipoMovimento

                MovimentoNotaAbastecimento.PlacaLetra = BaixaNotaAbastecimento.PlacaLetra
                MovimentoNotaAbastecimento.PlacaNumero = BaixaNotaAbastecimento.PlacaNumero
                MovimentoNotaAbastecimento.Historico = BaixaNotaAbastecimento.Historico
                MovimentoNotaAbastecimento.NumeroCupom = BaixaNotaAbastecimento.NumeroCupom

                MovimentoNotaAbastecimento.ValorDescontoUnitario = BaixaNotaAbastecimento.ValorDescontoUnitario
                MovimentoNotaAbastecimento.NumeroMovimentoCaixa = BaixaNotaAbastecimento.NumeroMovimentoCaixa
                MovimentoNotaAbastecimento.BaixadoPelaDuplicata = BaixaNotaAbastecimento.BaixadoPelaDuplicata
                MovimentoNotaAbastecimento.NumeroIlha = BaixaNotaAbastecimento.NumeroIlha
                MovimentoNotaAbastecimento.Origem = BaixaNotaAbastecimento.Origem
                MovimentoNotaAbastecimento.DataConferencia = BaixaNotaAbastecimento.DataConferencia
                ' The open row is written back before the settled row is removed.
                If MovimentoNotaAbastecimento.Incluir Then
                    If BaixaNotaAbastecimento.Excluir(gEmpresa, pCodigoCliente, dv2.Item(linha).Item("Data do Abastecimento"), dv2.Item(linha).Item("Numero da Nota"), dv2.Item(linha).Item("Ordem"), dv2.Item(linha).Item("Codigo do Produto2"), dv2.Item(linha).Item("Periodo")) Then
                        EstornaBaixa = True
                    Else
                        MessageBox.Show("Não foi possível estornar a baixa de nota de abastecimento!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Não foi incluir registro de nota de abastecimento!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não foi possível localizar registro de Baixa para estorno!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Next

        ds2 = Nothing
        dv2 = Nothing

    End Function

    ''' <summary>
    ''' Deletes the financial entries of the receipt shown. IncluiMovimentoFinanceiro posts one entry
    ''' per payment form, numbered one after another, and the receipt entry and the paid notes keep
    ''' the number of the last one, the one shown. The entries right before it with the same
    ''' DadosInterno and Complemento that no receipt entry keeps are its other payment forms.
    ''' </summary>
    Private Function ExcluiMovimentoFinanceiro(ByVal pData As Date) As Boolean
        ' A separate object for walking back, so MovimentoFinanceiro keeps the shown entry's
        ' DadosInterno and Complemento for comparison.
        Dim lAnterior As New CadastroDLL.cMovimentoFinanceiro
        ' A separate object, so MovimentoRecebimento keeps the receipt that the caller deletes
        ' next.
        Dim lRecebimento As New CadastroDLL.cMovimentoRecebimento
        ' The walk starts right before the shown entry. For example, with 57 shown and entries 56
        ' and 55 matching with no receipt of their own, 57, 56 and 55 are deleted, and the walk
        ' stops at 54.
        Dim lNumero As Integer = lNumeroMovimento - 1

        ' The shown entry goes first; if that fails the loop is skipped and the result is False.
        ExcluiMovimentoFinanceiro = MovimentoFinanceiro.Excluir(gEmpresa, pData, lNumeroMovimento)
        ' AndAlso stops at the first failed test: a missing number, a different tag or range, or
        ' an entry that has its own receipt ends the walk.
        Do While ExcluiMovimentoFinanceiro AndAlso lAnterior.LocalizarCodigo(gEmpresa, pData, lNumero) AndAlso
                 lAnterior.DadosInterno = MovimentoFinanceiro.DadosInterno AndAlso lAnterior.Complemento = MovimentoFinanceiro.Complemento AndAlso
                 Not lRecebimento.LocalizarRegistroEspecial(gEmpresa, pData, lAnterior.Periodo, lCodigoTipoRecebimento, lNumero)
            ' The result carries the outcome of the last deletion, and a failure ends the loop.
            ExcluiMovimentoFinanceiro = lAnterior.Excluir(gEmpresa, pData, lNumero)
            lNumero = lNumero - 1
        Loop

    End Function

    ''' <summary>
    ''' Opens a blank receipt: clears the screen, leaves only OK and Cancel in use and focuses the
    ''' client. In cashier mode the receipt date is preset to the cashier's date.
    ''' </summary>
    Private Sub Inclui()

        grbDados.Enabled = True
        LimpaTela()
        AtivaBotoes(False)
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        cboCliente.Focus()

        If lCxFinanceiro = True Then
            txtDataRecebimento.Text = fMascaraData(lCxDataBaixa)
            cboCliente.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Posts one financial entry for the given value and form of payment. The debit account starts
    ''' from the lancamento, is replaced by the portador account, then by the integration account
    ''' named after the form of payment; the credit account starts from the lancamento and is
    ''' replaced by the plan account named after the client. Returns True only when Incluir
    ''' succeeds.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiro(ByVal pValor As Decimal, ByVal pFormaPagamento As String) As Boolean
        Dim pContaDebito, pContaCredito As String
        Dim pHistorico As String

        IncluiMovimentoFinanceiro = False

        ' AtualizaTelaBaixa reads the two dates back from this text at positions 8 and 21.
        pHistorico = "REF. A " & txtDataInicial.Text & " A " & txtDataFinal.Text

        ' Without the lancamento nothing is posted, and the caller stops.
        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then

            pContaDebito = LancamentoFinanceiro.ContaDebito
            ' The account comes from the global portador, while CodigoPortador below is written
            ' from lCxPortadorFinanceiro.
            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                pContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If
            pContaCredito = LancamentoFinanceiro.ContaCredito
            ' The credit account is found by the name CLIENTE followed by the client's name as
            ' shown in the combo.
            If PlanoConta.LocalizarNome(gEmpresa, "CLIENTE " & cboCliente.Text) Then
                pContaCredito = PlanoConta.Codigo

            End If

            ' Any form of payment containing CHEQUE is reduced to CHEQUE, so for example CHEQUE
            ' PRE looks up BAIXA NOTA ABASTECIMENTO CHEQUE.
            If pFormaPagamento Like "*CHEQUE*" Then
                pFormaPagamento = "CHEQUE"
            End If

            ' When an integration entry exists for this form of payment, its debit account wins
            ' over the portador account.
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "BAIXA NOTA ABASTECIMENTO " & pFormaPagamento) Then
                pContaDebito = IntegracaoCaixa.ContaDebito
            End If

            MovimentoFinanceiro.Empresa = gEmpresa
            MovimentoFinanceiro.Data = txtDataRecebimento.Text
            ' Callers read NumeroMovimento back after Incluir as the number of the posted entry.
            MovimentoFinanceiro.NumeroMovimento = 1
            MovimentoFinanceiro.Valor = pValor
            ' Stores the count shown in the label, e.g. QTD:3.
            MovimentoFinanceiro.NumeroDocumento = "QTD:" & Val(lblTotalQtd.Text)
            MovimentoFinanceiro.CodigoHistorico = LancamentoFinanceiro.HistoricoPadrao
            MovimentoFinanceiro.Complemento = pHistorico
            MovimentoFinanceiro.NumeroContaDebito = pContaDebito
            MovimentoFinanceiro.NumeroContaCredito = pContaCredito
            MovimentoFinanceiro.CodigoPortador = lCxPortadorFinanceiro
            MovimentoFinanceiro.CodigoUsuario = gUsuario
            MovimentoFinanceiro.Periodo = lCxPeriodo
            ' The REC.NOTA tag is what the browse lookups search for, and the client code is what
            ' AtualizaTelaBaixa parses back; ExcluiMovimentoFinanceiro compares the whole value to
            ' find sibling entries.
            MovimentoFinanceiro.DadosInterno = "REC.NOTA|@|" & cboCliente.SelectedValue & "|@|"
            MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
            ' A new receipt is stamped with the current time. A changed one keeps its original
            ' typing stamp, read by AtualizaTelaBaixa, and gets the alteration stamp instead.
            If lOpcao = 1 Then
                ' New receipts take the current time as their typing stamp.
                MovimentoFinanceiro.DataDigitacao = Format(Now, "dd/MM/yyyy")
                MovimentoFinanceiro.HoraDigitacao = Format(Now, "HH:mm:ss")
                MovimentoFinanceiro.DataAlteracao = "00:00:00"
                MovimentoFinanceiro.HoraAlteracao = "00:00:00"
            Else
                MovimentoFinanceiro.DataDigitacao = lCxDataDigitacao
                MovimentoFinanceiro.HoraDigitacao = lCxHoraDigitacao
                MovimentoFinanceiro.DataAlteracao = Format(Now, "dd/MM/yyyy")
                MovimentoFinanceiro.HoraAlteracao = Format(Now, "HH:mm:ss")
            End If

            ' Each posted entry is audited with its date, portador, period, document and value.
            If MovimentoFinanceiro.Incluir Then
                GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & MovimentoFinanceiro.CodigoPortador & " Per:" & MovimentoFinanceiro.Periodo & " Doc:" & MovimentoFinanceiro.NumeroDocumento & " Vlr:" & pValor)
                IncluiMovimentoFinanceiro = True
            Else
                MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' The message shows the lancamento code that was not found.
            MessageBox.Show("Não será possível integrar com o caixa!" & vbLf _
             & "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro _
             , "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Posts the receipt entry, taking its totals from the labels. The labels must already be
    ''' filled: count and gross by CalculaColunasGridDados, received, interest and discount by
    ''' CalculaColunasGridRecebimento. Returns True only when Incluir succeeds.
    ''' </summary>
    Private Function IncluiMovimentoRecebimento() As Boolean

        IncluiMovimentoRecebimento = False

        MovimentoRecebimento.Empresa = gEmpresa
        ' The receipt date box is the date of the receipt, the same date the financial entries
        ' carry.
        MovimentoRecebimento.Data = txtDataRecebimento.Text
        MovimentoRecebimento.Periodo = lCxPeriodo
        MovimentoRecebimento.TipoRecebimento = lCodigoTipoRecebimento
        MovimentoRecebimento.NumeroMovimento = 1
        MovimentoRecebimento.TipoData = "E"
        ' The date range typed on screen is stored on the receipt as well.
        MovimentoRecebimento.DataInicial = txtDataInicial.Text
        MovimentoRecebimento.DataFinal = txtDataFinal.Text
        MovimentoRecebimento.NumeroDocumento = ""
        ' The labels are parsed back into numbers, so any formatting they show has to be readable
        ' by fValidaValor.
        MovimentoRecebimento.ValorRecebido = fValidaValor(lblTotalRecebido.Text)
        MovimentoRecebimento.Observacao = ""
        ' Links the receipt to the last financial entry posted; AtualizaTelaBaixa and
        ' ExcluiMovimentoFinanceiro look it up by that number.
        MovimentoRecebimento.NumeroMovimentoFinanceiro = MovimentoFinanceiro.NumeroMovimento
        MovimentoRecebimento.CodigoCartao = 0
        MovimentoRecebimento.Quantidade = Val(lblTotalQtd.Text)
        MovimentoRecebimento.ValorBruto = fValidaValor(lblTotalBruto.Text)
        MovimentoRecebimento.ValorADM = 0
        MovimentoRecebimento.ValorAntecipacao = 0
        MovimentoRecebimento.CodigoCliente = Val(cboCliente.SelectedValue)    ' Codigo do Cliente
        MovimentoRecebimento.Juros = fValidaValor(lblTotalJuros.Text)
        MovimentoRecebimento.Desconto = fValidaValor(lblTotalDesconto.Text)
        If MovimentoRecebimento.Incluir Then
            IncluiMovimentoRecebimento = True
        Else
            MessageBox.Show("Não foi possível incluir este movimento de recebimento!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function

    ''' <summary>
    ''' Reloads both grids, then clears the combos, the date boxes and the total labels.
    ''' </summary>
    Private Sub LimpaTela()

        AtualizaGridDadosBaixa(CDate("31/12/2500"), 1, 1)
        AtualizaGridDadosRecebimento(CDate("31/12/2500"), 0)


        cboCliente.SelectedValue = 0
        cboClienteConveniado.SelectedValue = 0

        txtDataRecebimento.Text = ""
        txtDataInicial.Text = ""
        txtDataFinal.Text = ""

        lblTotalQtd.Text = ""
        lblTotalBruto.Text = ""

        lblTotalJuros.Text = ""
        lblTotalDesconto.Text = ""

        lblTotalRecebido.Text = ""

    End Sub

    ''' <summary>
    ''' Sets or clears the mark on every loaded row, then moves to the first row; totals are
    ''' recalculated by CalculaColunasGridDados when the current cell changes.
    ''' </summary>
    Private Sub MarcaDesmarcaGridDados(ByVal pMarca As Boolean)
        Dim x As Short

        ' With no rows there is nothing to mark.
        If lQtdGridDados > 0 Then

            For x = 0 To lQtdGridDados - 1
                dtgDados.Item(x, 0) = pMarca
            Next

        End If

        dtgDados.CurrentRowIndex = 0

    End Sub

    ''' <summary>
    ''' Checks the header fields in order and stops at the first problem, focusing the field: client
    ''' chosen, start and end dates valid, start not after end, receipt date valid, receipt date not
    ''' before the end date.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        ' Verifica a seleção do cliente
        If cboCliente.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um cliente.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCliente.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        ' A start date after the end date is rejected; equal dates are allowed.
        If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataRecebimento.Text) Then
            MessageBox.Show("Informe uma data de recebimento!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataRecebimento.Focus()
            Exit Function
        End If

        ' A receipt dated a day before the end of the range is rejected; the receipt date must be
        ' on or after the end date.
        If CDate(txtDataRecebimento.Text) < CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser menor ou igual a " & txtDataFinal.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataRecebimento.Focus()
            Exit Function
        End If

        ' Reached only when every check passed.
        ValidaCampos = True

    End Function

    ''' <summary>
    ''' True when at least one loaded row is marked.
    ''' </summary>
    Private Function ValidaCamposGridDados() As Boolean
        Dim linha As Short

        Dim lValor As Boolean = False

        For linha = 0 To lQtdGridDados - 1
            If dtgDados.Item(linha, 0) = True Then
                lValor = True
                Exit For
            End If
        Next

        ValidaCamposGridDados = lValor

    End Function

    ''' <summary>
    ''' Checks that the positive payment lines add up to exactly the gross total. For example, a
    ''' gross of 150.00 with lines of 100.00 and 50.00 passes. A sum of 0 shows a message and opens
    ''' the second tab; any other difference returns False with no message.
    ''' </summary>
    Private Function ValidaCamposGridRecebimento() As Boolean
        Dim linha As Short
        Dim qtdItens As Integer

        qtdItens = dtgRecebimento.BindingContext(dtgRecebimento.DataSource, dtgRecebimento.DataMember).Count

        Dim lValor As Boolean
        Dim lTotalRecebimentos As Decimal = 0
        lValor = False

        For linha = 0 To qtdItens - 1
            ' Only positive lines count, including any DESCONTO and JUROS lines.
            If fValidaValor(dtgRecebimento.Item(linha, 2)) > 0 Then
                lTotalRecebimentos = lTotalRecebimentos + dtgRecebimento.Item(linha, 2)
            End If
        Next

        ' The comparison is exact, so amounts must match to the cent.
        If fValidaValor(lblTotalBruto.Text) = lTotalRecebimentos Then
            lValor = True
        ElseIf lTotalRecebimentos = 0 Then
            MessageBox.Show("Informe a forma de recebimento.", "Forma de recebimento nao informada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Switches TabControl1 to its second tab.
            TabControl1.SelectedIndex = 1
        End If

        ValidaCamposGridRecebimento = lValor

    End Function
#End Region


#Region " Rotinas Disparadas pelos Botões "

    ''' <summary>
    ''' Changing a receipt only unlocks the screen. The old postings are removed and rewritten when
    ''' OK runs LoopBaixaNotaAbastecimento with lOpcao 2. The payment grid, which AtualizaTelaBaixa
    ''' does not load, is laid out again empty here, to be filled again.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        GravaAuditoria(1, Me.Name, 3, "")

        ' Change mode, read later by LoopBaixaNotaAbastecimento and IncluiMovimentoFinanceiro.
        lOpcao = 2
        AtivaBotoes(False)

        'Exceções à rotina........
        btnAlterar.Visible = True
        ' Stays visible but disabled while the change is open.
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        ' Unlocks the data group so rows can be marked and totals edited.
        grbDados.Enabled = True
        ' Rebuilt with every value at 0; the amounts must be typed again before OK.
        AtualizaGridDadosRecebimento(lDataBaixa, lNumeroMovimento)

        dtgDados.Focus()

    End Sub

    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        GravaAuditoria(1, Me.Name, 13, "")

        ' Moves to the previous REC.NOTA entry; at the start the screen stays as it was.
        If MovimentoFinanceiro.LocalizarAnteriorEspecial("REC.NOTA") Then
            AtualizaTelaBaixa()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Drops the edit. In cashier mode the form closes; otherwise the entry last shown is loaded
    ''' again if it still exists, or the screen is cleared with only Novo and Sair left.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        lOpcao = 0

        If lCxFinanceiro Then
            btnSair_Click(btnSair, New System.EventArgs())
        Else

            ' Looked up by the date and number kept from the last loaded entry.
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lDataBaixa, lNumeroMovimento) Then
                AtualizaTelaBaixa()
                AtivaBotoes(True)
                btnAlterar.Focus()
            Else
                AtivaBotoes(False)
                LimpaTela()
                btnNovo.Enabled = True
                btnSair.Enabled = True
                btnNovo.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears every mark in dtgDados.
    ''' </summary>
    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGridDados(False)
    End Sub

    ''' <summary>
    ''' The reversal runs in the order financial entries, receipt entry, paid notes, and each step
    ''' runs only if the one before succeeded. In cashier mode the form closes afterwards whatever
    ''' the answer.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        GravaAuditoria(1, Me.Name, 4, "")

        ' Runs only when a receipt date is present, i.e. a receipt is on screen.
        If IsDate(txtDataRecebimento.Text) Then
            If MessageBox.Show("Deseja Realmente estornar esta baixa?", "Estorno de Baixa!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                ' The entry is audited before it is removed.
                GravaAuditoria(1, Me.Name, 10, "Cliente:" & lCodigoCliente & " " & MovimentoFinanceiro.NumeroDocumento & " " & MovimentoFinanceiro.Complemento)

                ' The financial entries are deleted by the date typed in the box.
                If ExcluiMovimentoFinanceiro(txtDataRecebimento.Text) Then
                    If MovimentoRecebimento.Excluir(gEmpresa, txtDataRecebimento.Text, lCxPeriodo, lCodigoTipoRecebimento, lNumeroMovRec) Then

                        ' The settled rows are put back using the date and number kept from the
                        ' loaded entry.
                        If EstornaBaixa(lDataBaixa, lCodigoCliente, lNumeroMovimento) Then

                            ' After a full reversal the screen moves to the newest remaining
                            ' receipt, or to an empty screen with Novo and Sair when none is left.
                            LimpaTela()

                            If MovimentoFinanceiro.LocalizarUltimoEspecial(gEmpresa, "REC.NOTA") Then
                                AtualizaTelaBaixa()
                                AtivaBotoes(True)
                            Else
                                AtivaBotoes(False)
                                btnNovo.Enabled = True
                                btnSair.Enabled = True
                                btnNovo.Focus()
                            End If

                        Else
                            MessageBox.Show("Não foi possível estornar as baixas de cartão!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    Else
                        MessageBox.Show("Não foi possível excluir o registro de recebimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir o registro financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        ' In cashier mode the form closes whether the reversal ran, failed or was declined.
        If lCxFinanceiro Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Loads the open rows only when the header fields pass validation.
    ''' </summary>
    Private Sub btnFiltro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltro.Click

        'Verifica se existem dados válidos e chama o procedimento
        'de atualização da grade

        If ValidaCampos() Then
            AtualizaGridDadosInclusao()
        End If

    End Sub

    ''' <summary>
    ''' Marks every row in dtgDados.
    ''' </summary>
    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGridDados(True)
    End Sub

    ''' <summary>
    ''' New receipt mode; Inclui clears and unlocks the screen.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click

        GravaAuditoria(1, Me.Name, 2, "")

        lOpcao = 1
        Inclui()

    End Sub

    ''' <summary>
    ''' Validates the header, the marks and the payment total, asks for confirmation, and then posts
    ''' through LoopBaixaNotaAbastecimento.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If Not ValidaCampos() Then Exit Sub
        ' At least one note must be marked.
        If Not ValidaCamposGridDados() Then
            MessageBox.Show("Selecione ao menos uma nota para baixar.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Payment lines that do not match the gross total stop here, with a message only when
        ' nothing was typed.
        If ValidaCamposGridRecebimento() Then

            If MessageBox.Show("Deseja realmente baixar as notas de abastecimentos selecionadas?", "Baixa de Notas de Abastecimento!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                LoopBaixaNotaAbastecimento()
                ' The buttons return to browse whether or not posting succeeded, and the screen is
                ' not reloaded.
                AtivaBotoes(True)
                lOpcao = 0
                ' In cashier mode the form closes after posting.
                If lCxFinanceiro Then
                    btnSair_Click(btnSair, New System.EventArgs())
                Else
                    btnNovo.Focus()
                End If

            End If

        End If

    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click

        GravaAuditoria(1, Me.Name, 12, "")

        ' Moves to the first REC.NOTA entry.
        If MovimentoFinanceiro.LocalizarPrimeiroEspecial("REC.NOTA") Then
            AtualizaTelaBaixa()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Moves to the next REC.NOTA entry; at the end the screen stays as it was.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click

        GravaAuditoria(1, Me.Name, 14, "")

        If MovimentoFinanceiro.LocalizarProximoEspecial("REC.NOTA") Then
            AtualizaTelaBaixa()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Closes the form; cashier mode uses this as its exit.
    ''' </summary>
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves to the newest REC.NOTA entry of the company.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click

        GravaAuditoria(1, Me.Name, 15, "")

        If MovimentoFinanceiro.LocalizarUltimoEspecial(gEmpresa, "REC.NOTA") Then
            AtualizaTelaBaixa()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#End Region

#Region " Validações de Campos "

    ''' <summary>
    ''' Return moves to the start date; setting KeyAscii to 0 marks the key handled so it goes no
    ''' further.
    ''' </summary>
    Private Sub cboCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCliente.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Leaving the combo with a client chosen proposes the dates and runs the filter; without a
    ''' receipt date ValidaCampos stops the filter with its message.
    ''' </summary>
    Private Sub cboCliente_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCliente.Leave

        If cboCliente.SelectedValue > 0 Then
            CalculaDatas(cboCliente.SelectedValue)
            btnFiltro_Click(btnFiltro, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' An empty receipt date is filled with today, shown without the mask, and its first four
    ''' characters are selected.
    ''' </summary>
    Private Sub txtDataRecebimento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Enter
        If Trim(txtDataRecebimento.Text).Length = 0 Then
            txtDataRecebimento.Text = fMascaraData(Date.Now)
        End If
        'Mostra a data sem a mascara
        txtDataRecebimento.Text = fDesmascaraData(txtDataRecebimento.Text)
        'Seleciona o texto
        txtDataRecebimento.SelectionStart = 0
        txtDataRecebimento.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Return moves to the filter button; ValidaInteiro may zero KeyAscii, and a zero marks the key
    ''' handled.
    ''' </summary>
    Private Sub txtDataRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataRecebimento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            btnFiltro.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The date is masked again when the box loses focus.
    ''' </summary>
    Private Sub txtDataRecebimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Leave

        txtDataRecebimento.Text = fMascaraData(txtDataRecebimento.Text)

    End Sub

    ''' <summary>
    ''' Shows the start date without the mask and selects its first four characters.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        'Mostra a data sem a mascara
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        'Seleciona o texto
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Return moves to the end date; the key then goes through ValidaInteiro as in the other date
    ''' boxes.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The start date is masked again on leaving; ValidaCampos parses this masked text.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    ''' <summary>
    ''' Shows the end date without the mask and selects its first four characters.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        'Mostra a data sem a mascara
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        'Seleciona o texto
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Return moves on to the receipt date, or to the filter when that box is locked in cashier
    ''' mode.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            If txtDataRecebimento.Enabled = True Then
                txtDataRecebimento.Focus()
            Else
                btnFiltro.Focus()
            End If
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The end date is masked again on leaving.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave

        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)


    End Sub

    ''' <summary>
    ''' Recomputes the note totals when the current cell moves; the flag keeps a cell change raised
    ''' during the computation from starting another one.
    ''' </summary>
    Private Sub dtgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        If ExecutaCellChangedDados Then
            ExecutaCellChangedDados = False
            CalculaColunasGridDados()
            ExecutaCellChangedDados = True

        End If
    End Sub

    ''' <summary>
    ''' Recomputes the payment totals when the current cell moves, guarded the same way as dtgDados.
    ''' </summary>
    Private Sub dtgRecebimento_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgRecebimento.CurrentCellChanged
        If ExecutaCellChangedRecebimento Then
            ExecutaCellChangedRecebimento = False
            CalculaColunasGridRecebimento()
            ExecutaCellChangedRecebimento = True

        End If

    End Sub

#End Region

End Class
