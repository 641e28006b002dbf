' Prints a commission report for the sales rows in Movimento_Lubrificante over a date range,
' through a print preview, in summary or detail form, for one employee or for all of them. The
' print button validates the fields, picks one of three queries, loads the rows into dataView,
' clears the running state with ZeraVariaveis and opens the preview. The preview then calls
' LoopRelatorio once per page; it prints the header and hands off to LoopDados, which prints rows
' through ImprimeDados until the page fills. Form-level fields keep its place, so the next page
' resumes at the following row. All text goes through ImprimeTexto, which depends on lE holding
' the current page's event arguments.
Imports sgp_cadastro.sgp_variaveis_globais

Public Class EmissaoComissaoVenda
    Inherits System.Windows.Forms.Form

#Region "Data"
    ''' <summary>
    ''' Report state shared by the printing methods. Coordinates are millimetres: lMargemE is the
    ''' left X, lMargemS the top Y, and lLinha is the vertical cursor below lMargemS. lIndexDados is
    ''' the last printed row, -1 before the first. lMaisPagina becomes HasMorePages. lImprimeDados
    ''' stays True until every row is out, and lImprimeTotal defers the grand total to a fresh page.
    ''' The lSub* fields sum one employee's rows in detail mode and the lTotal* fields sum the whole
    ''' report. lPercentualComissaoFuncionario uses 99 to mean "no single rate".
    ''' </summary>
    Dim lFlagCadastro As Int16, _
        lSQl As String, _
        lE As Printing.PrintPageEventArgs, _
        FontTitulo As New Font("Verdana", 10, FontStyle.Bold), _
        FontNormal As New Font("Verdana", 10), _
        FontDados As New Font("Verdana", 8), _
        FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold), _
        lMargemS As Single = 20, _
        lMargemE As Single = 5, _
        lAltura As Single = 285, _
        lLargura As Single = 197, _
        lLinha As Single, _
        lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3), _
        lPagina As Int16, _
        lInicioImpDados As Boolean, _
        lFimImpDados As Boolean, _
        lIndexDados As Int16, _
        lContinuaDados As Boolean, _
        lMaisPagina As Boolean, _
        lImprimeDados As Boolean, _
        lImprimeTotal As Boolean, _
        lTipoData As String, _
        lCodigoFuncionario As Short, _
        lValorComissao As Decimal, _
        lSubTotalQuantidade As Integer, _
        lSubTotal As Decimal, _
        lSubComissao As Decimal, _
        lTotalQuantidade As Integer, _
        lTotal As Decimal, _
        lTotalComissao As Decimal, _
        lPercentualComissaoFuncionario As Decimal, _
        lValorComissaoFuncionario As Decimal
    ''' <summary>
    ''' dataView holds the employee list while the combo is filled, and the report rows after the
    ''' print button replaces it. dataView2 holds only the per-product totals queried inside
    ''' CalculaComissaoFuncionario.
    ''' </summary>
    Dim dsTabela As New DataSet, _
        dataView As New DataView, _
        dataView2 As New DataView
    ''' <summary>
    ''' These objects keep the record found by their last lookup. The Cargo of the employee last
    ''' found by Funcionario decides whether the forced 3% rate applies while rows are printed.
    ''' </summary>
    Dim Funcionario As New CadastroDLL.cFuncionario, _
        MovimentoLubrificante As New CadastroDLL.cMovimentoLubrificante, _
        Produto As New CadastroDLL.cProduto
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Load moves focus to the print button again once the form is shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        btnImprimir.Focus()
    End Sub

#End Region

#Region " Eventos "
    ''' <summary>
    ''' Fills the employee list, sets the emission date to now and sets the period from helper
    ''' functions applied to today's date, then leaves focus on the print button.
    ''' </summary>
    Private Sub EmissaoComissaoVenda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Name, 1, "")

        PreencheCboFuncionario()

        txtDataEmissao.Text = fMascaraData(Now)
        txtDataInicial.Text = fDataPrimeiroDiaMesAnterior(Today.Date)
        txtDataFinal.Text = fDataUltimoDiaMesAnterior(Today.Date)
        btnImprimir.Focus()
    End Sub
    ''' <summary>
    ''' Closing the form runs Finaliza, the counterpart of the GravaAuditoria call made on load.
    ''' </summary>
    Private Sub EmissaoComissaoVenda_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
#End Region

