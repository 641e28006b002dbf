' Builds and previews a report of automated fuel dispenses grouped by employee, adding each
' group's cash movements and the difference between cash received and sales. The print button
' checks the form and runs one union query over two dispense tables into lDsTabela and lDataView.
' It then resets the shared state with ZeraVariaveis and opens a preview whose PrintPage handler
' is LoopRelatorio. Each page prints the header and then resumes LoopDados, which calls LoopCaixa,
' ImprimeDados and VerificaVendaProdutoIsolado. Form-level indexes, flags and running totals carry
' the position across pages, all coordinates are millimetres, and a page closes once lLinha passes
' 220.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Imports Microsoft.StdFormat

''' <summary>
''' All report state lives in fields because the print engine calls LoopRelatorio once per page.
''' Each call must pick up exactly where the previous page stopped.
''' </summary>
Public Class EmissaoAbastecimentoAutomacaoFuncionario
    Inherits System.Windows.Forms.Form
    ' Variaveis para gravar Auditoria
    Dim lFlagCadastro As Short
    'Fim variaveis  para gravar alterações
    Dim lSQl As String

    ''' <summary>
    ''' Holds the page event currently being printed. LoopRelatorio sets it at the start of every
    ''' page, before any drawing, because ImprimeTexto measures fonts and draws on lE.Graphics
    ''' rather than on a Graphics object passed to it.
    ''' </summary>
    Dim lE As PrintPageEventArgs
    'Fontes que serão usadas para imprimir
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    ''' <summary>
    ''' The 10 pt fonts are used only in the page header. The 8 pt pair below is used for table
    ''' rows, with bold for subtotals, totals and employee bands.
    ''' </summary>
    Dim FontNormal As New Font("Verdana", 10)
    'Configuração do relatório
    Dim FontDados As New Font("Verdana", 8)
    Dim FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)
    ''' <summary>
    ''' Top margin in millimetres. Every row's y is lMargemS plus lLinha, so the header box starts
    ''' at y = 20 mm and the first table row starts at y = 40 mm.
    ''' </summary>
    Dim lMargemS As Single = 20
    ''' <summary>
    ''' Left margin in millimetres. Column borders are offsets from it; for example, the nozzle
    ''' column spans lMargemE + 48 to lMargemE + 58, which is x = 53 to 63 mm.
    ''' </summary>
    Dim lMargemE As Single = 5
    Dim lAltura As Single = 285
    ''' <summary>
    ''' Table width in millimetres. With the 5 mm left margin, the right border falls at x = 202 mm,
    ''' and the last column runs from offset 164 to this width.
    ''' </summary>
    Dim lLargura As Single = 197
    ''' <summary>
    ''' Vertical offset in millimetres, below lMargemS, where the next row will be drawn. Each 5 mm
    ''' row adds 5, the column header and employee bands add 10, and the print loops stop a page
    ''' once it exceeds 220.
    ''' </summary>
    Dim lLinha As Single
    ''' <summary>
    ''' Once LoopRelatorio switches the page unit to millimetres, this width means 0.3 mm.
    ''' LoopRelatorio also sets the width again on every page.
    ''' </summary>
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Page counter shown in the header. ZeraVariaveis sets it to 0 and ImprimeCabecalho increments
    ''' it before printing, so the first page reads 001.
    ''' </summary>
    Dim lPagina As Short
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Index of the last data row already printed, or -1 before the first row. LoopDados resumes at
    ''' the next index, and steps back one row when a group's cash listing is cut by a page break.
    ''' </summary>
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    ''' <summary>
    ''' Copied into HasMorePages at the end of each page. The loops set it when they stop on a full
    ''' page, and ImprimeTotal clears it once the grand total is printed.
    ''' </summary>
    Dim lMaisPagina As Boolean
    ''' <summary>
    ''' True while data rows remain, or while the last group's cash listing is still unfinished.
    ''' LoopRelatorio only calls LoopDados while this is set.
    ''' </summary>
    Dim lImprimeDados As Boolean
    ''' <summary>
    ''' Set when the grand total (and, in summary style, the product-only warnings) could not fit.
    ''' The next page then prints them directly under its header.
    ''' </summary>
    Dim lImprimeTotal As Boolean

    Dim lData As Date

    ''' <summary>
    ''' Nozzle filter taken from the combo; 0 leaves the dispense query without a nozzle condition.
    ''' </summary>
    Dim lCodigoBico As Short
    ''' <summary>
    ''' Employee filter taken from the combo; 0 leaves both the dispense query and the product-sale
    ''' query without an employee condition.
    ''' </summary>
    Dim lCodigoFuncionario As Short
    ''' <summary>
    ''' Employee code of the group currently open. A row with a different code closes that group.
    ''' </summary>
    Dim lCodigoFuncionarioImp As Short
    ''' <summary>
    ''' Period of the current group. It is printed in the employee band, and LoopCaixa uses it to
    ''' select cash rows when periods are printed separately.
    ''' </summary>
    Dim lPeriodoImp As Short
    ''' <summary>
    ''' Name printed in the employee band and in the last column of detailed rows. It is also
    ''' compared with the lookup result to decide when a new band is needed.
    ''' </summary>
    Dim lNomeFuncionarioImp As String
    ''' <summary>
    ''' Group sums: dispense count, quantity, cash received (lSubEntrada) and sales plus cash
    ''' outputs (lSubTotal). They are printed by the subtotal row and reset after it.
    ''' </summary>
    Dim lSubTotalAbast As Integer
    Dim lSubTotalQuantidade As Decimal
    Dim lSubEntrada As Decimal
    Dim lSubTotal As Decimal
    ''' <summary>
    ''' Report-wide sums of the same four figures. ImprimeTotal prints them, and ZeraVariaveis
    ''' resets them before each new print run.
    ''' </summary>
    Dim lTotalAbast As Integer
    Dim lTotalQuantidade As Decimal
    Dim lTotalEntrada As Decimal
    Dim lTotal As Decimal
    ''' <summary>
    ''' Full result of the dispense query. VerificaVendaProdutoIsolado filters its first table to
    ''' find date, period and employee combinations that have no dispense rows.
    ''' </summary>
    Dim lDsTabela As New DataSet
    ''' <summary>
    ''' Before printing, this view is temporarily used by the combo fillers. The print button then
    ''' points it at lDsTabela's table, and from then on its row indexes drive LoopDados and
    ''' ImprimeDados.
    ''' </summary>
    Dim lDataView As New DataView
    ''' <summary>
    ''' Cash rows for the group being closed. LoopCaixa reloads this view on every call, and
    ''' ImprimeDados reads a row from it when pRegistroCaixa is set.
    ''' </summary>
    Dim lDvMovimentoCaixa As New DataView
    Dim lDvVendaProduto As New DataView
    ''' <summary>
    ''' The last product-only sale printed, so a new page goes on from the next one.
    ''' </summary>
    Dim lIndexVendaProduto As Integer
    ''' <summary>
    ''' The last cash row printed while a group's cash listing is cut by a full page; -1 otherwise.
    ''' </summary>
    Dim lIndexCaixa As Integer
    ''' <summary>
    ''' Shared lookup objects. The report reads the Codigo, CodigoUsuario and Nome fields as left by
    ''' the most recent LocalizarCodigo or LocalizarNome call, so the order of lookups matters.
    ''' </summary>
    Dim Bomba As New CadastroDLL.cBomba
    Dim Funcionario As New CadastroDLL.cFuncionario

    Private Sub EmissaoAbastecimentoAutomacaoFuncionario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Auditoria
        GravaAuditoria(1, Me.Name, 1, "")
        'Preenche Combos
        PreencheCboBico()
        PreencheCboFuncionario()
        ' Both period combos list 1 to 5. The initial combo starts at 1 and the final combo at 5,
        ' so the whole range is covered by default.
        PreencheCboPeriodo()

        'Inicializa os campos da tela
        txtDataEmissao.Text = fMascaraData(Now)
        ' Both reference dates default to today, giving a single-day report unless they are
        ' changed.
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)
        btnImprimir.Focus()

    End Sub
    Private Sub EmissaoAbastecimentoAutomacaoFuncionario_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Records a closing audit entry when the form is closed, complementing the entry written
        ' on load.
        Finaliza()
    End Sub
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    ''' <summary>
    ''' Draws the 20 mm header box and places four text lines at 5 mm steps inside it. It leaves
    ''' lLinha at 20 so the table starts directly below the box.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 20)
            ' This resets lLinha on every page, so whatever offset the previous page reached is
            ' discarded here.
            lLinha = 20
        End With

        ' Each ImprimeTexto call takes a left x, a right x and a bottom y. Here the company name
        ' goes left-aligned in the first 110 mm, on the line ending 5 mm below the top margin.
        ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ' The city, followed by a comma, is right-aligned so that it ends 25 mm before the right
        ' border, where the emission date begins.
        ImprimeTexto(gCidadeEmpresa + ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(Me.txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        ImprimeTexto("RELAÇÃO DE ABASTECIMENTO DA AUTOMAÇÃO POR FUNCIONÁRIO", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        lPagina = lPagina + 1
        ' Page number is padded to three digits, so page 7 prints as "PÁGINA: 007".
        ImprimeTexto("PÁGINA: " + Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        ImprimeTexto("REFERÊNCIA: " + Me.txtDataInicial.Text + " A " + Me.txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        ImprimeTexto("PERÍODO: " + Me.cboPeriodoInicial.Text + " AO " + Me.cboPeriodoFinal.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")
        ImprimeTexto("FUNCIONÁRIO: " + Me.cboFuncionario.Text, FontTitulo, lMargemE + 1, lMargemE + 100, lMargemS + 20, "E")
    End Sub
    ''' <summary>
    ''' Draws one table row at lLinha and advances lLinha. The row is the column header when pImpCab
    ''' is set, a cash row when pRegistroCaixa is set, the group subtotal when pI is -1, and
    ''' otherwise dispense row pI of lDataView. In the summary style the columns are relabelled to
    ''' description, received, sales and difference.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short, ByVal pRegistroCaixa As Boolean, ByVal pRegistroCaixaEntrada As Boolean)
        Dim lAlturaRec As Decimal = 5
        Dim lFuncionario As String = ""
        Dim dValorDiferenca As Decimal = 0

        ' The column header is two text lines tall, so its box is 10 mm instead of 5 mm.
        If pImpCab Then lAlturaRec = 10
        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAlturaRec)
            ' And binds tighter than Or, so this reads as "header, or any row other than the
            ' subtotal". The subtotal row leaves the first 58 mm undivided so that its "Total"
            ' label can span them.
            If pImpCab Or Not pImpCab And pI <> -1 Then
                .DrawLine(lPenaDesenho, lMargemE + 24, lMargemS + lLinha, lMargemE + 24, lMargemS + lLinha + lAlturaRec)
                ' In the summary style there is no hour column, so the divider at 48 mm is omitted
                ' and the description occupies the whole space between 24 and 58 mm.
                If Not rbtEstiloResumidoCombustivel.Checked Then .DrawLine(lPenaDesenho, lMargemE + 48, lMargemS + lLinha, lMargemE + 48, lMargemS + lLinha + lAlturaRec)
            End If
            .DrawLine(lPenaDesenho, lMargemE + 58, lMargemS + lLinha, lMargemE + 58, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 164, lMargemS + lLinha, lMargemE + 164, lMargemS + lLinha + lAlturaRec)

            If pImpCab Then
                ImprimeTexto("DATA", FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
                If rbtEstiloResumidoCombustivel.Checked Then
                    ImprimeTexto("DESCRIÇÃO", FontDados, lMargemE + 24, lMargemE + 58, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("VALOR DA", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("QTD", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                Else
                    ImprimeTexto("HORA", FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("BICO", FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("NÚMERO", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("NOME DO", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
                End If
                ImprimeTexto("VALOR", FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "C")
                ImprimeTexto("VALOR", FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "C")
                ImprimeTexto("CB", FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
                ImprimeTexto("QUANTIDADE", FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "C")
                ' This prints a blank in the last column of the first header line.
                ImprimeTexto(" ", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                ' The header's second line sits 5 mm lower. The shared step at the end of the
                ' method adds another 5, so the header consumes 10 mm in total.
                lLinha = lLinha + 5
                ImprimeTexto("ABAST.", FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
                If rbtEstiloResumidoCombustivel.Checked Then
                    ImprimeTexto("RECEBIDO", FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("DAS VENDAS", FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("DIFERENÇA", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                Else
                    ImprimeTexto("ABAST.", FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("UNITÁRIO", FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("TOTAL", FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("CUPOM", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("FUNCIONÁRIO", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
                End If
            Else
                If pRegistroCaixa Then
                    ImprimeTexto(fMascaraData(lDvMovimentoCaixa(pI)("Data")), FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
                    ' An "NOTAS DE ABASTECIMENTO" row coming from the output half of LoopCaixa's
                    ' query is relabelled, so it can be told apart from the input row with the
                    ' same name.
                    If lDvMovimentoCaixa(pI)("Nome") = "NOTAS DE ABASTECIMENTO" And lDvMovimentoCaixa(pI)("Saida") > 0 Then
                        ImprimeTexto("NOTAS (ACRÉSCIMO)", FontDados, lMargemE + 24, lMargemE + 92, lMargemS + lLinha + 5, "E")
                    Else
                        ImprimeTexto(lDvMovimentoCaixa(pI)("Nome"), FontDados, lMargemE + 24, lMargemE + 92, lMargemS + lLinha + 5, "E")
                    End If
                    ' Each cash row carries either an input or an output, because each half of the
                    ' union zeroes the other column. Inputs go under the received column and
                    ' outputs under the sales value column.
                    If lDvMovimentoCaixa(pI)("Entrada") > 0 Then
                        ImprimeTexto(FormatNumber(lDvMovimentoCaixa(pI)("Entrada"), 2), FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "D")
                    ElseIf lDvMovimentoCaixa(pI)("Saida") > 0 Then
                        ImprimeTexto(FormatNumber(lDvMovimentoCaixa(pI)("Saida"), 2), FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
                    End If
                Else
                    ' Subtotal row. It prints the current group's sums, so callers must call it
                    ' before zeroing them.
                    If pI = -1 Then
                        ImprimeTexto("Total", FontDadosNegrito, lMargemE, lMargemE + 48, lMargemS + lLinha + 5, "D")
                        If rbtEstiloDetalhado.Checked Then
                            ImprimeTexto("**", FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
                        Else
                            ImprimeTexto(FormatNumber(lSubEntrada, 2), FontDadosNegrito, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "D")
                            ' The difference is received minus sold. For example, 1,000.00
                            ' received against 1,050.00 of sales and outputs prints -50.00.
                            dValorDiferenca = lSubEntrada - lSubTotal
                            ImprimeTexto(FormatNumber(dValorDiferenca, 2), FontDadosNegrito, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "D")
                        End If
                        ImprimeTexto(FormatNumber(lSubTotalQuantidade, 3), FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lSubTotal, 2), FontDadosNegrito, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lSubTotalAbast, 0), FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    Else
                        ' Dispense row. The date, fuel type, quantity (three decimals) and total
                        ' are common to both styles.
                        ImprimeTexto(fMascaraData(lDataView(pI)("Data")), FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
                        If rbtEstiloDetalhado.Checked Then
                            ImprimeTexto(fMascaraHora(lDataView(pI)("Hora")), FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                            ImprimeTexto(FormatNumber(lDataView(pI)("Bico"), 0), FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 5, "D")
                            ImprimeTexto(FormatNumber(lDataView(pI)("Valor Unitario"), 2), FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "D")
                            ImprimeTexto(FormatNumber(lDataView(pI)("Numero do Cupom"), 0), FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "D")
                        Else
                            ' In the summary style, a row is one date, fuel and employee group, so
                            ' its QTD column (the number of dispenses grouped) is shown instead of
                            ' the time, nozzle, unit price and coupon.
                            ImprimeTexto("VENDA DE COMB.", FontDados, lMargemE + 24, lMargemE + 92, lMargemS + lLinha + 5, "E")
                            ImprimeTexto(FormatNumber(lDataView(pI)("QTD"), 0), FontDados, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                        End If
                        ImprimeTexto(lDataView(pI)("Tipo de Combustivel"), FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
                        ImprimeTexto(FormatNumber(lDataView(pI)("Quantidade"), 3), FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lDataView(pI)("Valor Total"), 2), FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(lNomeFuncionarioImp, FontDados, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
                    End If
                End If
            End If
            lLinha = lLinha + 5
        End With
    End Sub
    ''' <summary>
    ''' Opens an employee band 10 mm tall. It draws the top and both side borders but no bottom one,
    ''' because the next row's rectangle closes it.
    ''' </summary>
    Private Sub ImprimeDadosFuncionario(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lAlturaRec As Decimal = 10

        lAlturaRec = 10
        With Rel.Graphics
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha, lMargemE, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + lLargura, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha + lAlturaRec)
            ' Code and user code come from the Funcionario object's fields as left by the most
            ' recent lookup. The name and period come from lNomeFuncionarioImp and lPeriodoImp,
            ' which callers set first.
            ImprimeTexto(Funcionario.Codigo & " - " & lNomeFuncionarioImp & "(" & Funcionario.CodigoUsuario & ")" & " Período: " & lPeriodoImp, FontDadosNegrito, lMargemE, lMargemE + lLargura, lMargemS + lLinha + 10, "E")
            lLinha = lLinha + 10
        End With
    End Sub
    ''' <summary>
    ''' Draws a highlighted 5 mm warning row for product sales whose date, period and employee have
    ''' no dispense rows. It shows the date, a fixed warning, the amount in the sales value column
    ''' and a marker in the last column.
    ''' </summary>
    Private Sub ImprimeDadosProdutoPeriodoIsolado(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pData As Date, ByVal pValor As Decimal)
        Dim lAlturaRec As Decimal = 5

        lAlturaRec = 5
        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 24, lMargemS + lLinha, lMargemE + 24, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + lAlturaRec)
            .DrawLine(lPenaDesenho, lMargemE + 164, lMargemS + lLinha, lMargemE + 164, lMargemS + lLinha + lAlturaRec)
            ImprimeTexto(fMascaraData(pData), FontDadosNegrito, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
            ImprimeTexto("ATENÇÃO! VENDA DE PRODUTOS FORA DO PERÍODO", FontDadosNegrito, lMargemE + 24, lMargemE + 116, lMargemS + lLinha + 5, "E")
            ImprimeTexto(FormatNumber(pValor, 2), FontDadosNegrito, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
            ImprimeTexto("** ATENÇÃO **", FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
        End With
    End Sub
    ''' <summary>
    ''' Draws pString in a box spanning pXI to pXF horizontally, with the box's bottom just below
    ''' pYF. Callers pass lMargemS + lLinha + 5, so the text lands inside the 5 mm row whose top is
    ''' at lLinha.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim stringFormat As New StringFormat()
        Dim pRect As New RectangleF

        pRect.X = pXI
        ' The box top is one font height plus 0.3 mm above pYF, and the height works out to the
        ' font height plus 0.5. The box therefore ends 0.2 mm below pYF. Heights are measured on
        ' lE.Graphics, in the page's millimetre unit.
        pRect.Y = CSng(pYF - pFont.GetHeight(lE.Graphics) - 0.3)
        pRect.Height = CSng(pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5)
        pRect.Width = pXF - pXI

        ' The codes are "C" for centre, "E" for left and "D" for right. Any other code leaves
        ' StringFormat's default alignment.
        Select Case pPosicao
            Case "C"
                stringFormat.Alignment = StringAlignment.Center
            Case "E"
                stringFormat.Alignment = StringAlignment.Near
            Case "D"
                stringFormat.Alignment = StringAlignment.Far
        End Select
        stringFormat.LineAlignment = StringAlignment.Center
        DesenhaTexto(lE.Graphics, pString, pFont, _
             Brushes.Black, pRect, stringFormat)
    End Sub
    ''' <summary>
    ''' Prints the grand-total row with the same column layout as a summary subtotal. It also clears
    ''' lMaisPagina, which makes the current page the last one.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim dValorDiferenca As Decimal = 0

        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 164, lMargemS + lLinha, lMargemE + 164, lMargemS + lLinha + 5)
            ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE + 24, lMargemE + 58, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 3), FontDadosNegrito, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalEntrada, 2), FontDadosNegrito, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotal, 2), FontDadosNegrito, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
            ' Report-wide difference, for example 12,300.00 received minus 12,450.00 sold gives
            ' -150.00.
            dValorDiferenca = lTotalEntrada - lTotal
            ImprimeTexto(FormatNumber(dValorDiferenca, 2), FontDadosNegrito, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalAbast, 0), FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
            lLinha = lLinha + 5
        End With
        lMaisPagina = False
    End Sub
    ''' <summary>
    ''' Lists the cash movements of the employee in lCodigoFuncionarioImp for the report dates. It
    ''' uses pPeriodo when periods are printed separately, and otherwise the chosen period range.
    ''' Each printed row adds inputs to the received sums and outputs to the sales sums. It resumes
    ''' after lIndexCaixa and leaves it at -1 only when the listing finished or no employee was
    ''' found.
    ''' </summary>
    Private Sub LoopCaixa(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pPeriodo As Integer)
        Dim iI As Short

        ' Cash rows are matched by the employee's user code, not the employee code, so the lookup
        ' must succeed first. If it fails, nothing is listed and lIndexCaixa ends at -1.
        If Funcionario.LocalizarCodigo(gEmpresa, lCodigoFuncionarioImp) Then
            ' The first half of the union sums values as inputs for a fixed list of standard entry
            ' codes, plus code 3 when the credit account is the given one. The second half sums
            ' outputs in the same way, grouped per date and entry.
            lSQl = "SELECT MovimentoCaixaPista.Data, MovimentoCaixaPista.[Codigo do Lancamento Padrao], LancamentoPadrao.Nome, SUM(MovimentoCaixaPista.Valor) AS Entrada, 0 AS Saida"
            lSQl = lSQl & "  FROM MovimentoCaixaPista, LancamentoPadrao"
            lSQl = lSQl & " WHERE MovimentoCaixaPista.Empresa = " & gEmpresa
            lSQl = lSQl & "   AND MovimentoCaixaPista.Data >= " & preparaData(Me.txtDataInicial.Text)
            lSQl = lSQl & "   AND MovimentoCaixaPista.Data <= " & preparaData(Me.txtDataFinal.Text)
            If chkbSepararPeriodo.Checked Then
                ' With separate periods, only the group's own period is taken. Otherwise the same
                ' range as the dispense query is used, so a group spanning periods 1 to 3 gets all
                ' of their cash.
                lSQl = lSQl & "   AND MovimentoCaixaPista.Periodo = " & Val(pPeriodo)
            Else
                lSQl = lSQl & "   AND MovimentoCaixaPista.Periodo >= " & Val(Me.cboPeriodoInicial.Text)
                lSQl = lSQl & "   AND MovimentoCaixaPista.Periodo <= " & Val(Me.cboPeriodoFinal.Text)
            End If
            lSQl = lSQl & "   AND MovimentoCaixaPista.[Codigo do Usuario] = " & Funcionario.CodigoUsuario
            lSQl = lSQl & "   AND ( MovimentoCaixaPista.[Codigo do Lancamento Padrao] In (2, 4, 5, 6, 8, 9, 11, 12, 13, 15, 16, 23, 32)"
            lSQl = lSQl & "         OR MovimentoCaixaPista.[Codigo do Lancamento Padrao] = 3"
            ' AND binds tighter than OR in SQL, so code 3 is taken only together with this
            ' account. The outer parentheses keep the whole alternative inside the other filters.
            lSQl = lSQl & "         AND MovimentoCaixaPista.[Numero da Conta Credito] = " & preparaTexto("111010001") & " ) "
            lSQl = lSQl & "   AND MovimentoCaixaPista.Empresa = LancamentoPadrao.Empresa"
            lSQl = lSQl & "   AND MovimentoCaixaPista.[Codigo do Lancamento Padrao] = LancamentoPadrao.Codigo"
            lSQl = lSQl & " GROUP BY MovimentoCaixaPista.Data, MovimentoCaixaPista.[Codigo do Lancamento Padrao], LancamentoPadrao.Nome"
            lSQl = lSQl & " UNION "
            lSQl = lSQl & "SELECT MovimentoCaixaPista.Data, MovimentoCaixaPista.[Codigo do Lancamento Padrao], LancamentoPadrao.Nome, 0 AS Entrada, SUM(MovimentoCaixaPista.Valor) AS Saida"
            lSQl = lSQl & "  FROM MovimentoCaixaPista, LancamentoPadrao"
            lSQl = lSQl & " WHERE MovimentoCaixaPista.Empresa = " & gEmpresa
            lSQl = lSQl & "   AND MovimentoCaixaPista.Data >= " & preparaData(Me.txtDataInicial.Text)
            lSQl = lSQl & "   AND MovimentoCaixaPista.Data <= " & preparaData(Me.txtDataFinal.Text)
            If chkbSepararPeriodo.Checked Then
                lSQl = lSQl & "   AND MovimentoCaixaPista.Periodo = " & Val(pPeriodo)
            Else
                lSQl = lSQl & "   AND MovimentoCaixaPista.Periodo >= " & Val(Me.cboPeriodoInicial.Text)
                lSQl = lSQl & "   AND MovimentoCaixaPista.Periodo <= " & Val(Me.cboPeriodoFinal.Text)
            End If
            lSQl = lSQl & "   AND MovimentoCaixaPista.[Codigo do Usuario] = " & Funcionario.CodigoUsuario
            lSQl = lSQl & "   AND ( MovimentoCaixaPista.[Codigo do Lancamento Padrao] In (1, 14, 20, 26)"
            lSQl = lSQl & "         OR MovimentoCaixaPista.[Codigo do Lancamento Padrao] = 3"
            lSQl = lSQl & "         AND MovimentoCaixaPista.[Numero da Conta Debito] = " & preparaTexto("111010001") & " ) "
            lSQl = lSQl & "   AND MovimentoCaixaPista.Empresa = LancamentoPadrao.Empresa"
            lSQl = lSQl & "   AND MovimentoCaixaPista.[Codigo do Lancamento Padrao] = LancamentoPadrao.Codigo"
            lSQl = lSQl & " GROUP BY MovimentoCaixaPista.Data, MovimentoCaixaPista.[Codigo do Lancamento Padrao], LancamentoPadrao.Nome"
            ' The ORDER BY applies to the whole union, so inputs and outputs of one date
            ' interleave by entry name.
            lSQl = lSQl & " ORDER BY MovimentoCaixaPista.Data, LancamentoPadrao.Nome, MovimentoCaixaPista.[Codigo do Lancamento Padrao]"
            ' The query is rebuilt and rerun on every call, including on a continuation page.
            ' Resuming by lIndexCaixa relies on it returning the same rows in the same order.
            lDvMovimentoCaixa = Bomba.MontaDS(lSQl).Tables(0).DefaultView
            If lDvMovimentoCaixa.Count > 0 Then
                ' With lIndexCaixa at -1, the listing starts at row 0. After a page cut, it starts
                ' at the row following the last one printed.
                For iI = lIndexCaixa + 1 To lDvMovimentoCaixa.Count - 1
                    lIndexCaixa = iI
                    ImprimeDados(Rel, False, iI, True, True)
                    lSubEntrada = lSubEntrada + lDvMovimentoCaixa(iI)("Entrada")
                    lTotalEntrada = lTotalEntrada + lDvMovimentoCaixa(iI)("Entrada")
                    lSubTotal = lSubTotal + lDvMovimentoCaixa(iI)("Saida")
                    lTotal = lTotal + lDvMovimentoCaixa(iI)("Saida")
                    ' A full page with rows still to list stops here; lIndexCaixa tells the caller,
                    ' and the next page goes on from the following row.
                    If lLinha > 220 And iI < lDvMovimentoCaixa.Count - 1 Then Exit Sub
                    ' Once the data rows are finished, sets the same flags as the end of
                    ' LoopDados, deferring the grand total to the next page.
                    If lLinha > 220 Then
                        lMaisPagina = True
                        If Not lImprimeDados Then lImprimeTotal = True
                    End If
                Next
            End If
        End If
        ' Reaching this point means the listing is complete. The reset tells callers to go on to
        ' the subtotal row.
        lIndexCaixa = -1

    End Sub
    ''' <summary>
    ''' Prints the column header and then data rows from lIndexDados + 1. Whenever the employee (or,
    ''' in the summary style with separate periods, the period) changes, it closes the previous
    ''' group with its cash rows and subtotal. When data ends, it closes the last group and adds the
    ''' product-only warnings and the grand total if they fit. Any stop on a full page keeps the
    ''' flags and indexes so the next call resumes at the same point.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim iI As Short

        If lImprimeDados Then
            ' Every page that still has data gets its own column header, even if only the last
            ' group's closing rows remain.
            ImprimeDados(Rel, True, 0, False, False)
            For iI = lIndexDados + 1 To lDataView.Count - 1
                lIndexDados = iI
                If rbtEstiloResumidoCombustivel.Checked Then
                    ' After ZeraVariaveis the current code is 0, so the first row always counts as
                    ' a change. No subtotal is printed then because lSubTotal is still 0.
                    If lCodigoFuncionarioImp <> lDataView(iI)("Codigo do Funcionario") Or (chkbSepararPeriodo.Checked And lPeriodoImp <> lDataView(iI)("Periodo")) Then
                        ' A closing group gets its cash rows and subtotal only when its sales sum
                        ' is positive.
                        If lSubTotal > 0 Then
                            LoopCaixa(Rel, lPeriodoImp)
                            ' Cash rows cut by a full page: the next page lists the rest and
                            ' then this row again.
                            If lIndexCaixa >= 0 Then
                                ' Stepping the index back one row makes the next page re-read this
                                ' row. The group break is then seen again, after LoopCaixa
                                ' finishes the cash listing.
                                lIndexDados = iI - 1
                                lMaisPagina = True
                                Exit Sub
                            End If
                            ImprimeDados(Rel, False, -1, False, False)
                            lSubTotalAbast = 0
                            lSubTotalQuantidade = 0
                            lSubEntrada = 0
                            lSubTotal = 0
                        End If
                        lCodigoFuncionarioImp = lDataView(iI)("Codigo do Funcionario")
                    End If
                    ' A new band is printed when the employee name changes, or when the period
                    ' changes while periods are separated. An employee missing from the register
                    ' is shown as "Inexistente Cod:" followed by the code.
                    If Funcionario.LocalizarCodigo(gEmpresa, lDataView(iI)("Codigo do Funcionario")) Then
                        If lNomeFuncionarioImp <> Funcionario.Nome Or (chkbSepararPeriodo.Checked And lPeriodoImp <> lDataView(iI)("Periodo")) Then
                            lNomeFuncionarioImp = Funcionario.Nome
                            lPeriodoImp = lDataView(iI)("Periodo")
                            ImprimeDadosFuncionario(Rel)
                        End If
                    Else
                        If lNomeFuncionarioImp <> "Inexistente " & "Cod:" & lDataView(iI)("Codigo do Funcionario") Then
                            lNomeFuncionarioImp = "Inexistente " & "Cod:" & lDataView(iI)("Codigo do Funcionario")
                            lPeriodoImp = lDataView(iI)("Periodo")
                            ImprimeDadosFuncionario(Rel)
                        End If
                    End If
                End If
                ' In the summary style the current code was already updated above, so this break
                ' only acts in the detailed style. There a group is one employee across all
                ' periods, and no band is printed; the name appears on each row instead.
                If lCodigoFuncionarioImp <> lDataView(iI)("Codigo do Funcionario") Then
                    If lSubTotal > 0 Then
                        LoopCaixa(Rel, lPeriodoImp)
                        If lIndexCaixa >= 0 Then
                            lIndexDados = iI - 1
                            lMaisPagina = True
                            Exit Sub
                        End If
                        ImprimeDados(Rel, False, -1, False, False)
                        lSubTotalAbast = 0
                        lSubTotalQuantidade = 0
                        lSubEntrada = 0
                        lSubTotal = 0
                    End If
                    lCodigoFuncionarioImp = lDataView(iI)("Codigo do Funcionario")
                    lPeriodoImp = lDataView(iI)("Periodo")
                    If rbtEstiloDetalhado.Checked Then
                        If Funcionario.LocalizarCodigo(gEmpresa, lDataView(iI)("Codigo do Funcionario")) Then
                            lNomeFuncionarioImp = Funcionario.Nome
                        Else
                            lNomeFuncionarioImp = "Inexistente " & "Cod:" & lDataView(iI)("Codigo do Funcionario")
                        End If
                    End If
                End If
                ' The row is printed before its values are added, so a group's subtotal covers
                ' exactly the rows shown above it.
                ImprimeDados(Rel, False, iI, False, False)
                If rbtEstiloDetalhado.Checked Then
                    ' A detailed row is a single dispense and counts 1. A summary row counts its
                    ' QTD. For example, a summary row with QTD 3, quantity 120.500 and total
                    ' 700.00 adds 3, 120.500 and 700.00 to both the group sums and the report
                    ' sums.
                    lSubTotalAbast = lSubTotalAbast + 1
                ElseIf rbtEstiloResumidoCombustivel.Checked Then
                    lSubTotalAbast = lSubTotalAbast + lDataView(iI)("QTD")
                End If
                lSubTotalQuantidade = lSubTotalQuantidade + lDataView(iI)("Quantidade")
                lSubTotal = lSubTotal + lDataView(iI)("Valor Total")
                If rbtEstiloDetalhado.Checked Then
                    lTotalAbast = lTotalAbast + 1
                ElseIf rbtEstiloResumidoCombustivel.Checked Then
                    lTotalAbast = lTotalAbast + lDataView(iI)("QTD")
                End If
                lTotalQuantidade = lTotalQuantidade + lDataView(iI)("Quantidade")
                lTotal = lTotal + lDataView(iI)("Valor Total")
                ' The page stops after the row just printed, and the next page resumes at the
                ' following index. If that was the last row, the next page prints only the header
                ' before closing the data.
                If lLinha > 220 Then
                    If lIndexDados < lDataView.Count Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next
            ' The loop ran to the end, so no data rows remain for later pages.
            If lIndexDados = lDataView.Count - 1 Then lImprimeDados = False
        End If
        ' Closes the last group the same way as a group break.
        If lSubTotal > 0 Then
            LoopCaixa(Rel, lPeriodoImp)
            ' Cut by a full page: the next page lists the rest before the subtotal.
            If lIndexCaixa >= 0 Then
                ' Setting lImprimeDados again brings the next page back into this method. There
                ' the for loop runs zero times, and execution comes straight back here to finish
                ' the cash listing.
                lImprimeDados = True
                lMaisPagina = True
                Exit Sub
            End If
            ImprimeDados(Rel, False, -1, False, False)
        End If
        ' A full page defers both the product-only warnings and the grand total to the next page
        ' through lImprimeTotal.
        If lLinha > 220 Then
            lMaisPagina = True
            lImprimeTotal = True
        Else
            VerificaVendaProdutoIsolado(Rel)
            ' Product-only sales that fill the page defer the total to the next one.
            If lLinha <= 220 Then ImprimeTotal(Rel)
        End If
    End Sub
    ''' <summary>
    ''' PrintPage handler, called once per page. Before drawing anything it stores the event in lE
    ''' for ImprimeTexto and switches the page unit to millimetres. It prints the header, then any
    ''' deferred total, and then continues the data. It hands lMaisPagina to HasMorePages and resets
    ''' all state after the last page, so another pass over the document, such as printing from the
    ''' preview, starts again from page 1.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lLinhaAtual, lAltura As Single
        Dim lColuna As Single

        lE = Rel

        lColuna = Rel.MarginBounds.Left
        lAltura = FontTitulo.GetHeight(Rel.Graphics)
        'OBSERVAÇÃO CONFIGURAÇÃO DE MARGENS É IMPORTANTÍSSIMO
        With Rel.Graphics
            ' Every offset in this form, such as margins, column borders and the 220 limit, is in
            ' millimetres because of this setting. It must come before any drawing or measuring.
            .PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3
            lLinhaAtual = lMargemS + 3     'Em cima
            lColuna = lMargemE + 3      'Esquerda

            ImprimeCabecalho(Rel)
            ' A grand total deferred by a full page is printed first, straight under the header,
            ' after any product-only warnings.
            If lImprimeTotal Then
                VerificaVendaProdutoIsolado(Rel)
                If lLinha <= 220 Then ImprimeTotal(Rel)
            End If
            ' On the first page lImprimeTotal is False and lImprimeDados is True, as set by
            ' ZeraVariaveis, so only the data path runs.
            If lImprimeDados Then LoopDados(Rel)

            Rel.HasMorePages = False

            If lFimImpDados And Not lContinuaDados Then
                ZeraVariaveis()
            End If
            ' The earlier assignment of False is overwritten here; the page ends or continues
            ' purely on lMaisPagina.
            Rel.HasMorePages = lMaisPagina
            If Not lMaisPagina Then
                ZeraVariaveis()
            End If
        End With
        lE = Rel
    End Sub
    Private Sub PreencheCboBico()
        'Descrição: Procedimento que preenche o combo Bico
        Dim lSql As String
        Dim iI As Short
        lSql = ""
        lSql = lSql & "SELECT Bomba.Codigo, CONVERT(VARCHAR, Bomba.Codigo) + ' - ' + Combustivel.Nome AS Nome"
        lSql = lSql & "  FROM Bomba, Combustivel"
        lSql = lSql & " WHERE Bomba.Empresa = " & gEmpresa
        lSql = lSql & "   AND Bomba.Empresa = Combustivel.Empresa"
        lSql = lSql & "   AND Bomba.[Tipo de Combustivel] = Combustivel.Codigo"
        lSql = lSql & " ORDER BY Bomba.Codigo"
        cboBico.Items.Clear()
        cboBico.Items.Add(New VB6.ListBoxItem("Todos os Bicos", 0))
        ' This temporarily reuses the report's lDataView. The print button replaces it before any
        ' printing starts.
        lDataView = Bomba.MontaDS(lSql).Tables(0).DefaultView
        For iI = 0 To lDataView.Count - 1
            cboBico.Items.Add(New VB6.ListBoxItem(lDataView(iI)("Nome"), lDataView(iI)("Codigo")))
        Next
        cboBico.SelectedIndex = 0
    End Sub
    Private Sub PreencheCboFuncionario()
        'Descrição: Procedimento que preenche o combo Funcionario
        Dim lSql As String
        Dim iI As Short
        lSql = ""
        lSql = lSql & "SELECT Codigo, Nome"
        lSql = lSql & "  FROM Funcionario"
        lSql = lSql & " WHERE Empresa = " & gEmpresa
        lSql = lSql & "   AND Situacao = " & preparaTexto("A")
        lSql = lSql & " ORDER BY Nome"
        cboFuncionario.Items.Clear()
        cboFuncionario.Items.Add(New VB6.ListBoxItem("Todos os Funcionarios", 0))
        lDataView = Funcionario.MontaDS(lSql).Tables(0).DefaultView
        For iI = 0 To lDataView.Count - 1
            cboFuncionario.Items.Add(New VB6.ListBoxItem(lDataView(iI)("Nome"), lDataView(iI)("Codigo")))
        Next
        cboFuncionario.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Both combos hold the periods 1 to 5 in order, so index i always stands for period i + 1.
    ''' ValidaCampos relies on this when it compares indexes.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Dim iI As Short
        cboPeriodoInicial.Items.Clear()
        cboPeriodoFinal.Items.Clear()
        For iI = 1 To 5
            cboPeriodoInicial.Items.Add(New VB6.ListBoxItem(iI, iI))
            cboPeriodoFinal.Items.Add(New VB6.ListBoxItem(iI, iI))
        Next
        cboPeriodoInicial.SelectedIndex = 0
        cboPeriodoFinal.SelectedIndex = 4
    End Sub
    ''' <summary>
    ''' Wires LoopRelatorio to a new PrintDocument and shows it in a maximised preview at 100% zoom.
    ''' ShowDialog blocks until the preview is closed, and both objects are then disposed.
    ''' </summary>
    Private Sub Relatorio()
        Dim VizualizarImpressao As PrintPreviewDialog
        Dim Documento As New PrintDocument
        AddHandler Documento.PrintPage, AddressOf LoopRelatorio
        VizualizarImpressao = New PrintPreviewDialog
        With VizualizarImpressao
            .Document = Documento
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "RELAÇÃO DE ABASTECIMENTO DA AUTOMAÇÃO POR FUNCIONÁRIO"
            .ShowDialog()
        End With
        VizualizarImpressao.Dispose()
        Documento.Dispose()
    End Sub
    ''' <summary>
    ''' Checks the fields in form order and stops at the first failure, showing a message and
    ''' focusing that control. It returns True only when all dates parse, the initial date is not
    ''' after the final one, every combo has a selection and the final period is not before the
    ''' initial one.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function
        End If
        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If
        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If
        ' Equal dates pass this check, so a single-day report is valid.
        If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If
        If cboBico.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Bico.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboBico.Focus()
            Exit Function
        End If
        If cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um funcionário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()
            Exit Function
        End If
        If cboPeriodoInicial.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoInicial.Focus()
            Exit Function
        End If
        If cboPeriodoFinal.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período final.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
            Exit Function
        End If
        ' Comparing indexes is equivalent to comparing periods because the combos list 1 to 5 in
        ' order.
        If cboPeriodoFinal.SelectedIndex < cboPeriodoInicial.SelectedIndex Then
            MessageBox.Show("O período final não pode ser menor que o inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
            Exit Function
        End If
        ValidaCampos = True
    End Function
    ''' <summary>
    ''' In the summary style, sums product sales per date, period and employee within the report
    ''' range. For each sum with no matching dispense group in lDsTabela, it prints an employee
    ''' band, a warning row and a subtotal, and adds the amount to the report total. It resumes
    ''' after lIndexVendaProduto and stops when the page passes 220.
    ''' </summary>
    Private Sub VerificaVendaProdutoIsolado(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim iI As Integer
        Dim lString As String
        Dim lDv As New DataView

        If rbtEstiloDetalhado.Checked Then
            Exit Sub
        ElseIf rbtEstiloResumidoCombustivel.Checked Then
            'Buscando todas as vendas por funcionario
            lSQl = "SELECT Data, Periodo, [Codigo do Funcionario], SUM([Valor Total]) AS Total"
            lSQl = lSQl & "  FROM Movimento_Lubrificante"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
            lSQl = lSQl & "   AND Data >= " & preparaData(Me.txtDataInicial.Text)
            lSQl = lSQl & "   AND Data <= " & preparaData(Me.txtDataFinal.Text)
            ' Unlike LoopCaixa, this query always uses the chosen period range and has no nozzle
            ' condition, whatever the checkbox and nozzle combo say.
            lSQl = lSQl & "   AND Periodo >= " & Val(Me.cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & Val(Me.cboPeriodoFinal.Text)
            If lCodigoFuncionario > 0 Then lSQl = lSQl & "   AND [Codigo do Funcionario] = " & lCodigoFuncionario
            lSQl = lSQl & " GROUP BY Data, Periodo, [Codigo do Funcionario]"
            lSQl = lSQl & " ORDER BY Data, Periodo, [Codigo do Funcionario]"
            lDvVendaProduto = Bomba.MontaDS(lSQl).Tables(0).DefaultView
            If lDvVendaProduto.Count > 0 Then
                For iI = lIndexVendaProduto + 1 To lDvVendaProduto.Count - 1
                    lIndexVendaProduto = iI
                    ' The filter runs against the unsorted table of the dispense query, not
                    ' against lDataView, so it sees every dispense group regardless of paging.
                    lDv = New DataView(lDsTabela.Tables(0))
                    lString = "Data = " & preparaData(lDvVendaProduto(iI)("Data"))
                    lString = lString + (" AND Periodo = " & lDvVendaProduto(iI)("Periodo"))
                    lString = lString + (" AND [Codigo do Funcionario] = " & lDvVendaProduto(iI)("Codigo do Funcionario"))
                    lDv.RowFilter = lString
                    ' A match in the dispense data means the sale was already covered by a printed
                    ' group, so only unmatched sales are printed.
                    If lDv.Count = 0 Then
                        ' The group sums are cleared before use, so the subtotal row below shows
                        ' only this sale.
                        lSubTotalAbast = 0
                        lSubTotalQuantidade = 0
                        lSubEntrada = 0
                        lSubTotal = 0
                        lPeriodoImp = lDvVendaProduto(iI)("Periodo")
                        If Funcionario.LocalizarCodigo(gEmpresa, lDvVendaProduto(iI)("Codigo do Funcionario")) Then
                            lNomeFuncionarioImp = Funcionario.Nome
                            ImprimeDadosFuncionario(Rel)
                        Else
                            lNomeFuncionarioImp = "Inexistente " & "Cod:" & lDvVendaProduto(iI)("Codigo do Funcionario")
                            ImprimeDadosFuncionario(Rel)
                        End If
                        ImprimeDadosProdutoPeriodoIsolado(Rel, lDvVendaProduto(iI)("Data"), lDvVendaProduto(iI)("Total"))
                        lSubTotal = lSubTotal + lDvVendaProduto(iI)("Total")
                        lTotal = lTotal + lDvVendaProduto(iI)("Total")
                        ' With received at 0, the subtotal shows the sale as a negative
                        ' difference. For example, a product sale of 45.00 prints 0.00 received,
                        ' 45.00 sold and -45.00 difference.
                        ImprimeDados(Rel, False, -1, False, False)
                        lSubTotalAbast = 0
                        lSubTotalQuantidade = 0
                        lSubEntrada = 0
                        lSubTotal = 0
                        ' A full page goes on with the next sale and the total on a new page.
                        If lLinha > 220 Then
                            lMaisPagina = True
                            lImprimeTotal = True
                            Exit Sub
                        End If
                    End If
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Brings every paging flag, index and sum back to its starting value. Index fields go to -1 so
    ''' each loop begins at row 0, and the page counter goes to 0. It runs before the preview opens
    ''' and again after the last page.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lInicioImpDados = False
        lFimImpDados = False
        lIndexDados = -1
        lIndexVendaProduto = -1
        lIndexCaixa = -1
        lContinuaDados = False
        lMaisPagina = False
        lImprimeDados = True
        lImprimeTotal = False
        lPagina = 0
        lData = "00:00:00"
        lCodigoFuncionarioImp = 0
        lPeriodoImp = 0
        lNomeFuncionarioImp = ""
        lSubTotalAbast = 0
        lSubTotalQuantidade = 0
        lSubEntrada = 0
        lSubTotal = 0
        lTotalAbast = 0
        lTotalQuantidade = 0
        lTotalEntrada = 0
        lTotal = 0
    End Sub
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() Then
            ' The audit entry records the chosen dates and the employee combo text before anything
            ' is queried.
            GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text & " Func: " & cboFuncionario.Text)
            lCodigoBico = 0
            lCodigoFuncionario = 0
            If Bomba.LocalizarCodigo(gEmpresa, CShort(Val(Mid(cboBico.Text, 1, 2)))) Then
                lCodigoBico = Bomba.Codigo
            End If
            ' When no employee is found under the combo text, lCodigoFuncionario stays 0 and no
            ' employee condition is added.
            If Funcionario.LocalizarNome(gEmpresa, cboFuncionario.Text) Then
                lCodigoFuncionario = Funcionario.Codigo
            End If
            lInicioImpDados = True
            If rbtEstiloDetalhado.Checked Then
                ' The detailed style reads one row per dispense. The summary style groups by date,
                ' employee, fuel and period, and counts the grouped dispenses as QTD.
                lSQl = "SELECT Data, Hora, Bico, [Codigo do Funcionario], Quantidade, [Valor Unitario], [Valor Total], [Numero do Cupom], [Tipo de Combustivel], Periodo"
            ElseIf rbtEstiloResumidoCombustivel.Checked Then
                lSQl = "SELECT Data, [Codigo do Funcionario], [Tipo de Combustivel], Sum(Quantidade) As Quantidade, Sum([Valor Total]) As [Valor Total], COUNT(1) AS QTD, Periodo"
            End If
            lSQl = lSQl & "  FROM Movimento_Abastecimento"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
            ' Rows whose dispense time equals this fixed value are left out of both halves of the
            ' union.
            lSQl = lSQl & "   AND [Tempo de Abastecimento] <> " & preparaTexto("11111")
            lSQl = lSQl & "   AND Data >= " & preparaData(Me.txtDataInicial.Text)
            lSQl = lSQl & "   AND Data <= " & preparaData(Me.txtDataFinal.Text)
            lSQl = lSQl & "   AND Periodo >= " & Val(Me.cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & Val(Me.cboPeriodoFinal.Text)
            If lCodigoBico > 0 Then lSQl = lSQl & "   AND Bico = " & lCodigoBico
            If lCodigoFuncionario > 0 Then lSQl = lSQl & "   AND [Codigo do Funcionario] = " & lCodigoFuncionario
            If rbtEstiloDetalhado.Checked Then
            ElseIf rbtEstiloResumidoCombustivel.Checked Then
                If chkbSepararPeriodo.Checked Then
                    lSQl = lSQl & " GROUP BY Data, Periodo, [Codigo do Funcionario], [Tipo de Combustivel]"
                Else
                    lSQl = lSQl & " GROUP BY Data, [Codigo do Funcionario], [Tipo de Combustivel], Periodo"
                End If
            End If
            ' UNION, unlike UNION ALL, drops rows that are identical in every column across both
            ' tables.
            lSQl = lSQl & " UNION "
            If rbtEstiloDetalhado.Checked Then
                lSQl = lSQl & "SELECT Data, Hora, Bico, [Codigo do Funcionario], Quantidade, [Valor Unitario], [Valor Total], [Numero do Cupom], [Tipo de Combustivel], Periodo"
            ElseIf rbtEstiloResumidoCombustivel.Checked Then
                lSQl = lSQl & "SELECT Data, [Codigo do Funcionario], [Tipo de Combustivel], Sum(Quantidade) As Quantidade, Sum([Valor Total]) As [Valor Total], COUNT(1) AS QTD, Periodo"
            End If
            lSQl = lSQl & "  FROM BaixaAbastecimento"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
            lSQl = lSQl & "   AND [Tempo de Abastecimento] <> " & preparaTexto("11111")
            lSQl = lSQl & "   AND Data >= " & preparaData(Me.txtDataInicial.Text)
            lSQl = lSQl & "   AND Data <= " & preparaData(Me.txtDataFinal.Text)
            lSQl = lSQl & "   AND Periodo >= " & Val(Me.cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & Val(Me.cboPeriodoFinal.Text)
            If lCodigoBico > 0 Then lSQl = lSQl & "   AND Bico = " & lCodigoBico
            If lCodigoFuncionario > 0 Then lSQl = lSQl & "   AND [Codigo do Funcionario] = " & lCodigoFuncionario
            ' This ORDER BY sorts the whole union. Both styles come by employee first, which the
            ' employee break in LoopDados needs, so each employee forms one group, or one per
            ' period when separating by period.
            If rbtEstiloDetalhado.Checked Then
                lSQl = lSQl & " ORDER BY [Codigo do Funcionario], Data, Hora, Bico, [Valor Total]"
            ElseIf rbtEstiloResumidoCombustivel.Checked Then
                If chkbSepararPeriodo.Checked Then
                    lSQl = lSQl & " GROUP BY Data, Periodo, [Codigo do Funcionario], [Tipo de Combustivel]"
                    lSQl = lSQl & " ORDER BY [Codigo do Funcionario], Periodo, Data, [Tipo de Combustivel]"
                Else
                    lSQl = lSQl & " GROUP BY Data, [Codigo do Funcionario], [Tipo de Combustivel], Periodo"
                    lSQl = lSQl & " ORDER BY [Codigo do Funcionario], Data, [Tipo de Combustivel], Periodo"
                End If
            End If
            ' The full DataSet is kept for VerificaVendaProdutoIsolado, and its default view
            ' drives the printing.
            lDsTabela = Bomba.MontaDS(lSQl)
            lDataView = lDsTabela.Tables(0).DefaultView
            If lDataView.Count > 0 Then
                ' State is reset right before the preview opens, so a new run never inherits
                ' indexes or totals from an earlier one.
                ZeraVariaveis()
                Relatorio()
            Else
                MessageBox.Show("Não existe abastecimento no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the employee combo. Setting the key code to 0 marks the key as handled,
    ''' so the Enter character is not processed further.
    ''' </summary>
    Private Sub cboBico_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBico.KeyPress
        Dim lKeyAscii As Short = Asc(e.KeyChar)
        If lKeyAscii = 13 Then   'ENTER
            lKeyAscii = 0
            cboFuncionario.Focus()
        End If
        If lKeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves focus to the print button, which completes the keyboard path through the form.
    ''' </summary>
    Private Sub cboFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim lKeyAscii As Short = Asc(e.KeyChar)
        If lKeyAscii = 13 Then   'ENTER
            lKeyAscii = 0
            btnImprimir.Focus()
        End If
        If lKeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves focus on to the final period.
    ''' </summary>
    Private Sub cboPeriodoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoInicial.KeyPress
        Dim lKeyAscii As Short = Asc(e.KeyChar)
        If lKeyAscii = 13 Then   'ENTER
            lKeyAscii = 0
            cboPeriodoFinal.Focus()
        End If
        If lKeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves focus to the nozzle combo, continuing the keyboard path from the dates through
    ''' the periods to the combos.
    ''' </summary>
    Private Sub cboPeriodoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoFinal.KeyPress
        Dim lKeyAscii As Short = Asc(e.KeyChar)
        If lKeyAscii = 13 Then   'ENTER
            lKeyAscii = 0
            cboBico.Focus()
        End If
        If lKeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The mask is removed while the field is edited, and the first four characters are selected so
    ''' typing replaces them.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves focus to the initial date. The key code is then passed to ValidaInteiro, and the
    ''' key is swallowed whenever the code ends up as 0.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim lKeyAscii As Short = Asc(e.KeyChar)
        If lKeyAscii = 13 Then   'ENTER
            lKeyAscii = 0
            txtDataInicial.Focus()
        End If
        ValidaInteiro(lKeyAscii)
        If lKeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The mask is reapplied on leaving, so ValidaCampos and the header see the masked form.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub

    ''' <summary>
    ''' The mask is removed for editing, and the first four characters are selected.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves focus to the final date; other keys go through ValidaInteiro, and a resulting
    ''' code of 0 swallows the key.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim lKeyAscii As Short = Asc(e.KeyChar)
        If lKeyAscii = 13 Then   'ENTER
            lKeyAscii = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(lKeyAscii)
        If lKeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The mask is reapplied when the field loses focus.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    ''' <summary>
    ''' The mask is removed for editing, and the first four characters are selected.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves focus to the initial period combo; other keys go through ValidaInteiro, and a
    ''' resulting code of 0 swallows the key.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim lKeyAscii As Short = Asc(e.KeyChar)
        If lKeyAscii = 13 Then   'ENTER
            lKeyAscii = 0
            cboPeriodoInicial.Focus()
        End If
        ValidaInteiro(lKeyAscii)
        If lKeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The mask is reapplied when the field loses focus, before the value is read for the query and
    ''' the header.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

End Class
