' Lists, for a date range, the convenience-store products whose sold quantity exceeds the quantity
' already recorded on fiscal coupons, and prints the rows the user marks as one complementary
' coupon on a Bematech fiscal printer. Load reads the INI settings and resolves the ECF code; the
' OK button validates the dates and builds the grid; the print button calls Relatorio. Relatorio
' opens the coupon, prints each marked row through ImprimeItemCupomFiscal (which writes the coupon
' and item records), updates the payment and closes the coupon. The steps share the form fields
' lTotalCupom, lCodigoCupomEcf, lOrdemECF and lDataCupom, and the last lookups made on Produto and
' Aliquota, so the coupon must be opened and both lookups done before each item is sold.
Option Strict Off
Option Explicit On 
Imports Bematech.Fiscal.ECF
Imports OleDb
Imports Microsoft.VisualBasic.Compatibility
Public Class CupomComplementarConveniencia
    Inherits System.Windows.Forms.Form
    Private lNomeArquivoXML As String
    Private lNomeArquivoXSD As String
    Private lNomeArquivoCompactado As String
    Private lNomeArquivo(10) As String
    Private lSQL As String
    ''' <summary>
    ''' Every printer call and record write is skipped while this is False; AbreCupomFiscal then
    ''' returns False, so Relatorio prints nothing.
    ''' </summary>
    Private lEcfInstalada As Boolean
    ''' <summary>
    ''' Read from the INI on load; it selects the ECF code and scopes every Aliquota lookup in
    ''' Relatorio.
    ''' </summary>
    Private lSerieECF As String
    ''' <summary>
    ''' Set to today's date, without time, at the start of Relatorio; it becomes the Data of each
    ''' record and the date passed to AlterarFormaPagamento.
    ''' </summary>
    Private lDataCupom As Date
    ''' <summary>
    ''' Running total reset in Relatorio, raised by each item the printer accepts, and paid in full
    ''' by FinalizaCupomFiscal.
    ''' </summary>
    Private lTotalCupom As Decimal
    ''' <summary>
    ''' Coupon number read from the printer right after opening; it keys both the header and the
    ''' item records of this coupon.
    ''' </summary>
    Private lCodigoCupomEcf As Integer
    ''' <summary>
    ''' Stays 1 when the INI serial is not found by Ecf.LocalizarNumeroSerie.
    ''' </summary>
    Private lCodigoEcf As Short
    ''' <summary>
    ''' Printer item position of the item being sold, taken before the sale as the last sold item
    ''' number plus one, so the records match the printer's item order.
    ''' </summary>
    Private lOrdemECF As Short
    Private lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Row count of the grid; the loops in MarcaDesmarcaGrid, ValidaCamposGrid and Relatorio run
    ''' from 0 to lQtdGrid - 1, so 0 makes them do nothing.
    ''' </summary>
    Private lQtdGrid As Short
    ''' <summary>
    ''' Rebuilt on every grid refresh and bound to dtgDados.
    ''' </summary>
    Private dsDadosGrid As New DataSet
    Public TabelaGenerica As Object
    ''' <summary>
    ''' The record writers read Aliquota.Codigo from the last lookup done in Relatorio, so that
    ''' lookup must come first.
    ''' </summary>
    Private Aliquota As New CadastroDLL.cAliquota
    Private Estoque As New CadastroDLL.cEstoque
    ''' <summary>
    ''' One object serves every item of the coupon; its properties are overwritten before each
    ''' Incluir.
    ''' </summary>
    Private MovimentoCupomFiscal As New CadastroDLL.cMovimentoCupomFiscal
    Private MovimentoCupomFiscalItem As New CadastroDLL.cMovimentoCupomFiscalItem
    Private MovimentoVendaConveniencia As New CadastroDLL.cMovimentoVendaConveniencia
    ''' <summary>
    ''' Produto.Codigo and Produto.CodigoGrupo in the records come from the last LocalizarCodigo
    ''' call in Relatorio.
    ''' </summary>
    Private Produto As New CadastroDLL.cProduto


    ''' <summary>
    ''' Built once per form instance and reused for opening, selling and closing the coupon.
    ''' </summary>
    Public lBematechFiscal As Bematech.Fiscal.ECF.ImpressoraFiscal = ImpressoraFiscal.Construir
    Private Ecf As New CadastroDLL.cEcf
    Private EntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Private MedicaoCombustivel As New CadastroDLL.cMedicaoCombustivel
    Private MovimentoAfericao As New CadastroDLL.cMovimentoAfericao
    Private MovimentoBomba As New CadastroDLL.cMovimentoBomba
    Private conn As OleDbConnection
    Private cmd As OleDbCommand
    Private drTabela As OleDbDataReader

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The KeyDown handler has no Handles clause, so it is attached here after the controls
        ' exist.
        AddHandler Me.KeyDown, AddressOf CupomComplementarConveniencia_KeyDown
    End Sub

    ''' <summary>
    ''' Prepares the form: centres it, writes the open audit entry, defaults both dates to today and
    ''' loads the ECF settings.
    ''' </summary>
    Private Sub CupomComplementarConveniencia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lChave As String
        Dim lArquivo As String
        Cursor.Current = Cursors.Arrow

        CentraForm(Me)

        GravaAuditoria(1, Me.Name, 1, "")

        ' Both boxes start at today, so the default range covers a single day.
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        ' Verifica se na empresa possui ECF
        lEcfInstalada = False
        lChave = "CUPOM FISCAL"
        lArquivo = "ECF Instalada"
        ' Only the exact value "SIM" enables the printer; any other value, or a missing key,
        ' leaves it disabled.
        If ReadINI(lChave, lArquivo, gNomeArquivoINI) = "SIM" Then
            lEcfInstalada = True
        End If

        lSerieECF = ReadINI("CUPOM FISCAL", "Serie ECF", gNomeArquivoINI)
        lCodigoEcf = 1
        If Ecf.LocalizarNumeroSerie(gEmpresa, lSerieECF) Then
            lCodigoEcf = Ecf.Codigo
        End If
    End Sub
  

    Private Sub CupomComplementarConveniencia_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Returns True only when the printer is enabled and both opening the coupon and reading its
    ''' number succeed. lPasso records the last step reached, and it goes into the log. Only
    ''' FiscalException is caught here; any other exception reaches the Catch in Relatorio.
    ''' </summary>
    Private Function AbreCupomFiscal() As Boolean
        Dim lPasso As Short

        lPasso = 0
        AbreCupomFiscal = False
        Try
            If lEcfInstalada Then
                lPasso = 1
                ' The port is fixed as COM1; the INI is not consulted for it.
                lBematechFiscal.NomePorta = "COM1"

                lPasso = 2
                lBematechFiscal.Cupom.Abrir()

                lPasso = 3
                lCodigoCupomEcf = lBematechFiscal.Informacao.NumeroCupom

                lPasso = 4
                AbreCupomFiscal = True
            End If


        Catch excecao As FiscalException
            MessageBox.Show("Erro na rotina: AbreCupomFiscal: " & excecao.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            CriaLogCupom("Erro na rotina: AbreCupomFiscal: " & vbCrLf & "Passo:" & CStr(lPasso), excecao.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds the grid rows in two queries. The TOP 1 query only supplies column names and types:
    ''' its aliases create Imprime with the type of Cupom Cancelado, NomeProduto from Tipo do
    ''' Movimento, three quantity columns typed like Quantidade and ValorTotal typed like Valor
    ''' Unitario; none of its rows are copied. The second query sums the sold quantity per product,
    ''' and a row is added only when that sum exceeds the quantity already on coupons.
    ''' </summary>
    Private Sub AtualizaGridInclusao()
        'Criação do objeto DataView
        Dim dsPrincipal As New DataSet
        Dim dv As New DataView
        Dim dtTable As New DataTable

        Dim lQuantidadeECF As Decimal
        Dim lColuna1 As Short
        Dim lNovaLinha As DataRow
        Dim lTabela As DataTable
        Dim lDataView As DataView
        lQtdGrid = 0
        ' The table style must exist before the binding at the end of this method, which installs
        ' it on the grid.
        CriaColunasGrid("Table1")
        lSQL = "SELECT TOP 1 [Cupom Cancelado] AS Imprime, [Codigo do Produto], [Tipo do Movimento] AS NomeProduto, "
        lSQL = lSQL & "Quantidade AS QtdVenda, Quantidade AS QtdECF, Quantidade AS QtdImprimir, [Valor Unitario], [Valor Unitario] AS ValorTotal"
        lSQL = lSQL & "  FROM Movimento_Venda_Conveniencia"
        lSQL = lSQL & " WHERE Empresa = " & CStr(gEmpresa)
        lSQL = lSQL & "   AND Data >= " & preparaData(txtDataInicial.Text)
        lSQL = lSQL & "   AND Data <= " & preparaData(txtDataFinal.Text)
        lSQL = lSQL & "   AND [Cupom Cancelado] = " & preparaBooleano(False)
        lSQL = lSQL & "   AND [Item Cancelado] = " & preparaBooleano(False)

        Try
            dsPrincipal = MovimentoVendaConveniencia.MontaDS(lSQL)
            dsDadosGrid = New DataSet
            ' An unnamed table added to an empty DataSet is given the default name Table1, which
            ' is the name used by CriaColunasGrid and SetDataBinding.
            dsDadosGrid.Tables.Add(dtTable)
            For lColuna1 = 0 To dsPrincipal.Tables(0).Columns.Count - 1
                dsDadosGrid.Tables(0).Columns.Add(dsPrincipal.Tables(0).Columns(lColuna1).ColumnName, dsPrincipal.Tables(0).Columns(lColuna1).DataType)
            Next
            lSQL = "SELECT [Codigo do Produto], SUM(Quantidade) AS QtdVenda"
            lSQL = lSQL & "  FROM Movimento_Venda_Conveniencia"
            lSQL = lSQL & " WHERE Empresa = " & CStr(gEmpresa)
            lSQL = lSQL & "   AND Data >= " & preparaData(txtDataInicial.Text)
            lSQL = lSQL & "   AND Data <= " & preparaData(txtDataFinal.Text)
            lSQL = lSQL & "   AND [Cupom Cancelado] = " & preparaBooleano(False)
            lSQL = lSQL & "   AND [Item Cancelado] = " & preparaBooleano(False)
            lSQL = lSQL & " GROUP BY [Codigo do Produto]"
            dsPrincipal = MovimentoVendaConveniencia.MontaDS(lSQL)
            lTabela = dsPrincipal.Tables(0)
            lDataView = dsPrincipal.Tables(0).DefaultView

            For lColuna1 = 0 To lDataView.Count - 1

                ' The coupon quantity is summed for the same product and the same date range typed
                ' in the boxes.
                lQuantidadeECF = MovimentoCupomFiscal.TotalQtdCodigoData(gEmpresa, lDataView.Item(lColuna1)("Codigo do Produto"), txtDataInicial.Text, txtDataFinal.Text)
                ' Products already fully covered, with sold less than or equal to recorded, get no
                ' row. Example: sold 10, recorded 4, so a row is added with QtdImprimir 6.
                If lDataView.Item(lColuna1)("QtdVenda") > lQuantidadeECF Then
                    lNovaLinha = dsDadosGrid.Tables(0).NewRow
                    lNovaLinha("Imprime") = False
                    lNovaLinha("Codigo do Produto") = lDataView.Item(lColuna1)("Codigo do Produto")
                    ' Stays 0 when the product is not found, which makes ValorTotal 0 for that
                    ' row.
                    lNovaLinha("Valor Unitario") = 0
                    If Produto.LocalizarCodigo(lDataView.Item(lColuna1)("Codigo do Produto")) Then
                        lNovaLinha("NomeProduto") = Produto.Nome
                        ' The company stock price wins over the product's own price when a stock
                        ' record exists.
                        If Estoque.LocalizarCodigo(gEmpresa, lDataView.Item(lColuna1)("Codigo do Produto")) Then
                            lNovaLinha("Valor Unitario") = Estoque.PrecoVenda
                        Else
                            lNovaLinha("Valor Unitario") = Produto.PrecoVenda
                        End If
                    Else
                        lNovaLinha("NomeProduto") = "**Não Idendificado**"
                    End If
                    lNovaLinha("QtdVenda") = lDataView.Item(lColuna1)("QtdVenda")
                    lNovaLinha("QtdECF") = lQuantidadeECF
                    lNovaLinha("QtdImprimir") = lDataView.Item(lColuna1)("QtdVenda") - lQuantidadeECF
                    ' With QtdImprimir 6 and Valor Unitario 3.50, ValorTotal is 21.00.
                    lNovaLinha("ValorTotal") = lNovaLinha("QtdImprimir") * lNovaLinha("Valor Unitario")
                    dsDadosGrid.Tables(0).Rows.Add(lNovaLinha)
                    dsDadosGrid.AcceptChanges()
                End If

            Next lColuna1
            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                ' Both at once: Mono's DataGrid, given DataSource and then DataMember, empties the table style.
                .SetDataBinding(dsDadosGrid, "Table1")
            End With
            ' Set only after a successful binding; on an exception it keeps the 0 set at the
            ' start, so the Finally block leaves the print button disabled.
            lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
        Catch
            ' Any failure is only shown; the grid keeps whatever binding it had before.
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If lQtdGrid > 0 Then
                btnImprimir.Enabled = True
                btnImprimir.Focus()
            Else
                btnSair.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Defines the grid columns in a fixed order, and other methods read cells by that position: 0
    ''' Imprime, 1 product code, 2 name, 3 sold, 4 recorded, 5 to print, 6 unit price, 7 total.
    ''' Reordering or inserting columns breaks Relatorio, MarcaDesmarcaGrid and ValidaCamposGrid.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        lTableStyle = New DataGridTableStyle()
        lTableStyle.MappingName = pNomeTabela

        Dim boolCol As New DataGridBoolColumn
        With boolCol
            .MappingName = "Imprime"
            .HeaderText = "Imprime"
            .Width = 40
            .NullText = ""
            .ReadOnly = False
            ' A null cell in the check column shows as unchecked; it is the only column the user
            ' can edit.
            .NullValue = boolCol.FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(boolCol)
        Dim TextCol As DataGridTextBoxColumn = New DataGridTextBoxColumn()
        With TextCol
            .MappingName = "Codigo do Produto"
            .HeaderText = "Cod."
            .Width = 40
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .MappingName = "NomeProduto"
            .HeaderText = "Nome do Produto"
            .Width = 200
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .MappingName = "QtdVenda"
            .HeaderText = "Qtd.Venda"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .MappingName = "QtdECF"
            .HeaderText = "Qtd.ECF"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .MappingName = "QtdImprimir"
            .HeaderText = "Qtd.Imprimir"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .MappingName = "Valor Unitario"
            .HeaderText = "Vlr.Unit."
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)
        TextCol = New DataGridTextBoxColumn()
        With TextCol
            .MappingName = "ValorTotal"
            .HeaderText = "Vlr.Total"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)
    End Sub

    ''' <summary>
    ''' Writes the closing audit entry when the form closes.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    ''' <summary>
    ''' Closes the open coupon with a zero percent discount, a single cash payment and the closing
    ''' message, then closes the port. The FiscalException is shown and thrown again, so the Catch
    ''' in Relatorio logs it and cancels the coupon.
    ''' </summary>
    Private Sub FinalizaCupomFiscal()
        Dim lPercentualAcrescimoDesconto As Decimal

        lPercentualAcrescimoDesconto = 0D
        Try
            If lEcfInstalada Then
                lBematechFiscal.Cupom.IniciarFechamento(TipoOperacao.Desconto, TipoAcrescimoDesconto.Percentual, lPercentualAcrescimoDesconto)
                ' The whole coupon is paid in cash for lTotalCupom, which counts every item sold on
                ' the printer.
                lBematechFiscal.Cupom.EfetuarPagamento("Dinheiro", lTotalCupom, "Obrigado pela preferencia")
                lBematechFiscal.Cupom.TerminarFechamento()
                lBematechFiscal.FecharPorta()
            End If

        Catch excecao As FiscalException
            MessageBox.Show("Erro na rotina: FinalizaCupomFiscal: " & excecao.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sells one item on the open coupon and writes its records. Any exception is logged with the
    ''' last step reached and shown, then swallowed, so Relatorio goes on to the next marked row.
    ''' The quantity parameter is Integer, so a fractional grid quantity is converted to a whole
    ''' number on the way in.
    ''' </summary>
    Private Sub ImprimeItemCupomFiscal(ByVal pCodigoProduto As String, _
                                       ByVal pNomeProduto As String, _
                                       ByVal pAliquota As String, _
                                       ByVal pQuantidade As Integer, _
                                       ByVal pValorUnitario As Decimal)

        Dim lPasso As Short
        Dim lValorTotal As Decimal

        lPasso = 0

        ' Line total rounded to two decimals through Format; for example 6 × 3.50 gives 21.00. It
        ' is computed before the printer check, but it is only used once the printer is enabled.
        lValorTotal = CDec(Format((pQuantidade * pValorUnitario), "00000000.00"))
        Try
            lPasso = 1

            If lEcfInstalada Then
                lPasso = 2
                ' Read before Vender so that it names the position this sale will take.
                lOrdemECF = lBematechFiscal.Informacao.NumeroUltimoItemVendido + 1

                lPasso = 3
                lBematechFiscal.Cupom.AumentarDescricaoItem(pNomeProduto)

                lPasso = 4
                lBematechFiscal.Cupom.Vender(pCodigoProduto, "teste", pAliquota, pQuantidade, pValorUnitario)
                lTotalCupom = lTotalCupom + lValorTotal

                lPasso = 5
                ' The database records are written only after the printer accepted the item. The
                ' total grew as the printer sold it, whether or not both inserts succeed.
                If IncluiCupomFiscal(pValorUnitario, pQuantidade, lValorTotal) Then
                    lPasso = 6
                End If

            End If

        Catch excecao As System.Exception
            CriaLogSGP(Me.GetType.Name & ":ImprimeItemCupomFiscal - Erro inesperado", Err.Description, "Proximidade:" & CStr(lPasso))
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Writes the coupon header record for the item just sold, then the item record. It returns
    ''' True only when both inserts succeed. Data is the coupon date kept by the form; DataCupom is
    ''' the printer's clock, with the time cut off by the Format and CDate pair.
    ''' </summary>
    Private Function IncluiCupomFiscal(ByVal pValorUnitario As Decimal, _
                                       ByVal pQuantidade As Decimal, _
                                       ByVal pValorTotal As Decimal) As Boolean
        Dim lDataHora As Date

        IncluiCupomFiscal = False
        Try
            If lEcfInstalada Then
                ' Reading the printer clock can raise a FiscalException, which is the only kind
                ' caught below; other exceptions go back to ImprimeItemCupomFiscal.
                lDataHora = lBematechFiscal.Informacao.DataHoraAtual

                MovimentoCupomFiscal.Empresa = gEmpresa
                MovimentoCupomFiscal.NumeroCupom = lCodigoCupomEcf
                MovimentoCupomFiscal.Data = CDate(Format(lDataCupom, "dd/MM/yyyy"))
                MovimentoCupomFiscal.DataCupom = CDate(Format(lDataHora, "dd/MM/yyyy"))
                MovimentoCupomFiscal.Ordem = lOrdemECF
                ' The hour comes from the computer clock, while DataCupom comes from the printer.
                MovimentoCupomFiscal.Hora = Format(Now, "HH:mm:ss")
                MovimentoCupomFiscal.Periodo = gCfgPeriodoI
                MovimentoCupomFiscal.TipoMovimento = 1
                MovimentoCupomFiscal.CodigoCliente = 0
                MovimentoCupomFiscal.CodigoConveniado = 0
                MovimentoCupomFiscal.CodigoProduto = Produto.Codigo
                MovimentoCupomFiscal.ValorUnitario = pValorUnitario
                MovimentoCupomFiscal.Quantidade = pQuantidade
                MovimentoCupomFiscal.ValorTotal = pValorTotal
                MovimentoCupomFiscal.FormaPagamento = 1
                ' lTotalCupom less this item is the running total before it; Relatorio sets the
                ' final total after the last item.
                MovimentoCupomFiscal.ValorRecebido = lTotalCupom - pValorTotal
                MovimentoCupomFiscal.NumeroCheque = ""
                MovimentoCupomFiscal.Telefone = ""
                MovimentoCupomFiscal.CupomCancelado = False
                MovimentoCupomFiscal.ItemCancelado = False
                MovimentoCupomFiscal.Operador = 1
                MovimentoCupomFiscal.CodigoAliquota = Aliquota.Codigo
                MovimentoCupomFiscal.ValorDesconto = 0D
                MovimentoCupomFiscal.Nome = "ECF CC"
                MovimentoCupomFiscal.CPFCNPJ = ""
                MovimentoCupomFiscal.TipoCombustivel = ""
                MovimentoCupomFiscal.CodigoEcf = lCodigoEcf
                MovimentoCupomFiscal.CodigoGrupo = Produto.CodigoGrupo
                MovimentoCupomFiscal.TipoSubEstoque = 2
                MovimentoCupomFiscal.ValorDescontoEmbutido = 0D
                If MovimentoCupomFiscal.Incluir() Then
                    IncluiCupomFiscal = IncluiCupomFiscalItem(lDataHora, pValorUnitario, pQuantidade, pValorTotal)
                End If
            End If
        Catch excecao As FiscalException
            MessageBox.Show("Erro na rotina: IncluiCupomFiscal: " & excecao.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the item record under the same company, coupon number, date and order as the header
    ''' just inserted. Product and rate come from the shared Produto and Aliquota objects, so this
    ''' must run before the next row's lookups change them.
    ''' </summary>
    Private Function IncluiCupomFiscalItem(ByVal pDataHora As Date, _
                                            ByVal pValorUnitario As Decimal, _
                                            ByVal pQuantidade As Decimal, _
                                            ByVal pValorTotal As Decimal) As Boolean
        IncluiCupomFiscalItem = False
        Try
            If lEcfInstalada Then
                MovimentoCupomFiscalItem.Empresa = gEmpresa
                MovimentoCupomFiscalItem.NumeroCupom = lCodigoCupomEcf
                MovimentoCupomFiscalItem.Data = CDate(Format(lDataCupom, "dd/MM/yyyy"))
                MovimentoCupomFiscalItem.Ordem = lOrdemECF
                MovimentoCupomFiscalItem.CodigoProduto = Produto.Codigo
                MovimentoCupomFiscalItem.ValorUnitario = pValorUnitario
                MovimentoCupomFiscalItem.Quantidade = pQuantidade
                MovimentoCupomFiscalItem.ValorTotal = pValorTotal
                MovimentoCupomFiscalItem.ItemCancelado = False
                MovimentoCupomFiscalItem.ValorDesconto = 0D
                MovimentoCupomFiscalItem.ValorAcrescimo = 0D
                MovimentoCupomFiscalItem.DescontoEmbutido = False
                ' The period is narrowed to Short here, while the header record takes it as it is.
                MovimentoCupomFiscalItem.Periodo = CShort(gCfgPeriodoI)
                MovimentoCupomFiscalItem.TipoCombustivel = ""
                MovimentoCupomFiscalItem.CodigoEcf = lCodigoEcf
                MovimentoCupomFiscalItem.CodigoAliquota = Aliquota.Codigo
                MovimentoCupomFiscalItem.CodigoGrupo = Produto.CodigoGrupo

                If MovimentoCupomFiscalItem.Incluir() Then
                    IncluiCupomFiscalItem = True
                End If
            End If

        Catch excecao As FiscalException
            MessageBox.Show("Erro na rotina: IncluiCupomFiscalItem: " & excecao.Message, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Writes the check value into column 0 of every grid row through the grid, so the bound table
    ''' follows the change.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim lQtd As Short
        If lQtdGrid > 0 Then
            For lQtd = 0 To lQtdGrid - 1
                dtgDados.Item(lQtd, 0) = pMarca
            Next lQtd
        End If
    End Sub

    ''' <summary>
    ''' Prints the marked grid rows as one coupon. The total is reset and the coupon date fixed
    ''' before opening. Each marked row needs both its product and its rate (looked up by the ECF
    ''' serial) to exist; otherwise a message is shown and the row is skipped. Any exception is
    ''' logged with the step reached, and the open coupon is cancelled on the printer.
    ''' </summary>
    Private Sub Relatorio()
        Dim lValorTotal As Decimal
        Dim lLinha As Short
        Dim lPasso As Short
        Dim lValorUnitario As Decimal


        lPasso = 0
        Try

            lTotalCupom = 0D

            lPasso = 1
            lDataCupom = Now.Date

            lPasso = 2
            If AbreCupomFiscal() Then
                lPasso = 3
                For lLinha = 0 To lQtdGrid - 1
                    lPasso = 4
                    ' Column 0 is the Imprime check column; only checked rows are printed.
                    If dtgDados.Item(lLinha, 0) = True Then
                        lPasso = 5
                        If Produto.LocalizarCodigo(dtgDados.Item(lLinha, 1)) Then
                            lPasso = 6
                            If Aliquota.LocalizarCodigo(lSerieECF, Produto.CodigoAliquota) Then
                                lPasso = 7
                                ' An empty discount box uses the price in column 6 as it is.
                                ' Otherwise the price drops by that percentage, rounded to two
                                ' decimals: price 10.00 with discount 5,00 gives 9.50.
                                If txtDesconto.Text = "" Then
                                    lValorUnitario = dtgDados.Item(lLinha, 6)

                                Else
                                    lValorUnitario = CDec(dtgDados.Item(lLinha, 6)) - CDbl(Format(((CDec(dtgDados.Item(lLinha, 6)) * CDec(txtDesconto.Text)) / 100), "00000000.00"))
                                End If
                                lPasso = 8
                                ' Passes column 1 as the code, column 2 as the description and
                                ' column 5, the quantity still to print, as the quantity.
                                ImprimeItemCupomFiscal(dtgDados.Item(lLinha, 1), dtgDados.Item(lLinha, 2), Aliquota.CodigoFiscal, dtgDados.Item(lLinha, 5), lValorUnitario)
                            Else
                                MessageBox.Show("Aliquota inexistente", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        Else
                            MessageBox.Show("Produto inexistente", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Next lLinha
                lPasso = 9
                ' Final total of all items sold. It is set after the loop because each item
                ' record got only the running total.
                MovimentoCupomFiscal.ValorRecebido = lTotalCupom

                lPasso = 10
                ' Called once per coupon, after every item header has been inserted.
                MovimentoCupomFiscal.AlterarFormaPagamento(gEmpresa, lCodigoEcf, lCodigoCupomEcf, lDataCupom)

                lPasso = 11
                FinalizaCupomFiscal()
            End If


        Catch excecao As System.Exception
            CriaLogSGP(Me.GetType.Name & ":Relatorio - Erro inesperado", Err.Description, "Proximidade:" & CStr(lPasso))
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lBematechFiscal.Cupom.Cancelar()
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when both boxes hold valid dates and the initial date is not after the
    ''' final date. On failure it shows a message and focuses the box at fault.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

    ''' <summary>
    ''' Returns True when at least one row is checked. The loop does not stop at the first one.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim lLinha As Short
        ValidaCamposGrid = False
        For lLinha = 0 To lQtdGrid - 1
            If dtgDados.Item(lLinha, 0) = (True) Then
                ValidaCamposGrid = True
            End If
        Next lLinha
    End Function



    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    ''' <summary>
    ''' Prints only when some row is checked; the audit entry records the dates and discount used
    ''' before printing starts.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCamposGrid() Then
            GravaAuditoria(1, Me.Name, 7, "Data Inicial: " & txtDataInicial.Text & " Data Final: " & txtDataFinal.Text & " Desconto: " & txtDesconto.Text)
            Relatorio()
            btnSair.Focus()
        Else
            dtgDados.Focus()
        End If
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Disabled first so that it comes back on only when the refresh finds rows to print.
        btnImprimir.Enabled = False
        If ValidaCampos() Then
            AtualizaGridInclusao()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Unmasks the date for editing and selects its first four characters.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves the focus to the final date. A KeyAscii of 0 after these steps swallows the key.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves the focus to the discount box. A KeyAscii of 0 after these steps swallows the
    ''' key.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDesconto.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

    Private Sub txtDesconto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesconto.Enter
        txtDesconto.SelectionStart = 0
        txtDesconto.SelectionLength = Len(txtDesconto.Text)
    End Sub

    ''' <summary>
    ''' A typed dot is turned into a comma, so the decimal separator is always entered as a comma.
    ''' Enter moves the focus to OK, and no other key is filtered.
    ''' </summary>
    Private Sub txtDesconto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesconto.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 46 Then
            KeyAscii = 44
            e.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            Me.btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesconto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesconto.Leave
        ' Shows the discount with two decimal places, the text that Relatorio later reads as a
        ' percentage.
        txtDesconto.Text = VB6.Format(txtDesconto.Text, "##0.00")
    End Sub

    ''' <summary>
    ''' Passes every form key to TeclaFuncao together with the OK and exit buttons.
    ''' </summary>
    Private Sub CupomComplementarConveniencia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
