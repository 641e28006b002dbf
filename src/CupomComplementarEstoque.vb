' Lets the user count stock items against the quantity held in the ECF sub-stock, prints the
' shortfall as items of one fiscal coupon on the fiscal printer, and records each printed item in
' the database. The grid starts empty with a fixed column layout, and RecalculaGrid refills the
' lookup columns and totals whenever the current cell changes. On print, Relatorio opens the
' coupon, and for each row with a quantity to print it runs a chain: ImprimeItemCupomFiscal,
' IncluiCupomFiscal, IncluiMovimentoCaixa, IncluiCupomFiscalItem, SubtraiEstoque,
' IncluiMovimentoLubrificante. Relatorio then fixes the received value and closes the coupon. The
' chain relies on form-level state set earlier in the run: the coupon number, date and running
' total, plus the Produto and Aliquota records that Relatorio positions before each item.
Imports System.Windows.Forms
Imports System.Data
Imports OleDb

Public Class CupomComplementarEstoque
    Inherits System.Windows.Forms.Form

    Private lNomeArquivoXML As String
    Private lNomeArquivoXSD As String
    Private lNomeArquivoCompactado As String
    Private lNomeArquivo(10) As String
    Dim lSQL As String
    '
    Dim lEcfInstalada As Boolean
    Private lSerieECF As String
    '
    Dim lDataCupom As Date
    ''' <summary>
    ''' Running sum of the item totals sold on the current coupon; Relatorio resets it to 0 before
    ''' opening the coupon, and FinalizaCupomFiscal pays exactly this amount.
    ''' </summary>
    Dim lTotalCupom As Decimal
    ''' <summary>
    ''' Coupon number read from the printer right after the coupon opens; every cupom, cupom item
    ''' and payment update for this run is keyed by it.
    ''' </summary>
    Dim lCodigoCupomEcf As Integer
    Dim lCodigoEcf As Short
    ''' <summary>
    ''' Item order on the coupon, read from the printer just before each sale and shared by the
    ''' cupom and cupom item records of that sale.
    ''' </summary>
    Dim lOrdemECF As Short
    Dim lPeriodo As Short
    Dim lIlha As Short
    Dim lTipoSubEstoque As Short
    Dim lTipoMovimento As Short
    Dim lFuncionario As Short
    '
    Dim lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Holds the single "Table1" table bound to the grid; rebuilt by AtualizaGridInclusao.
    ''' </summary>
    Private dsDadosGrid As DataSet = New DataSet
    Public TabelaGenerica As Object '-- AdoDataLib.Tabela 
    Dim Aliquota As New CadastroDLL.cAliquota
    Dim Ecf As New CadastroDLL.cEcf
    Dim Estoque As New CadastroDLL.cEstoque
    Dim IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim LiberacaoDigitacao As New CadastroDLL.cLiberacaoDigitacao
    Dim MovimentoCupomFiscal As New CadastroDLL.cMovimentoCupomFiscal
    Dim MovimentoCupomFiscalItem As New CadastroDLL.cMovimentoCupomFiscalItem
    Dim MovimentoLubrificante As New CadastroDLL.cMovimentoLubrificante
    Dim MovimentoVendaConveniencia As New CadastroDLL.cMovimentoVendaConveniencia
    Dim MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Dim Produto As New CadastroDLL.cProduto
    Dim SubEstoque As New CadastroDLL.cSubEstoque
    Public lBematechFiscal As Bematech.Fiscal.ECF.ImpressoraFiscal = Bematech.Fiscal.ECF.ImpressoraFiscal.Construir()
    ''' <summary>
    ''' Re-entrancy guard for dtgDados_CurrentCellChanged, because RecalculaGrid moves the current
    ''' cell itself and would otherwise trigger itself again.
    ''' </summary>
    Dim ExecutaCellChanged As Boolean = True
    Dim conn As OleDbConnection
    Dim cmd As OleDbCommand
    Dim drTabela As OleDbDataReader
    '

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler MyBase.KeyDown, AddressOf CupomComplementarEstoque_KeyDown
    End Sub

    Private Sub CupomComplementarEstoque_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' AtualizaConstantes runs before the grid is built, so the period, ECF code and printer
        ' flag are set before any item can be printed.
        Cursor.Current = Cursors.Arrow
        CentraForm(Me)
        AtualizaConstantes()
        AtualizaGridInclusao()
    End Sub

    Private Function AbreCupomFiscal() As Boolean
        ' Returns False without touching the printer when no ECF is configured, and Relatorio then
        ' skips all printing and recording.
        AbreCupomFiscal = False
        Try
            If lEcfInstalada Then
                lBematechFiscal.Cupom.Abrir()
                ' The coupon number is taken from the printer after Abrir, so it is the number of
                ' the coupon just opened.
                lCodigoCupomEcf = lBematechFiscal.Informacao.NumeroCupom
                AbreCupomFiscal = True
            End If
        Catch ex As Bematech.Fiscal.ECF.FiscalException
            ' A printer error is only reported here; the False result stops Relatorio from going
            ' on.
            MessageBox.Show("Erro na rotina: AbreCupomFiscal: " + ex.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub AtualizaConstantes()
        Dim lSolicitarNumeroDocumento As Boolean
        Dim lTipoVenda As String
        '
        lPeriodo = 1
        lIlha = 1
        lTipoSubEstoque = 2 'ECF
        lTipoMovimento = 1
        lFuncionario = 1
        '
        lEcfInstalada = False
        ' Only the exact value "SIM" turns the printer on; any other value, including a missing
        ' key, leaves it off.
        If ReadINI("CUPOM FISCAL", "ECF Instalada", gNomeArquivoINI) = "SIM" Then
            lEcfInstalada = True
        End If
        lSerieECF = ReadINI("CUPOM FISCAL", "Serie ECF", gNomeArquivoINI)
        '
        lCodigoEcf = 1
        ' Falls back to ECF code 1 when the serial number from the INI is not found for the
        ' company.
        If Ecf.LocalizarNumeroSerie(gEmpresa, lSerieECF) Then
            lCodigoEcf = Ecf.Codigo
        End If
        '
        lTipoVenda = ReadINI("CUPOM FISCAL", "Tipo de Venda", gNomeArquivoINI)
        ' Any sale type other than the four listed keeps movement type 1; "CONVENIENCIA" also
        ' switches the release lookup below to key 3.
        If lTipoVenda = "CONVENIENCIA" Then
            lSolicitarNumeroDocumento = True
            lTipoMovimento = 1
        ElseIf lTipoVenda = "CUPOM FISCAL" Or lTipoVenda = "CUPOM FISCAL/CONVENIENCIA" Or lTipoVenda = "AUTOMACAO" Then
            lTipoMovimento = 2
        End If
        '
        Dim lChaveEstoque As Short
        ' Release key 2 is used for coupon sales and key 3 for convenience sales; the period comes
        ' from that release record's initial period when it exists.
        lChaveEstoque = 2
        If lSolicitarNumeroDocumento Then
            lChaveEstoque = 3
        End If
        If LiberacaoDigitacao.LocalizarCodigo(gEmpresa, lChaveEstoque) Then
            lPeriodo = LiberacaoDigitacao.PeriodoInicial
        End If
        If lSolicitarNumeroDocumento Then
            ' For convenience sales, a company name matching this pattern forces the period back
            ' to 1 whatever the release record says.
            If UCase(gNomeEmpresa) Like "*POSTO EXEMPLO*" Then
                lPeriodo = 1
            End If
        End If
    End Sub

    Private Sub AtualizaGridInclusao()
        Dim lDs As DataSet = New DataSet
        Dim lDataView As DataView = New DataView
        Dim Tabela As DataTable = New DataTable
        Dim i As Short
        '
        CriaColunasGrid("Table1")
        ' The query is run only for its column names and types; no row from it is copied, so the
        ' grid starts empty. Several aliases repeat the same source column just to give the grid
        ' its seven working columns.
        lSQL = "SELECT TOP 1 [Codigo do Produto], [Codigo do Produto] AS CodigoProduto, [Tipo do Movimento] AS NomeProduto, "
        lSQL &= "Quantidade AS Contagem, Quantidade AS QtdAtual, Quantidade AS QtdImprimir, [Valor Unitario], [Valor Unitario] AS ValorTotal"
        lSQL &= "  FROM Movimento_Venda_Conveniencia"
        lSQL &= " WHERE Empresa = " & 99
        lSQL &= "   AND [Cupom Cancelado] = " & preparaBooleano(False)
        lSQL &= "   AND [Item Cancelado] = " & preparaBooleano(False)
        '
        Try
            lDs = MovimentoVendaConveniencia.MontaDS(lSQL)
            dsDadosGrid = New DataSet
            ' A DataTable created without a name is given the name "Table1" when added to the
            ' DataSet, which is why the style mapping and DataMember both use "Table1".
            dsDadosGrid.Tables.Add(Tabela)
            ' Copies each result column's name and type into the empty table, so the bound table
            ' has the query's columns but no rows.
            For i = 0 To lDs.Tables(0).Columns.Count - 1
                dsDadosGrid.Tables(0).Columns.Add(lDs.Tables(0).Columns(i).ColumnName, lDs.Tables(0).Columns(i).DataType)
            Next
            '
            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = dsDadosGrid
                .DataMember = "Table1"
            End With
            '
        Catch ex As Exception
            ' On failure the grid is left unbound, and the message shows the current error text.
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid layout as seven styled columns in this order: code, product name (combo),
    ''' count, current quantity, quantity to print, unit price and total. RecalculaGrid, Relatorio
    ''' and ValidaCamposGrid address cells by these positions 0 to 6, so reordering the columns here
    ''' breaks them.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        Dim lColumnComboBox As DataGridComboBox.DataGridComboBoxColumn
        'Especificando um TableStyles - começo
        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela
        'Especificando um TableStyles - fim
        Dim lColumn As New DataGridTextBoxColumn
        With lColumn
            .MappingName = "Codigo do Produto"
            .HeaderText = "Cod."
            .Width = 40
            .NullText = ""
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lColumn)
        lColumnComboBox = New DataGridComboBox.DataGridComboBoxColumn
        With lColumnComboBox
            .MappingName = "CodigoProduto"
            .HeaderText = "Nome do Produto"
            .Width = 300
            .NullText = ""
            .ReadOnly = False
            ' The combo lists only active products, sorted by name, with the name shown and the
            ' code as the value; the list is loaded once, when the style is built.
            .ColumnComboBox.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto WHERE Inativo = " & preparaBooleano(False) & " ORDER BY Nome").Tables("Produto").DefaultView
            .ColumnComboBox.DisplayMember = "Nome"
            .ColumnComboBox.ValueMember = "Codigo"
            ' Rows take the combo's height so the drop-down fits inside a grid row.
            lTableStyle.PreferredRowHeight = .ColumnComboBox.Height
        End With
        lTableStyle.GridColumnStyles.Add(lColumnComboBox)
        'especificando colunas adicionais - ini
        lColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With lColumn
            .MappingName = "Contagem"
            .HeaderText = "Contagem"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lColumn)
        '
        lColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With lColumn
            .MappingName = "QtdAtual"
            .HeaderText = "Qtd.Atual"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            ' Current quantity, quantity to print, unit price and total are read-only;
            ' RecalculaGrid fills them, so only code, name and count are typed by the user.
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColumn)
        '
        lColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With lColumn
            .MappingName = "QtdImprimir"
            .HeaderText = "Qtd.Imprimir"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColumn)
        '
        'especificando colunas adicionais - fim
        lColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With lColumn
            .MappingName = "Valor Unitario"
            .HeaderText = "Vlr.Unit."
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColumn)
        '
        lColumn = New System.Windows.Forms.DataGridTextBoxColumn
        With lColumn
            .MappingName = "ValorTotal"
            .HeaderText = "Vlr.Total"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColumn)
        '
    End Sub

    Private Sub FinalizaCupomFiscal()
        Dim lValorAcrescimoDesconto As Decimal
        '
        lValorAcrescimoDesconto = 0
        Try
            If lEcfInstalada Then
                lBematechFiscal.Cupom.IniciarFechamento(Bematech.Fiscal.ECF.TipoOperacao.Desconto, Bematech.Fiscal.ECF.TipoAcrescimoDesconto.Valor, lValorAcrescimoDesconto)
                lBematechFiscal.Cupom.EfetuarPagamento("Dinheiro", lTotalCupom, "Obrigado pela preferencia")
                lBematechFiscal.Cupom.TerminarFechamento()
            End If
        Catch ex As Bematech.Fiscal.ECF.FiscalException
            MessageBox.Show("Erro na rotina: FinalizaCupomFiscal: " + ex.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Rethrown so Relatorio's handler logs the error and cancels the open coupon.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sells one item on the printer and then records it through IncluiCupomFiscal. Nothing is
    ''' reported back to the caller; failures only show messages. lProximidade records the last step
    ''' reached, for the error log.
    ''' </summary>
    Private Sub ImprimeItemCupomFiscal(ByVal pCodigoProduto As String, ByVal pNomeProduto As String, ByVal pAliquota As String, ByVal pQuantidade As Decimal, ByVal pValorUnitario As Decimal)
        Dim lProximidade As Short
        Dim lValorTotal As Decimal
        '
        lProximidade = 0
        ' The total is rounded to two decimals through the fixed format before use; for example
        ' 1.5 × 2.335 = 3.5025 becomes 3.50.
        lValorTotal = Format(pQuantidade * pValorUnitario, "00000000.00")
        Try
            lProximidade = 1
            If lEcfInstalada Then
                lProximidade = 2
                ' The item's order is taken as the printer's last sold item plus one, before
                ' Vender, so it matches the item about to be sold.
                lOrdemECF = lBematechFiscal.Informacao.NumeroUltimoItemVendido + 1
                lProximidade = 3
                lBematechFiscal.Cupom.AumentarDescricaoItem(pNomeProduto)
                lProximidade = 4
                lBematechFiscal.Cupom.Vender(pCodigoProduto, "teste", pAliquota, pQuantidade, pValorUnitario)
                ' The coupon total grows for every item sold on the printer. That total is what
                ' FinalizaCupomFiscal pays in cash.
                lTotalCupom += lValorTotal
                lProximidade = 5
                ' Database recording happens only after the printer accepted the sale; a false
                ' result is not acted on here.
                If IncluiCupomFiscal(pValorUnitario, pQuantidade, lValorTotal) Then
                    lProximidade = 6
                End If
            End If

        Catch ex As Exception
            ' Any error, including one from the recording chain, is logged with the step number
            ' and not rethrown, so Relatorio goes on with the next row.
            CriaLogSGP(Me.GetType.Name & ":ImprimeItemCupomFiscal - Erro inesperado", Err.Description, "Proximidade:" & lProximidade)
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Records the coupon for one sold item: first the cash movement, then the cupom record, then
    ''' through IncluiCupomFiscalItem the item, the stock and the lubricant movement. It returns
    ''' True only when every step succeeds. It reads Produto and Aliquota as positioned by Relatorio
    ''' for this row.
    ''' </summary>
    Private Function IncluiCupomFiscal(ByVal pValorUnitario As Decimal, ByVal pQuantidade As Decimal, ByVal pValorTotal As Decimal) As Boolean
        Dim lHistoricoInformado As String
        Dim lDataHora As Date
        '
        IncluiCupomFiscal = False
        Try
            lHistoricoInformado = "VENDA DE LUBRIFICANTES"
            ' The cash integration record named "VENDA DE LUBRIFICANTES" supplies the debit and
            ' credit accounts and the standard history; without it nothing is recorded for this
            ' item.
            If IntegracaoCaixa.LocalizarNome(gEmpresa, lHistoricoInformado) Then
                ' The complement built here also serves as the search key in IncluiMovimentoCaixa,
                ' so items with the same period, island, sub-stock and movement type add up into
                ' one cash record.
                lHistoricoInformado = "LUBRIFICANTES Per:" & lPeriodo & " Ilha:" & lIlha & " S.Est:" & lTipoSubEstoque & " T.Mov:" & lTipoMovimento
                If IncluiMovimentoCaixa(pValorTotal, IntegracaoCaixa.ContaDebito, IntegracaoCaixa.ContaCredito, IntegracaoCaixa.HistoricoPadrao, lHistoricoInformado) Then
                    ' The printer's clock gives the coupon date, while Data uses the run date set
                    ' in Relatorio and Hora uses the computer's clock.
                    lDataHora = lBematechFiscal.Informacao.DataHoraAtual
                    With MovimentoCupomFiscal
                        .Empresa = gEmpresa
                        .NumeroCupom = lCodigoCupomEcf
                        .Data = Format(lDataCupom, "dd/MM/yyyy")
                        .DataCupom = Format(lDataHora, "dd/MM/yyyy")
                        .Ordem = lOrdemECF
                        .Hora = Format(Now, "HH:mm:ss")
                        .Periodo = lPeriodo
                        .TipoMovimento = 1
                        .CodigoCliente = 0
                        .CodigoConveniado = 0
                        .CodigoProduto = Produto.Codigo
                        .ValorUnitario = pValorUnitario
                        .Quantidade = pQuantidade
                        .ValorTotal = pValorTotal
                        .FormaPagamento = 1
                        ' lTotalCupom already includes this item, so this stores the total of the
                        ' earlier items. For items of 10.00 and then 5.00, the second record gets
                        ' 15.00 − 5.00 = 10.00. Relatorio later overwrites the received value with
                        ' the full total through AlterarFormaPagamento.
                        .ValorRecebido = lTotalCupom - pValorTotal
                        .NumeroCheque = ""
                        .Telefone = ""
                        .CupomCancelado = False
                        .ItemCancelado = False
                        .Operador = lFuncionario
                        .CodigoAliquota = Aliquota.Codigo
                        .ValorDesconto = 0
                        .Nome = "ECF CC"
                        .CPFCNPJ = ""
                        .TipoCombustivel = ""
                        .CodigoEcf = lCodigoEcf
                        .CodigoGrupo = Produto.CodigoGrupo
                        .TipoSubEstoque = 2
                        .ValorDescontoEmbutido = 0
                        If .Incluir Then
                            ' The item is written only after the cupom header is written.
                            IncluiCupomFiscal = IncluiCupomFiscalItem(lDataHora, pValorUnitario, pQuantidade, pValorTotal)
                        End If
                    End With
                Else
                    MessageBox.Show("Não foi possível incluir cupom fiscal.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Integração de caixa inexistente:" + lHistoricoInformado, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Bematech.Fiscal.ECF.FiscalException
            ' Only printer exceptions are caught here; database exceptions go up to
            ' ImprimeItemCupomFiscal's handler.
            MessageBox.Show("Erro na rotina: IncluiCupomFiscal: " + ex.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the cupom item with the same coupon number, date and order as the header, then lowers
    ''' the stock and adds the lubricant movement. Each step runs only if the one before succeeded.
    ''' </summary>
    Private Function IncluiCupomFiscalItem(ByVal pDataHora As Date, ByVal pValorUnitario As Decimal, ByVal pQuantidade As Decimal, ByVal pValorTotal As Decimal) As Boolean
        IncluiCupomFiscalItem = False
        Try
            With MovimentoCupomFiscalItem
                .Empresa = gEmpresa
                .NumeroCupom = lCodigoCupomEcf
                .Data = Format(lDataCupom, "dd/MM/yyyy")
                .Ordem = lOrdemECF
                .CodigoProduto = Produto.Codigo
                .ValorUnitario = pValorUnitario
                .Quantidade = pQuantidade
                .ValorTotal = pValorTotal
                .ItemCancelado = False
                .ValorDesconto = 0
                .ValorAcrescimo = 0
                .DescontoEmbutido = False
                .Periodo = lPeriodo
                .TipoCombustivel = ""
                .CodigoEcf = lCodigoEcf
                .CodigoAliquota = Aliquota.Codigo
                .CodigoGrupo = Produto.CodigoGrupo
                If .Incluir Then
                    ' The sub-stock type passed here is the form's ECF sub-stock (2), which is the
                    ' same sub-stock whose quantity RecalculaGrid shows as the current quantity.
                    If SubtraiEstoque(Produto.Codigo, pQuantidade, lTipoSubEstoque) Then
                        IncluiCupomFiscalItem = IncluiMovimentoLubrificante(pValorUnitario, pQuantidade, pValorTotal)
                    End If
                End If
            End With
        Catch ex As Bematech.Fiscal.ECF.FiscalException
            MessageBox.Show("Erro na rotina: IncluiCupomFiscalItem: " + ex.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Adds pValor to the cash movement for this run's date, period, island, complement and credit
    ''' account. An existing record is removed and inserted again with the summed value; otherwise a
    ''' new record is created with pValor alone. It returns False if removing or inserting fails.
    ''' </summary>
    Function IncluiMovimentoCaixa(ByVal pValor As Decimal, ByVal pContaDebito As String, ByVal pContaCredito As String, ByVal pCodigoHistoricoPadrao As Short, ByVal pComplemento As String) As Boolean
        Dim lValorMovimento As Decimal
        '
        Try
            IncluiMovimentoCaixa = False
            If MovCaixaPista.LocalizarRegistroEspecial2(gEmpresa, lDataCupom, lPeriodo, lIlha, pComplemento, pContaCredito, "C") Then
                ' Example: an existing record of 20.00 plus an item of 5.00 is removed and
                ' inserted again as 25.00.
                lValorMovimento = MovCaixaPista.Valor + pValor
                If Not MovCaixaPista.Excluir(gEmpresa, lDataCupom, MovCaixaPista.NumeroMovimento) Then
                    MessageBox.Show("Não foi possível excluir o movimento caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Stops before inserting, so the old record stays and this item's value is not
                    ' recorded in the cash.
                    Exit Function
                End If
            Else
                lValorMovimento = pValor
            End If
            '
            With MovCaixaPista
                .Empresa = gEmpresa
                .Data = lDataCupom
                ' The movement number is always set to 1 here.
                .NumeroMovimento = 1
                .Valor = lValorMovimento
                .NumeroDocumento = ""
                .CodigoHistorico = pCodigoHistoricoPadrao
                ' The complement is cut to 50 characters before storing; the search above used the
                ' uncut text.
                .Complemento = Mid(pComplemento, 1, 50)
                .NumeroContaDebito = pContaDebito
                .NumeroContaCredito = pContaCredito
                .TipoMovimento = lTipoMovimento
                .CodigoUsuario = gUsuario
                .Periodo = lPeriodo
                .NumeroIlha = lIlha
                .DadosInterno = "LUBRI|@|" & lTipoSubEstoque & "|@|"
                .CodigoLancamentoPadrao = 1
                .DataDigitacao = Format(Now, "dd/MM/yyyy")
                .HoraDigitacao = Format(Now, "HH:mm:ss")
                .DataAlteracao = "00:00:00"
                .HoraAlteracao = "00:00:00"
                If .Incluir Then
                    IncluiMovimentoCaixa = True
                Else
                    MessageBox.Show("Não foi integrado no caixa o valor=" & Format(pValor, "n"), "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End With
        Catch
            ' Any error is shown and the result stays False, which stops the chain in
            ' IncluiCupomFiscal.
            MessageBox.Show(ErrorToString(), "Erro: Grava Auditoria.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Adds the item to the lubricant movement for the run date, period, island, sub-stock, product
    ''' and employee. An existing row has its quantity and total increased; otherwise a new row is
    ''' inserted. For example, an existing 2 units totalling 20.00 plus 1 unit at 10.00 becomes 3
    ''' units totalling 30.00.
    ''' </summary>
    Private Function IncluiMovimentoLubrificante(ByVal pValorUnitario As Decimal, ByVal pQuantidade As Decimal, ByVal pValorTotal As Decimal) As Boolean
        Dim lOrdemDigitacao As Short
        '
        lOrdemDigitacao = MovimentoLubrificante.ProximaOrdem(gEmpresa, lDataCupom, lPeriodo, lIlha, lTipoMovimento, lTipoSubEstoque)
        IncluiMovimentoLubrificante = False
        Try
            If MovimentoLubrificante.LocalizarRegistro(gEmpresa, lDataCupom, lPeriodo, lIlha, lTipoSubEstoque, Produto.Codigo, lFuncionario) Then
                MovimentoLubrificante.Quantidade += pQuantidade
                MovimentoLubrificante.ValorTotal += pValorTotal
                If MovimentoLubrificante.Alterar(gEmpresa, lDataCupom, lPeriodo, lIlha, lTipoMovimento, lTipoSubEstoque, Produto.Codigo, lFuncionario) Then
                    IncluiMovimentoLubrificante = True
                Else
                    MessageBox.Show("Não foi alterado o MovimentoLubrificante Produto=" & Produto.Codigo, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                With MovimentoLubrificante
                    .Empresa = gEmpresa
                    .Data = Format(lDataCupom, "dd/MM/yyyy")
                    .Periodo = lPeriodo
                    .CodigoFuncionario = lFuncionario
                    .CodigoProduto2 = Produto.Codigo
                    .Quantidade = pQuantidade
                    ' A new row takes its cost from the product record and its sale price from the
                    ' price printed on the coupon.
                    .ValorCusto = Produto.PrecoCusto
                    .ValorVenda = pValorUnitario
                    .ValorTotal = pValorTotal
                    .OrdemDigitacao = lOrdemDigitacao
                    .NumeroIlha = lIlha
                    .CodigoTipoSubEstoque = lTipoSubEstoque
                    .TipoMovimento = lTipoMovimento
                    If .Incluir Then
                        IncluiMovimentoLubrificante = True
                    Else
                        MessageBox.Show("Não foi incluído o MovimentoLubrificante Produto=" & Produto.Codigo, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End With
            End If
        Catch ex As Bematech.Fiscal.ECF.FiscalException
            MessageBox.Show("Erro na rotina: IncluiMovimentoLubrificante: " + ex.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Recomputes every grid row: fills the name from the code or the code from the name, loads the
    ''' current quantity and unit price, and sets the quantity to print and the row total. It then
    ''' sums the totals into the label and enables printing only when that sum is above zero.
    ''' </summary>
    Private Sub RecalculaGrid()
        Dim lLinha As Short
        Dim lCurrentRowIndex As Short
        Dim lCurrentColumnIndex As Short
        Dim lTotalGrid As Short
        Dim lValorTotal As Decimal
        '
        lCurrentRowIndex = dtgDados.CurrentRowIndex
        ' The cell read here is the one the user has just moved to, since this runs from
        ' CurrentCellChanged.
        lCurrentColumnIndex = dtgDados.CurrentCell.ColumnNumber
        lTotalGrid = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        lValorTotal = 0
        Try
            'se mudou o Codigo recupera o Nome do Produto
            For lLinha = 0 To lTotalGrid - 1
                ' A code is turned into a name only while the current cell is in the name column.
                If lCurrentColumnIndex = 1 Then
                    If Not IsDBNull(dtgDados.Item(lLinha, 0)) Then
                        If Val(dtgDados.Item(lLinha, 0)) > 0 Then
                            If Produto.LocalizarCodigo(CInt(Val(dtgDados.Item(lLinha, 0)))) Then
                                dtgDados.Item(lLinha, 1) = Produto.Nome
                            End If
                        End If
                    End If
                End If
                If Not IsDBNull(dtgDados.Item(lLinha, 1)) Then
                    ' The name is then resolved back to a code, and that code reloads the product,
                    ' so the code column wins when both are filled.
                    If Produto.LocalizarNome(dtgDados.Item(lLinha, 1)) Then
                        dtgDados.Item(lLinha, 0) = Produto.Codigo
                    End If
                    If Not IsDBNull(dtgDados.Item(lLinha, 0)) Then
                        If Produto.LocalizarCodigo(CInt(Val(dtgDados.Item(lLinha, 0)))) Then
                            dtgDados.Item(lLinha, 1) = Produto.Nome
                            ' Quantity to print and row total are cleared first, so a product
                            ' change never keeps an old result.
                            dtgDados.Item(lLinha, 4) = 0
                            dtgDados.Item(lLinha, 6) = 0
                            ' The current quantity is the product's ECF sub-stock (type 2), or 0
                            ' when there is no sub-stock record.
                            If SubEstoque.LocalizarCodigo(gEmpresa, Produto.Codigo, 2) Then
                                dtgDados.Item(lLinha, 3) = SubEstoque.Quantidade
                            Else
                                dtgDados.Item(lLinha, 3) = 0
                            End If
                            ' The unit price comes from the company's stock record, falling back
                            ' to the product's own price when there is none.
                            If Estoque.LocalizarCodigo(gEmpresa, Produto.Codigo) Then
                                dtgDados.Item(lLinha, 5) = Estoque.PrecoVenda
                            Else
                                dtgDados.Item(lLinha, 5) = Produto.PrecoVenda
                            End If
                        Else
                            MessageBox.Show("Produto não Cadastrado!", "Produto Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                    ' Rows with no count are left out of the total.
                    If Not IsDBNull(dtgDados.Item(lLinha, 2)) Then '-- Validações 
                        ' Example: current 10 and count 7 give 3 to print, and at a unit price of
                        ' 4.50 a row total of 13.50. A count equal to or above the current
                        ' quantity gives 0 and 0.
                        If dtgDados.Item(lLinha, 3) > dtgDados.Item(lLinha, 2) Then
                            dtgDados.Item(lLinha, 4) = dtgDados.Item(lLinha, 3) - dtgDados.Item(lLinha, 2)
                            dtgDados.Item(lLinha, 6) = dtgDados.Item(lLinha, 4) * dtgDados.Item(lLinha, 5)
                        Else
                            dtgDados.Item(lLinha, 4) = 0
                            dtgDados.Item(lLinha, 6) = 0
                        End If
                        lValorTotal += dtgDados.Item(lLinha, 6)
                    End If
                End If
            Next lLinha
            If lCurrentColumnIndex = 1 Then
                ' After the name column, focus moves to the count of the same row; after the
                ' current quantity column it moves to the code of the next row.
                dtgDados.CurrentCell = New DataGridCell(lCurrentRowIndex, 2)
            ElseIf lCurrentColumnIndex = 3 Then
                dtgDados.CurrentCell = New DataGridCell(lCurrentRowIndex + 1, 0)
            End If
        Catch
            MessageBox.Show(ErrorToString(), "Erro no cálculo de colunas!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Runs even after an error, so the print button always matches the total computed so
            ' far.
            If lValorTotal > 0 Then
                btnImprimir.Enabled = True
            Else
                btnImprimir.Enabled = False
            End If
            lblTotal.Text = FormatNumber(lValorTotal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        End Try
    End Sub

    ''' <summary>
    ''' Prints one coupon with every row that has a code and a quantity to print, records each item,
    ''' then sets the full total as the received value and closes the coupon. If AbreCupomFiscal
    ''' fails, nothing is printed or recorded.
    ''' </summary>
    Private Sub Relatorio()
        Dim lTotalGrid As Short
        Dim lLinha As Short
        Dim lProximidade As Short
        '
        lProximidade = 0
        lTotalGrid = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        Try
            lTotalCupom = 0
            lProximidade = 1
            ' The run date is today's date with no time, and every record of this coupon uses it.
            lDataCupom = Now.Date
            lProximidade = 2
            If AbreCupomFiscal() Then
                lProximidade = 3
                For lLinha = 0 To lTotalGrid - 1
                    lProximidade = 4
                    ' The same filter as ValidaCamposGrid, so only rows counted there are printed.
                    If Val(dtgDados.Item(lLinha, 0)) > 0 And Val(dtgDados.Item(lLinha, 4)) > 0 Then
                        lProximidade = 5
                        If Produto.LocalizarCodigo(CInt(dtgDados.Item(lLinha, 0))) Then
                            '-- necessário para identificar o CodigoFiscal e Percentual da Aliquota
                            lProximidade = 6
                            ' The rate lookup needs the ECF serial number and the product's rate
                            ' code; its fiscal code goes to the printer, and its Codigo is stored
                            ' by IncluiCupomFiscal.
                            If Aliquota.LocalizarCodigo(lSerieECF, Produto.CodigoAliquota) Then
                                lProximidade = 7
                                lProximidade = 8
                                ' Both lookups above must come right before this call, because the
                                ' recording chain reads Produto and Aliquota as they stand now.
                                ImprimeItemCupomFiscal(dtgDados.Item(lLinha, 0), Produto.Nome, Aliquota.CodigoFiscal, dtgDados.Item(lLinha, 4), dtgDados.Item(lLinha, 5))
                            Else
                                MessageBox.Show("Aliquota inexistente", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        Else
                            MessageBox.Show("Produto inexistente", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Next lLinha
                lProximidade = 9
                ' The value is set on the shared cupom object just before the payment update,
                ' replacing the partial value written with each item.
                MovimentoCupomFiscal.ValorRecebido = lTotalCupom
                lProximidade = 10
                If Not MovimentoCupomFiscal.AlterarFormaPagamento(gEmpresa, lCodigoEcf, lCodigoCupomEcf, lDataCupom) Then
                    MessageBox.Show("Não foi possível alterar a forma de pagamento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                lProximidade = 11
                ' The payment update runs before the printer closes the coupon, so a failed close
                ' still leaves the database updated.
                FinalizaCupomFiscal()
                MessageBox.Show("Emissão de cupom fiscal concluída!.", "Fim de Impressão!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            CriaLogSGP(Me.GetType.Name & ":Relatorio - Erro inesperado", Err.Description, "Proximidade:" & lProximidade)
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Any error after the coupon opened, including one rethrown by FinalizaCupomFiscal,
            ' cancels the coupon on the printer; records already written for its items stay.
            lBematechFiscal.Cupom.Cancelar()
        Finally
            ' Disabling the button runs even after an error. Printing again needs
            ' a recalculation to re-enable the button.
            btnImprimir.Enabled = False
            btnSair.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Lowers the company stock and then the given sub-stock by the same quantity. It returns True
    ''' only when both succeed; if the sub-stock update fails, the company stock has already been
    ''' lowered.
    ''' </summary>
    Private Function SubtraiEstoque(ByVal pCodigoProduto As Integer, ByVal pQuantidade As Decimal, ByVal pTipoSubEstoque As Short) As Boolean
        SubtraiEstoque = False
        Try
            If Estoque.Subtrair(gEmpresa, pCodigoProduto, pQuantidade) Then
                If SubEstoque.AlterarQuantidade(gEmpresa, pCodigoProduto, pTipoSubEstoque, pQuantidade, False) Then
                    SubtraiEstoque = True
                Else
                    CriaLogSGP(Me.GetType.Name & "Erro SubtraiEstoque:Sub-Estoque não alterado. Produto=" & pCodigoProduto & " Quantidade=" & pQuantidade & " SubEst=" & pTipoSubEstoque, "", "")
                    MessageBox.Show("Não foi possível alterar o sub-estoque!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                CriaLogSGP(Me.GetType.Name & "Erro SubtraiEstoque:Estoque não alterado. Produto=" & pCodigoProduto & " Quantidade=" & pQuantidade, "", "")
                MessageBox.Show("Não foi possível alterar o estoque!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch
            CriaLogSGP(Me.GetType.Name & ":SubtraiEstoque - Erro inesperado", Err.Description, "")
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Function

    ''' <summary>
    ''' True when at least one row has a code and a quantity to print; the loop stops at the first
    ''' such row.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim lLinha As Short
        Dim lTotalGrid As Short
        '
        lTotalGrid = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        ValidaCamposGrid = False
        For lLinha = 0 To lTotalGrid - 1
            If Val(dtgDados.Item(lLinha, 0)) > 0 And Val(dtgDados.Item(lLinha, 4)) > 0 Then
                ValidaCamposGrid = True
                Exit For
            End If
        Next lLinha
    End Function

    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        ' With nothing to print, focus goes back to the grid and no coupon is opened.
        If ValidaCamposGrid() Then
            Relatorio()
            btnSair.Focus()
        Else
            dtgDados.Focus()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub dtgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        ' The flag is cleared during the recalculation so the cell moves made inside RecalculaGrid
        ' do not trigger it again.
        If ExecutaCellChanged Then
            ExecutaCellChanged = False
            RecalculaGrid()
            ExecutaCellChanged = True
        End If
    End Sub

    Private Sub CupomComplementarEstoque_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, Nothing, btnSair)
    End Sub
End Class