#Region " Métodos "
    ''' <summary>
    ''' Works out one employee's total commission for the chosen period, for the all-employees
    ''' summary row. It runs its own per-product query and applies the same rate rules as
    ''' ImprimeDados. It leaves the value in lValorComissaoFuncionario and the shared rate in
    ''' lPercentualComissaoFuncionario, which is 99 when no single percentage covers every product.
    ''' </summary>
    Private Sub CalculaComissaoFuncionario(ByVal pCodigoFuncionario As Int16)
        Dim I As Int16, _
            lComissaoEmPercentual As Boolean = True

        ' Both outputs are fields, so they are cleared to keep one employee's figures out of the
        ' next.
        lPercentualComissaoFuncionario = 0
        lValorComissaoFuncionario = 0

        ' The placeholder Cargo holds no TROCADOR, so an unknown employee never gets the forced
        ' rate.
        If Not Funcionario.LocalizarCodigo(gEmpresa, pCodigoFuncionario) Then
            Funcionario.Nome = "** NÃO CADASTRADO **"
            Funcionario.Cargo = "**"
        End If

        ' One row per product, with both period ends inclusive; quantity and value are summed, and
        ' the unit price is the highest sale price found.
        lSQl = "SELECT Movimento_Lubrificante.[Codigo do Produto2], SUM(Movimento_Lubrificante.Quantidade) AS Quantidade, MAX(Movimento_Lubrificante.[Valor Venda]) AS ValorUnitario, SUM(Movimento_Lubrificante.[Valor Total]) AS ValorTotal"
        lSQl += "  FROM Movimento_Lubrificante"
        lSQl += " WHERE Movimento_Lubrificante.Empresa = " & gEmpresa
        lSQl += "   AND Movimento_Lubrificante.Data >= " & preparaData(txtDataInicial.Text)
        lSQl += "   AND Movimento_Lubrificante.Data <= " & preparaData(txtDataFinal.Text)
        lSQl += "   AND Movimento_Lubrificante.[Codigo do Funcionario] = " & pCodigoFuncionario
        lSQl += " GROUP BY Movimento_Lubrificante.[Codigo do Produto2]"
        lSQl += " ORDER BY Movimento_Lubrificante.[Codigo do Produto2]"

        ' Each call replaces dataView2 with a fresh query result; with no rows the employee's
        ' commission stays 0.
        dataView2 = MovimentoLubrificante.MontaDS(lSQl).Tables(0).DefaultView
        If dataView2.Count > 0 Then
            For I = 0 To dataView2.Count - 1
                If Produto.LocalizarCodigo(dataView2.Item(I).Item("Codigo do Produto2")) Then
                    If Produto.ComissaoEmPercentual Then
                        ' Like with * wildcards after ToUpper is a case-insensitive "contains"
                        ' test. For that role and those company names, 3 overwrites the looked-up
                        ' product rate before it is used.
                        If Funcionario.Cargo.ToUpper Like "*TROCADOR*" Then
                            If gNomeEmpresa.ToUpper Like "*VALBETOR*" Or gNomeEmpresa.ToUpper Like "*JALBEDEX*" Then
                                Produto.PercentualComissao = 3
                            End If
                        End If
                        ' The first nonzero rate found becomes the employee's rate, and matching
                        ' rates keep it. For products at 2, 2 and 2 the report shows 2.00; for 2
                        ' then 3 it becomes 99 and tracking stops, so the column shows **.
                        If lComissaoEmPercentual Then
                            If lPercentualComissaoFuncionario = 0 Then
                                lPercentualComissaoFuncionario = Produto.PercentualComissao
                            Else
                                If lPercentualComissaoFuncionario = Produto.PercentualComissao Then
                                    'Nada
                                Else
                                    lComissaoEmPercentual = False
                                    lPercentualComissaoFuncionario = 99
                                End If
                            End If
                        End If
                        ' Percentage products earn on the summed value: a total of 250.00 at 3%
                        ' adds 7.50.
                        lValorComissaoFuncionario += dataView2.Item(I).Item("ValorTotal") * Produto.PercentualComissao / 100
                    Else
                        ' Other products earn PercentualComissao as an amount per unit: 2.00 × 12
                        ' units adds 24.00. Any such product forces the ** marker, since no single
                        ' percentage applies.
                        lValorComissaoFuncionario += Produto.PercentualComissao * dataView2.Item(I).Item("Quantidade")
                        lComissaoEmPercentual = False
                        lPercentualComissaoFuncionario = 99
                    End If
                Else
                    ' A product missing from Produto adds nothing; the message shows and the loop
                    ' goes on to the next product.
                    MessageBox.Show("Produto não cadastrado - " & dataView2.Item(I).Item("Codigo do Produto2"), _
                                    "Erro de Integridade!", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)
                End If
            Next
        End If

        dataView2.Dispose()

        ' This adds the employee's commission straight into the grand total. LoopDados adds
        ' lValorComissao as well, but that value is 0 in all-employees summary, so nothing is
        ' counted twice.
        lTotalComissao += lValorComissaoFuncionario
    End Sub
    ''' <summary>
    ''' Called only from the Closed handler.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Name, 11, "")
    End Sub
    ''' <summary>
    ''' Draws the 15 mm header box at the top of every page and resets lLinha to 15, so data starts
    ''' just under the box. The three text lines sit on baselines 5, 10 and 15 mm below the top
    ''' margin.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15

            ' The company name is left-aligned in the left part of the box; the city and emission
            ' date are right-aligned further along the same line.
            ImprimeTexto(gNomeEmpresa, FontTitulo, _
                                       lMargemE + 1, lMargemE + 110, _
                                       lMargemS + 5, "E")

            ' The city ends 25 mm short of the right edge, leaving the last 25 mm to the emission
            ' date.
            ImprimeTexto(gCidadeEmpresa & ",", FontNormal, _
                         lMargemE + 100, lMargemE + lLargura - 25, _
                         lMargemS + 5, "D")
            ImprimeTexto(txtDataEmissao.Text, FontNormal, _
                         lLargura - 25, lMargemE + lLargura, _
                         lMargemS + 5, "D")
            ImprimeTexto("RELAÇÃO DE COMISSÃO DE VENDA DE PRODUTOS", FontTitulo, _
                                       lMargemE + 1, lMargemE + lLargura, _
                                       lMargemS + 10, "E")

            ' The counter rises with each header, so the second page prints "PÁGINA: 002";
            ' ZeraVariaveis returns it to 0.
            lPagina += 1
            ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, _
                                       lMargemE + 100, lMargemE + lLargura, _
                                       lMargemS + 10, "D")
            ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, _
                                       lMargemE + 1, lMargemE + 80, _
                                       lMargemS + 15, "E")
            ImprimeTexto("FUNCIONÁRIO: " & cboFuncionario.Text, FontNormal, _
                                       lMargemE + 100, lMargemE + lLargura, _
                                       lMargemS + 15, "E")
        End With
    End Sub 'Imprime Cabecalho
    ''' <summary>
    ''' Prints one 5 mm row at lLinha. It prints the two-line column heading when pImpCab is True
    ''' (pI ignored), the employee subtotal when pI is -1, and otherwise the data row dataView(pI).
    ''' For data rows it leaves that row's commission in lValorComissao for LoopDados to accumulate.
    ''' lLinha moves down by the height drawn.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Int16)
        ' This local lAltura hides the 285 mm field: 10 mm for the two-line heading, 5 mm for any
        ' other row.
        Dim lAltura As Decimal = 5
        If pImpCab Then lAltura = 10
        Dim lValor As String
        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAltura)
            ' Column dividers at 57, 79, 103, 127, 151 and 175 mm from the left margin. They give
            ' the name, unit price, quantity, total, rate and commission columns, and the date
            ' column runs from 175 to 197.
            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 127, lMargemS + lLinha, lMargemE + 127, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 151, lMargemS + lLinha, lMargemE + 151, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 175, lMargemS + lLinha, lMargemE + 175, lMargemS + lLinha + lAltura)

            ' The all-employees summary heading has no unit price or date column; the divider at
            ' 57 mm is drawn anyway and that cell stays empty.
            If pImpCab Then
                ' All employees in detail list their sales as one employee's are, with subtotals.
                If cboFuncionario.SelectedIndex = 0 And rbtResumido.Checked Then
                    'Nome funcionário
                    ImprimeTexto("NOME DO FUNCIONARIO", FontDados, _
                                 lMargemE, lMargemE + 57, _
                                 lMargemS + lLinha + 5, "E")
                    'Quantidade
                    ImprimeTexto("QUANTIDADE", FontDados, _
                                               lMargemE + 79, lMargemE + 103, _
                                               lMargemS + lLinha + 5, "C")
                    'Valor Total
                    ImprimeTexto("VALOR", FontDados, _
                                               lMargemE + 103, lMargemE + 127, _
                                               lMargemS + lLinha + 5, "C")
                    'Percentual
                    ImprimeTexto("PERCENTUAL", FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "C")
                    'Valor comissão
                    ImprimeTexto("VALOR", FontDados, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "C")
                Else
                    'Nome Produto
                    ImprimeTexto("NOME DO PRODUTO", FontDados, _
                                 lMargemE, lMargemE + 57, _
                                 lMargemS + lLinha + 5, "E")
                    'Valor unitário
                    ImprimeTexto("VALOR", FontDados, _
                                               lMargemE + 57, lMargemE + 79, _
                                               lMargemS + lLinha + 5, "C")
                    'Quantidade
                    ImprimeTexto("QUANTIDADE", FontDados, _
                                               lMargemE + 79, lMargemE + 103, _
                                               lMargemS + lLinha + 5, "C")
                    'Valor Total
                    ImprimeTexto("VALOR", FontDados, _
                                               lMargemE + 103, lMargemE + 127, _
                                               lMargemS + lLinha + 5, "C")
                    'Percentual
                    ImprimeTexto("PERCENTUAL", FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "C")
                    'Valor comissão
                    ImprimeTexto("VALOR", FontDados, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "C")
                    'Data
                    If rbtDetalhado.Checked Then ImprimeTexto("DATA", FontDados, _
                                               lMargemE + 175, lMargemE + lLargura, _
                                               lMargemS + lLinha + 5, "C")
                End If

                ' The heading's second line sits 5 mm lower, inside the same 10 mm box.
                lLinha += 5

                If cboFuncionario.SelectedIndex = 0 And rbtResumido.Checked Then
                    'Total
                    ImprimeTexto("TOTAL", FontDados, _
                                               lMargemE + 103, lMargemE + 127, _
                                               lMargemS + lLinha + 5, "C")
                    'Percentual
                    ImprimeTexto("COMISSÃO", FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "C")
                    'Valor comissão
                    ImprimeTexto("COMISSÃO", FontDados, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "C")
                Else
                    ' The empty strings keep the second heading line aligned column by column with
                    ' the first.
                    ImprimeTexto("", FontDados, _
                                 lMargemE, lMargemE + 57, _
                                 lMargemS + lLinha + 5, "E")
                    'Valor unitário
                    ImprimeTexto("UNITÁRIO", FontDados, _
                                               lMargemE + 57, lMargemE + 79, _
                                               lMargemS + lLinha + 5, "C")
                    'Quantidade
                    ImprimeTexto("", FontDados, _
                                               lMargemE + 79, lMargemE + 103, _
                                               lMargemS + lLinha + 5, "C")
                    'Total
                    ImprimeTexto("TOTAL", FontDados, _
                                               lMargemE + 103, lMargemE + 127, _
                                               lMargemS + lLinha + 5, "C")
                    'Percentual
                    ImprimeTexto("COMISSÃO", FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "C")
                    'Valor comissão
                    ImprimeTexto("COMISSÃO", FontDados, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "C")
                    'Data
                    If rbtDetalhado.Checked Then ImprimeTexto("DA VENDA", FontDados, _
                                               lMargemE + 175, lMargemE + lLargura, _
                                               lMargemS + lLinha + 5, "C")
                End If

            Else
                ' Subtotal row: it prints the lSub* sums of the employee just finished, bold and
                ' right-aligned, and leaves the unit price and rate cells empty.
                If pI = -1 Then
                    ImprimeTexto("SUB-TOTAL", FontDadosNegrito, _
                                 lMargemE, lMargemE + 57, _
                                 lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lSubTotalQuantidade, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, _
                                               lMargemE + 79, lMargemE + 103, _
                                               lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lSubTotal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, _
                                               lMargemE + 103, lMargemE + 127, _
                                               lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lSubComissao, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "D")
                Else
                    ' lValorComissao is cleared so that a product not found, or all-employees
                    ' summary, adds 0 to the totals.
                    lValorComissao = 0
                    'RESUMIDO ou DETALHADO
                    'Quantidade
                    ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Quantidade"), 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 79, lMargemE + 103, _
                                        lMargemS + lLinha + 5, "D")
                    'Valor Total
                    ImprimeTexto(FormatNumber(dataView.Item(pI).Item("ValorTotal"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 103, lMargemE + 127, _
                                           lMargemS + lLinha + 5, "D")
                    ' In all-employees summary each row makes one extra query through
                    ' CalculaComissaoFuncionario.
                    If cboFuncionario.SelectedIndex = 0 And rbtResumido.Checked Then
                        ' Summary rows for all employees show the employee name. The commission
                        ' comes from a separate per-employee query, not from this row's product,
                        ' because the row carries no product.
                        ImprimeTexto(dataView.Item(pI).Item("NomeFuncionario"), FontDados, _
                                        lMargemE, lMargemE + 57, _
                                        lMargemS + lLinha + 5, "E")
                        'Comissão
                        CalculaComissaoFuncionario(dataView.Item(pI).Item("Codigo do Funcionario"))
                        ' 99 is the marker for mixed or per-unit rates, printed as ** instead of a
                        ' percentage.
                        If lPercentualComissaoFuncionario = 99 Then
                            ImprimeTexto("**", FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "D")
                        Else
                            ' A single shared rate prints as a number, such as 2.00.
                            ImprimeTexto(FormatNumber(lPercentualComissaoFuncionario, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "D")
                        End If
                        ' Printed as worked out; LoopDados adds 0 for this row, because
                        ' lValorComissao was cleared above.
                        ImprimeTexto(FormatNumber(lValorComissaoFuncionario, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "D")
                    Else
                        ' Per-product rows, in summary for one employee or in detail for any
                        ' selection.
                        ImprimeTexto(dataView.Item(pI).Item("Nome"), FontDados, _
                                        lMargemE, lMargemE + 57, _
                                        lMargemS + lLinha + 5, "E")
                        'Valor unitário
                        ImprimeTexto(FormatNumber(dataView.Item(pI).Item("ValorUnitario"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                        lMargemE + 57, lMargemE + 79, _
                                        lMargemS + lLinha + 5, "D")
                        'Comissão
                        If Produto.LocalizarCodigo(dataView.Item(pI).Item("Codigo do Produto2")) Then
                            ' When the product is missing, the rate and commission cells stay
                            ' blank and lValorComissao stays 0.
                            If Produto.ComissaoEmPercentual Then
                                ' The Cargo here belongs to the employee LoopDados last looked up
                                ' for this row's employee code.
                                If Funcionario.Cargo.ToUpper Like "*TROCADOR*" Then
                                    If gNomeEmpresa.ToUpper Like "*VALBETOR*" Or gNomeEmpresa.ToUpper Like "*JALBEDEX*" Then
                                        Produto.PercentualComissao = 3
                                    End If
                                End If
                                ' A total of 250.00 at 3% gives 7.50.
                                lValorComissao = dataView.Item(pI).Item("ValorTotal") * Produto.PercentualComissao / 100
                                ' "%" is left-aligned and the rate right-aligned in the same cell,
                                ' so both fit in one column.
                                ImprimeTexto("%", FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "E")
                                ImprimeTexto(FormatNumber(Produto.PercentualComissao, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "D")
                                ImprimeTexto(FormatNumber(lValorComissao, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "D")
                            Else
                                ' A per-unit amount: 1.50 × 4 units gives 6.00, marked "R$"
                                ' instead of "%".
                                lValorComissao = Produto.PercentualComissao * dataView.Item(pI).Item("Quantidade")
                                ImprimeTexto("R$", FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "E")
                                ImprimeTexto(FormatNumber(Produto.PercentualComissao, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 127, lMargemE + 151, _
                                               lMargemS + lLinha + 5, "D")
                                ImprimeTexto(FormatNumber(lValorComissao, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, _
                                               lMargemE + 151, lMargemE + 175, _
                                               lMargemS + lLinha + 5, "D")
                            End If
                        End If
                        'DETALHADO
                        If rbtDetalhado.Checked Then
                            ' Only detail rows carry a Data column, since the summary queries
                            ' group it away.
                            ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data")), FontDados, _
                                            lMargemE + 175, lMargemE + lLargura, _
                                            lMargemS + lLinha + 5, "C")
                        End If
                    End If
                End If
            End If
            ' Every row, the heading's second line and the subtotal line each advance the cursor 5
            ' mm.
            lLinha += 5
        End With
    End Sub
    ''' <summary>
    ''' Draws one string in the band between pXI and pXF, with pYF as the bottom of the text. It
    ''' uses lE.Graphics for font heights and drawing, so it works only while lE holds the current
    ''' page's arguments.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, _
                             ByVal pFont As Font, _
                             ByVal pXI As Single, ByVal pXF As Single, _
                             ByVal pYF As Single, ByVal pPosicao As String)
        Dim Formato As StringFormat = New StringFormat(), _
            Rectangulo As RectangleF = New RectangleF()

        Rectangulo.X = pXI
        ' For a font h mm high, the box runs from pYF - h - 0.3 to pYF + 0.2. Its height works out
        ' to h + 0.5, so the text sits just above pYF.
        Rectangulo.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        Rectangulo.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        Rectangulo.Width = pXF - pXI

        ' "C" centres, "E" aligns left and "D" right; any other code keeps StringFormat's default
        ' left alignment.
        Select Case pPosicao
            Case "C" : Formato.Alignment = StringAlignment.Center
            Case "E" : Formato.Alignment = StringAlignment.Near
            Case "D" : Formato.Alignment = StringAlignment.Far
        End Select

        ' Text is centred vertically in the box built above.
        Formato.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, Rectangulo, Formato)

    End Sub
    ''' <summary>
    ''' Draws the grand total line with the same dividers as a data row. Clearing lMaisPagina makes
    ''' the page that carries it the last page.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 127, lMargemS + lLinha, lMargemE + 127, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 151, lMargemS + lLinha, lMargemE + 151, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 175, lMargemS + lLinha, lMargemE + 175, lMargemS + lLinha + 5)
            ImprimeTexto("TOTAL GERAL", FontDadosNegrito, _
                         lMargemE, lMargemE + 57, _
                         lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, _
                         lMargemE + 79, lMargemE + 103, _
                         lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, _
                         lMargemE + 103, lMargemE + 127, _
                         lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalComissao, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, _
                         lMargemE + 151, lMargemE + 175, _
                         lMargemS + lLinha + 5, "D")
            lLinha += 5
        End With
        lMaisPagina = False
    End Sub
    ''' <summary>
    ''' Prints the rows that fit on the current page, starting after lIndexDados. It prints the
    ''' subtotal for each employee change in detail mode and adds every row into the subtotals and
    ''' totals. It either stops at the page limit with lMaisPagina set, or finishes the rows and
    ''' prints or defers the grand total.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim I As Int16
        If lImprimeDados Then
            ' Every page that carries rows starts with the column heading, which takes 10 mm.
            ImprimeDados(Rel, True, 0)
            ' lIndexDados starts at -1, so the first page begins at row 0 and later pages at the
            ' row after the last printed.
            For I = lIndexDados + 1 To dataView.Count - 1
                lIndexDados = I
                If rbtDetalhado.Checked Then
                    ' In detail mode rows come sorted by employee, so a new code means the
                    ' previous employee's rows are complete.
                    If lCodigoFuncionario <> dataView.Item(I).Item("Codigo do Funcionario") Then
                        If lSubTotal > 0 Then
                            ' The subtotal line appears only for all employees, but the subtotal
                            ' counters are reset for any selection. Both happen only when
                            ' lSubTotal > 0.
                            If cboFuncionario.SelectedIndex = 0 Then ImprimeDados(Rel, False, -1)
                            lSubTotalQuantidade = 0
                            lSubTotal = 0
                            lSubComissao = 0
                        End If
                        lCodigoFuncionario = dataView.Item(I).Item("Codigo do Funcionario")
                        ' The employee's role decides the TROCADOR rate of the rows.
                        Funcionario.LocalizarCodigo(gEmpresa, lCodigoFuncionario)
                    End If
                End If
                ' ZeraVariaveis left lCodigoFuncionario at 0, so the first row always looks the
                ' employee up. This also loads the Cargo used for the forced rate.
                If cboFuncionario.SelectedIndex > 0 Then
                    If lCodigoFuncionario <> dataView.Item(I).Item("Codigo do Funcionario") Then
                        lCodigoFuncionario = dataView.Item(I).Item("Codigo do Funcionario")
                        If Funcionario.LocalizarCodigo( _
                                                        gEmpresa, _
                                                        dataView.Item(I).Item("Codigo do Funcionario")) Then
                            'OK
                        Else
                            MessageBox.Show("Funcionário inexistente! Codigo=" & _
                                            dataView.Item(I).Item("Codigo do Funcionario"), _
                                            "Erro de Integridade!", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Error)
                            ' After the message, the Cargo is set to a value without TROCADOR, so
                            ' the forced 3% cannot apply.
                            Funcionario.Cargo = "teste"
                        End If
                    End If
                End If
                ' The row must be printed before the totals are accumulated. For one employee, or
                ' all in detail, ImprimeDados leaves that row's commission in lValorComissao. In
                ' all-employees summary lValorComissao stays 0, and the commission reaches
                ' lTotalComissao through CalculaComissaoFuncionario instead.
                ImprimeDados(Rel, False, I)
                ' Quantity and value come straight from the row, and the commission from what
                ' ImprimeDados just left in lValorComissao.
                lSubTotalQuantidade += dataView.Item(I).Item("Quantidade")
                lSubTotal += dataView.Item(I).Item("ValorTotal")
                lSubComissao += lValorComissao
                lTotalQuantidade += dataView.Item(I).Item("Quantidade")
                lTotal += dataView.Item(I).Item("ValorTotal")
                lTotalComissao += lValorComissao
                ' After the 10 mm heading the cursor is at 25, and each row adds 5. Row 47 of a
                ' page brings it to 260, past 255, so a page holds 47 rows when no subtotal lines
                ' fall on it.
                If lLinha > 255 Then
                    ' The comparison is done before "= False", so this tests that lIndexDados is
                    ' still below the row count.
                    If lIndexDados >= dataView.Count = False Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next

            ' When the break came on the last row, the next page enters with lIndexDados already
            ' at Count - 1. The loop then runs no rows, and only the heading, the last subtotal
            ' and the total follow.
            If lIndexDados = dataView.Count - 1 Then
                lImprimeDados = False
            End If
        End If

        ' The last employee's subtotal comes after the loop, since no later row's change of code
        ' can trigger it.
        If rbtDetalhado.Checked Then
            If lSubTotal > 0 Then
                If cboFuncionario.SelectedIndex = 0 Then ImprimeDados(Rel, False, -1)
            End If
        End If

        ' With the cursor past 255 the total goes to the next page; LoopRelatorio prints it there
        ' after the header, and lImprimeDados is already False.
        If lLinha > 255 Then
            lMaisPagina = True
            lImprimeTotal = True
        Else
            ImprimeTotal(Rel)
        End If
    End Sub
    ''' <summary>
    ''' PrintPage handler, called once per page by the print preview. It draws the header, any
    ''' deferred total and the next block of rows, then tells the document whether another page
    ''' follows.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, _
                              ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' lE must be set before any drawing, because ImprimeTexto reads the Graphics from it.
        lE = Rel
        Dim altura As Single, Margem As Single
        Margem = Rel.MarginBounds.Left               ' printing margins
        altura = FontTitulo.GetHeight(Rel.Graphics)         ' height of one line of text

        With Rel.Graphics
            ' All the layout numbers in this form are millimetres, and they depend on this unit
            ' being set before anything is drawn.
            .PageUnit = GraphicsUnit.Millimeter

            lPenaDesenho.Width = 0.3

            Dim CentimetroX_ As Single = lMargemS + 3, _
                CentimetroY_ As Single = lMargemE + 3

            ' The header runs first because it resets lLinha for the page.
            ImprimeCabecalho(Rel)

            ' Set only when the previous page ran out of room before the grand total.
            If lImprimeTotal Then
                ImprimeTotal(Rel)
            End If
            If lImprimeDados Then
                LoopDados(Rel)
            End If
        End With

        Rel.HasMorePages = False
        If lFimImpDados And lContinuaDados = False Then ZeraVariaveis()

        ' lMaisPagina comes from LoopDados or ImprimeTotal. When no page follows, the state is
        ' cleared so that a later run of the same document, such as printing from the preview,
        ' starts again from row 0 and page 1.
        Rel.HasMorePages = lMaisPagina
        If lMaisPagina = False Then ZeraVariaveis()

        lE = Rel
    End Sub 'Loop Relatório
    ''' <summary>
    ''' Index 0 is the all-employees entry and the rest are active employees by name. The report
    ''' methods test SelectedIndex = 0 to mean all employees.
    ''' </summary>
    Private Sub PreencheCboFuncionario()
        cboFuncionario.Items.Clear()
        ' Code 0 is carried as the item data of the all-employees entry.
        cboFuncionario.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os Funcionários", 0))

        Dim I As Int16
        ' This fills the shared dataView; the print button replaces it with report rows before
        ' printing.
        dsTabela = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & gEmpresa & _
                                        " AND Situacao = " & preparaTexto("A") & _
                                        " ORDER BY Nome")
        dataView = dsTabela.Tables(0).DefaultView
        For I = 0 To dataView.Count - 1
            cboFuncionario.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(dataView.Item(I).Item("Nome"), dataView.Item(I).Item("Codigo")))
        Next

        ' The first employee by name is selected by default, not the all-employees entry.
        cboFuncionario.SelectedIndex = 1
    End Sub
    ''' <summary>
    ''' Builds a PrintDocument wired to LoopRelatorio and shows it maximised at 100% zoom.
    ''' ShowDialog blocks until the preview closes, and only then are both objects disposed.
    ''' </summary>
    Private Sub Relatorio()
        Dim printPreviewDlg As PrintPreviewDialog
        Dim printDocument As New Printing.PrintDocument()

        AddHandler printDocument.PrintPage, AddressOf LoopRelatorio

        printPreviewDlg = New PrintPreviewDialog
        With printPreviewDlg
            .Document = printDocument
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Comissão e Venda de Produtos"
            .ShowDialog()
        End With
        printPreviewDlg.Dispose()
        printDocument.Dispose()
    End Sub
    ''' <summary>
    ''' Checks the fields in order and stops at the first failure: it shows the message, moves focus
    ''' to that field and returns False. It returns True only when every check passes.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False

        If IsDate(txtDataEmissao.Text) = False Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        ElseIf IsDate(txtDataInicial.Text) = False Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf IsDate(txtDataFinal.Text) = False Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um funcionário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()
        Else
            ValidaCampos = True
        End If
    End Function
    ''' <summary>
    ''' Returns every page counter, flag and running sum to its starting value. It runs before each
    ''' new report and after its last page; lIndexDados goes to -1 so the next run starts at row 0.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lInicioImpDados = False
        lFimImpDados = False
        lIndexDados = -1
        lContinuaDados = False
        lMaisPagina = False
        lImprimeDados = True
        lImprimeTotal = False
        lPagina = 0
        lCodigoFuncionario = 0
        lValorComissao = 0
        lSubTotalQuantidade = 0
        lSubTotal = 0
        lSubComissao = 0
        lTotalQuantidade = 0
        lTotal = 0
        lTotalComissao = 0
        lPercentualComissaoFuncionario = 0
        lValorComissaoFuncionario = 0
    End Sub
#End Region

#Region " Componentes do formulário "
    ''' <summary>
    ''' Validates the fields, records the chosen filters with GravaAuditoria, builds the query for
    ''' the chosen mode and loads dataView. It opens the preview only when there is at least one
    ''' row.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() Then
            GravaAuditoria(1, Name, 6, "Dt.Inicial: " & txtDataInicial.Text & _
                                        " Dt.Final: " & txtDataFinal.Text & _
                                        " Func: " & cboFuncionario.Text)
            lCodigoFuncionario = 0
            ' The employee is found by the combo's text, not by the item's data. If the lookup
            ' fails the code stays 0, which happens with the all-employees entry.
            If Funcionario.LocalizarNome(gEmpresa, cboFuncionario.Text) Then
                lCodigoFuncionario = Funcionario.Codigo
            End If
            lInicioImpDados = True
            If rbtResumido.Checked Then
                If cboFuncionario.SelectedIndex = 0 Then
                    ' All-employees summary: one row per employee, joined to Funcionario for the
                    ' name and ordered by name. Per-product commission is left to
                    ' CalculaComissaoFuncionario.
                    lSQl = "SELECT Funcionario.Nome as NomeFuncionario, Movimento_Lubrificante.[Codigo do Funcionario], SUM(Movimento_Lubrificante.Quantidade) AS Quantidade, MAX(Movimento_Lubrificante.[Valor Venda]) AS ValorUnitario, SUM(Movimento_Lubrificante.[Valor Total]) AS ValorTotal"
                    lSQl += "  FROM Movimento_Lubrificante, Funcionario"
                    lSQl += " WHERE Movimento_Lubrificante.Empresa = " & gEmpresa
                    lSQl += "   AND Movimento_Lubrificante.Data >= " & preparaData(txtDataInicial.Text)
                    lSQl += "   AND Movimento_Lubrificante.Data <= " & preparaData(txtDataFinal.Text)
                    lSQl += "   AND Funcionario.Empresa = " & gEmpresa
                    lSQl += "   AND Funcionario.Codigo = Movimento_Lubrificante.[Codigo do Funcionario]"
                    lSQl += " GROUP BY Funcionario.Nome, Movimento_Lubrificante.[Codigo do Funcionario]"
                    lSQl += " ORDER BY Funcionario.Nome, Movimento_Lubrificante.[Codigo do Funcionario]"
                Else
                    ' One-employee summary: one row per product sold by that employee, ordered by
                    ' product name.
                    lSQl = "SELECT Produto.Nome, Movimento_Lubrificante.[Codigo do Funcionario], Movimento_Lubrificante.[Codigo do Produto2], SUM(Movimento_Lubrificante.Quantidade) AS Quantidade, MAX(Movimento_Lubrificante.[Valor Venda]) AS ValorUnitario, SUM(Movimento_Lubrificante.[Valor Total]) AS ValorTotal"
                    lSQl += "  FROM Movimento_Lubrificante, Produto"
                    lSQl += " WHERE Movimento_Lubrificante.Empresa = " & gEmpresa
                    lSQl += "   AND Movimento_Lubrificante.Data >= " & preparaData(txtDataInicial.Text)
                    lSQl += "   AND Movimento_Lubrificante.Data <= " & preparaData(txtDataFinal.Text)
                    lSQl += "   AND Movimento_Lubrificante.[Codigo do Funcionario] = " & lCodigoFuncionario
                    lSQl += "   AND Produto.Codigo = Movimento_Lubrificante.[Codigo do Produto2]"
                    lSQl += " GROUP BY Produto.Nome, Movimento_Lubrificante.[Codigo do Funcionario], Movimento_Lubrificante.[Codigo do Produto2]"
                    lSQl += " ORDER BY Produto.Nome, Movimento_Lubrificante.[Codigo do Funcionario], Movimento_Lubrificante.[Codigo do Produto2]"
                End If
            Else
                ' Detail: one row per sale with its date, not grouped.
                lSQl = "SELECT Produto.Nome, Movimento_Lubrificante.[Codigo do Funcionario], Movimento_Lubrificante.[Codigo do Produto2], Movimento_Lubrificante.Data,  Movimento_Lubrificante.Quantidade AS Quantidade, Movimento_Lubrificante.[Valor Venda] AS ValorUnitario, Movimento_Lubrificante.[Valor Total] AS ValorTotal"
                lSQl += "  FROM Movimento_Lubrificante, Produto"
                lSQl += " WHERE Movimento_Lubrificante.Empresa = " & gEmpresa
                lSQl += "   AND Movimento_Lubrificante.Data >= " & preparaData(txtDataInicial.Text)
                lSQl += "   AND Movimento_Lubrificante.Data <= " & preparaData(txtDataFinal.Text)
                ' The all-employees entry takes every employee's sales, as the summary does, by
                ' employee first so that each one's sales come together for the subtotals.
                If cboFuncionario.SelectedIndex > 0 Then lSQl += "   AND Movimento_Lubrificante.[Codigo do Funcionario] = " & lCodigoFuncionario
                lSQl += "   AND Produto.Codigo = Movimento_Lubrificante.[Codigo do Produto2]"
                ' Sorting by employee code first keeps each employee's sales together, as the
                ' subtotal logic in LoopDados needs.
                lSQl += " ORDER BY Movimento_Lubrificante.[Codigo do Funcionario], Produto.Nome, Movimento_Lubrificante.[Codigo do Produto2], Movimento_Lubrificante.Data"
            End If

            ' This replaces the employee list in dataView with the report rows that LoopDados and
            ' ImprimeDados read by index.
            dsTabela = MovimentoLubrificante.MontaDS(lSQl)
            dataView = dsTabela.Tables(0).DefaultView
            If dataView.Count > 0 Then
                ' The state is cleared only after the query is built. The query has already used
                ' lCodigoFuncionario, which this call sets back to 0.
                ZeraVariaveis()
                Relatorio()
            Else
                ' With no rows no preview opens, and the state from any earlier report is left as
                ' it was.
                MessageBox.Show("Não existe venda para este funcionário no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter is swallowed and moves focus to the print button, ending the focus chain of the date
    ''' fields.
    ''' </summary>
    Private Sub cboFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim KeyAscii As Int16 = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True
    End Sub   'cboFuncionario

    ''' <summary>
    ''' Entering shows the value without its mask and selects its first four characters, so typing
    ''' replaces them.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub  'txtDataEmissao
    ''' <summary>
    ''' Enter moves to the start date. ValidaInteiro gets the key code, and if KeyAscii ends at 0
    ''' the key is discarded.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Int16 = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True
    End Sub  'txtDataEmissao
    ''' <summary>
    ''' Leaving the field applies the date mask again, in the same form that ValidaCampos checks
    ''' with IsDate.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub  'txtDataEmissao
    ''' <summary>
    ''' Same unmask-and-select behaviour as the emission date.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub  'txtDataInicial
    ''' <summary>
    ''' Enter moves to the end date; any key code left at 0 is discarded.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Int16 = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True
    End Sub  'txtDataInicial
    ''' <summary>
    ''' The period start is masked again on leaving.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub  'txtDataInicial
    ''' <summary>
    ''' Same unmask-and-select behaviour as the emission date.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub  'txtDataFinal
    ''' <summary>
    ''' Enter moves to the employee combo, whose own Enter handling then moves to the print button.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Int16 = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFuncionario.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True
    End Sub  'txtDataFinal
    ''' <summary>
    ''' The period end is masked again on leaving.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub 'txtDataFinal
#End Region

End Class
