' Builds and previews a one-page gross-profit report for a date range, with fuel rows, then
' product-group rows, each showing quantity, cost, sales, profit and margin. Then it prints
' section totals, a daily average and a monthly projection. The print button validates the dates,
' resets the accumulators and opens a print preview. Each PrintPage pass queries the fuels, draws
' the header, and then runs LoopDados, ImprimeTotal and ImprimeTotal2 in that order. These steps
' share form fields: running totals, the lLinha/lLinha2 vertical cursors, per-row profit arrays,
' and a dataView that is swapped from fuels to groups partway through. ImprimeTotal2 overwrites
' the grand totals, so it must run last, and ZeraVariaveis clears everything for the next render.
Option Strict Off
Option Explicit On

Imports CadastroDLL

Public Class EmissaoLucroBrutoVenda
    Inherits System.Windows.Forms.Form

    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Shared query buffer; every query rebuilds it from scratch before MontaDS, so no earlier text
    ''' carries over.
    ''' </summary>
    Dim lSQl As String
    ''' <summary>
    ''' Set by LoopRelatorio to the current page's event args. ImprimeTexto draws through its
    ''' Graphics, so text can only be printed during a PrintPage pass.
    ''' </summary>
    Dim lE As System.Drawing.Printing.PrintPageEventArgs

    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontMenor As New Font("Verdana", 8, FontStyle.Regular)
    Dim FontMenorNegrito As New Font("Verdana", 8, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10, FontStyle.Regular)
    Dim FontDados As New Font("Verdana", 9, FontStyle.Regular)

    ''' <summary>
    ''' Page coordinates in millimetres, because LoopRelatorio sets PageUnit to Millimeter; the
    ''' locals named lAltura in ImprimeDados and LoopRelatorio shadow the field below.
    ''' </summary>
    Dim lMargemS As Single = 10 'PARTE SUPERIOR DA FOLHA
    Dim lMargemE As Single = 2 'PARTE ESQUERDA DA FOLHA
    Dim lAltura As Single = 295 'PARTE INFERIOR DA FOLHA
    Dim lLargura As Single = 197 'PARTE DIREITA DA FOLHA
    ''' <summary>
    ''' Vertical cursor in mm below lMargemS: ImprimeCabecalho sets it to 15, the column-title row
    ''' adds 10, and each data or total line adds 5.
    ''' </summary>
    Dim lLinha As Single

    Dim lPenaDesenho As New System.Drawing.Pen(Color.FromArgb(0, 0, 0), 0.3) 'ESPESSURA DA CANETA
    Dim lPenaLimitadora As New System.Drawing.Pen(Color.FromArgb(0, 0, 0), 0.6) 'ESPESSURA DA CANETA
    ''' <summary>
    ''' Incremented by ImprimeCabecalho and reset by ZeraVariaveis, so every render is numbered
    ''' PÁGINA: 001.
    ''' </summary>
    Dim lPagina As Short

    ''' <summary>
    ''' Row index into dataView that ImprimeDados reads instead of a parameter; it also picks the
    ''' slot in lLucroComb or lLucroProd.
    ''' </summary>
    Dim lIndexDados As Short

    ''' <summary>
    ''' Fuel-only and product-only subtotals, filled by the two branches of ImprimeDados and printed
    ''' by ImprimeTotal.
    ''' </summary>
    Dim lTotalCombQuantidade, lTotalCombCusto, lTotalCombVenda, lTotalCombLucro As Decimal
    Dim lTotalProdQuantidade, lTotalProdCusto, lTotalProdVenda, lTotalProdLucro As Decimal

    ''' <summary>
    ''' Totals across both sections; ImprimeTotal2 replaces them first with daily averages and then
    ''' with monthly projections.
    ''' </summary>
    Dim lTotalQuantidade, lTotalCusto, lTotalVenda, lTotalLucro As Decimal

    ''' <summary>
    ''' Per-row profit kept so ImprimeTotal can print each row's share of its section's profit;
    ''' slots 0–10 hold fuel rows by dataView index.
    ''' </summary>
    Dim lLucroComb(10) As Decimal
    ''' <summary>
    ''' Slots 0–30 hold product-group profit by group index, and lImpressoProd records which groups
    ''' actually got a drawn row.
    ''' </summary>
    Dim lLucroProd(30) As Decimal
    Dim lImpressoProd(30) As Boolean

    ''' <summary>
    ''' Second cursor that starts at the column-title row; ImprimeTotal steps it again over the
    ''' drawn rows to write the last column beside each one.
    ''' </summary>
    Dim lLinha2 As Single

    ''' <summary>
    ''' Holds the fuel list while fuel rows print, then the group list; ImprimeDados reads whichever
    ''' view is current at the time.
    ''' </summary>
    Dim dsTabela As New DataSet
    Dim dataView As New DataView

    Dim MovimentoAfericao As New cMovimentoAfericao
    Dim MovimentoBomba As New cMovimentoBomba
    Dim MovimentoLubrificante As New cMovimentoLubrificante
    Private Sub EmissaoLucroBrutoVenda_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call GravaAuditoria(1, Me.Name, 1, "")
        ' The user name decides which tables the fuel-pump and calibration objects read;
        ' MovimentoLubrificante keeps its own table either way.
        If gNomeUsuario = "L.M.C." Then
            MovimentoAfericao.NomeTabela = "Movimento_Afericao_LMC"
            MovimentoBomba.NomeTabela = "Movimento_Bomba_LMC"
        Else
            MovimentoAfericao.NomeTabela = "Movimento_Afericao"
            MovimentoBomba.NomeTabela = "Movimento_Bomba"
        End If

        txtDataEmissao.Text = fMascaraData(Now)
        Dim lDataInicial As String
        ' Formats yesterday and overwrites the first two characters with "01", which relies on
        ' fMascaraData putting the day first. For example, day 09 becomes 01, so the range starts
        ' on the first of yesterday's month. On the first of a month, the range covers the whole
        ' previous month.
        lDataInicial = fMascaraData(CDate(Today.Date.AddDays(-1)))
        Mid$(lDataInicial, 1, 2) = "01"
        txtDataInicial.Text = fMascaraData(lDataInicial)
        txtDataFinal.Text = fMascaraData(CDate(Today.Date.AddDays(-1)))
        Me.btnImprimir.Focus()
    End Sub

    Private Sub EmissaoLucroBrutoVenda_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    ''' <summary>
    ''' Checks the fields in order. The first failure shows a message, moves focus to that field and
    ''' returns False. Equal start and end dates pass.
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
        ' Compared as dates rather than text, so the check does not depend on string ordering of
        ' the masked values.
        If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If
        ValidaCampos = True
    End Function

    Private Sub Finaliza()
        Call GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' pYF is the bottom of the text band. The box starts at pYF minus the font height minus 0.3,
    ''' and the Height expression reduces to font height plus 0.5. For a 3 mm font, Y is pYF−3.3 and
    ''' the height is 3.5, so the band ends 0.2 below pYF. Text is vertically centred in it. Any
    ''' pPosicao other than C, E or D keeps StringFormat's default Near alignment.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim Formato As System.Drawing.StringFormat
        Dim RetanguloS As RectangleF
        Formato = New StringFormat()
        RetanguloS = New RectangleF()
        RetanguloS.X = pXI
        RetanguloS.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        RetanguloS.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        RetanguloS.Width = pXF - pXI
        Select Case pPosicao
            Case "C" 'CENTRALIZADO
                Formato.Alignment = StringAlignment.Center
            Case "E" 'ALINHADO Á ESQUERDA
                Formato.Alignment = StringAlignment.Near
            Case "D" 'ALINHADO Á DIREITA
                Formato.Alignment = StringAlignment.Far
        End Select
        Formato.LineAlignment = StringAlignment.Center
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, RetanguloS, Formato)
    End Sub

    ''' <summary>
    ''' Draws a 15 mm box at the top of the page with text lines ending 5, 10 and 15 mm below the
    ''' top margin. It sets lLinha to 15 so the first body row starts just under the box.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Rel As System.Drawing.Graphics = e.Graphics
        Rel.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
        lLinha = 15
        ' Clearing the local only drops this reference; the Graphics object itself belongs to the
        ' event args and stays in use.
        Rel = Nothing

        Call ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        Call ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, (lMargemE + lLargura) - 25, lMargemS + 5, "D")
        Call ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        Call ImprimeTexto("LUCRO BRUTO DAS VENDAS", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        lPagina = lPagina + 1
        Call ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        Call ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " À " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")

    End Sub


    ''' <summary>
    ''' Expects dataView to already hold the fuel list, which LoopRelatorio loads. It prints the
    ''' column-title row and one row per fuel, then swaps dataView to the product groups and prints
    ''' a row for each group with sales.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lIndex As Short

        'COMBUSTIVEL
        Call ImprimeDados(Rel, True, True)
        For lIndex = 0 To dataView.Count - 1
            lIndexDados = lIndex
            Call ImprimeDados(Rel, False, True)
        Next

        'PRODUTOS
        lSQl = "SELECT Codigo, Nome"
        lSQl = lSQl & "  FROM Grupo"
        ' Group code 4 is excluded. ImprimeTotal repeats this exact query so its loop index lines
        ' up with lLucroProd and lImpressoProd, so the two must change together.
        lSQl = lSQl & " WHERE Codigo <> " & 4
        lSQl = lSQl & " ORDER BY Nome"
        dsTabela = MovimentoBomba.MontaDS(lSQl)
        dataView = dsTabela.Tables(0).DefaultView
        For lIndex = 0 To dataView.Count - 1
            lIndexDados = lIndex
            Call ImprimeDados(Rel, False, False)
        Next

        ' ImprimeTotal must run first: it reads the grand totals, and ImprimeTotal2 then
        ' overwrites them.
        Call ImprimeTotal(Rel)
        Call ImprimeTotal2(Rel)
    End Sub

    ''' <summary>
    ''' Runs in one of three modes: column titles (pCabecalho), a fuel row, or a product-group row.
    ''' Data rows accumulate into the section and grand totals and print five of the six columns.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pCabecalho As Boolean, ByVal pCombustivel As Boolean)
        ' Local row height in mm: 5 for data rows and 10 for the two-line title row. It hides the
        ' field of the same name.
        Dim lAltura As Decimal = 5
        Dim lCusto, lVenda, lLucro, lPercentual, lQuantidade As Decimal
        Dim lRel As System.Drawing.Graphics = Rel.Graphics
        If pCabecalho Then
            lAltura = 10
            Call ImprimeTexto("Produto", FontMenor, lMargemE, lMargemE + 67, lMargemS + lLinha + 5, "E")

            Call ImprimeTexto("Quantidade", FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Total", FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Total", FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Lucro", FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Percent.", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Percent.", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

            Call ImprimeTexto("Vendida", FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 10, "C")
            Call ImprimeTexto("Custo", FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 10, "C")
            Call ImprimeTexto("Venda", FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 10, "C")
            Call ImprimeTexto("Bruto", FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 10, "C")
            Call ImprimeTexto("Lucro", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 10, "C")
            Call ImprimeTexto("Venda", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 10, "C")

            ' With lLinha at 15 this gives 20. ImprimeTotal adds 5 before each fuel, so the first
            ' share prints at lLinha2 25, the same offset as the first fuel row's text.
            lLinha2 = lLinha + 5
        Else
            If pCombustivel Then 'Imprime Combustivel

                ' Each fuel figure is the pump total for the period minus the calibration total
                ' for the same fuel and period. Quantity, cost and sales are each netted this way.
                lQuantidade = MovimentoBomba.TotalQuantidadeVendaData(gEmpresa, dataView.Item(lIndexDados)("Codigo"), txtDataInicial.Text, txtDataFinal.Text)
                lQuantidade = lQuantidade - MovimentoAfericao.TotalQtdData(gEmpresa, dataView.Item(lIndexDados)("Codigo"), txtDataInicial.Text, txtDataFinal.Text, 1, 9)
                lCusto = MovimentoBomba.TotalCustoVendaPeriodo(gEmpresa, txtDataInicial.Text, txtDataFinal.Text, dataView.Item(lIndexDados)("Codigo"), 1, 9)
                lCusto = lCusto - MovimentoAfericao.TotalCustoData(gEmpresa, dataView.Item(lIndexDados)("Codigo"), txtDataInicial.Text, txtDataFinal.Text, 1, 9)
                lVenda = MovimentoBomba.TotalValorVendaPeriodo(gEmpresa, txtDataInicial.Text, txtDataFinal.Text, dataView.Item(lIndexDados)("Codigo"), 1, 9)
                lVenda = lVenda - MovimentoAfericao.TotalVendaData(gEmpresa, dataView.Item(lIndexDados)("Codigo"), txtDataInicial.Text, txtDataFinal.Text, 1, 9)
                ' For example, sales 1000 and cost 800 give a profit of 200 and a margin of
                ' 200×100/1000 = 20.00%.
                lLucro = lVenda - lCusto
                ' Guards the division: a fuel with no net sales shows 0% instead of raising a
                ' divide-by-zero on Decimal.
                If lVenda = 0 Then
                    lPercentual = 0
                Else
                    lPercentual = (lLucro * 100) / lVenda
                End If
                lLucroComb(lIndexDados) = lLucro
                lTotalCombQuantidade = lTotalCombQuantidade + lQuantidade
                lTotalCombCusto = lTotalCombCusto + lCusto
                lTotalCombVenda = lTotalCombVenda + lVenda
                lTotalCombLucro = lTotalCombLucro + lLucro
            Else 'Imprime Produtos
                lQuantidade = MovimentoLubrificante.TotalGrupoQtd(gEmpresa, txtDataInicial.Text, txtDataFinal.Text, dataView.Item(lIndexDados)("Codigo"), 1, 9)
                ' A group with zero quantity leaves before anything is drawn. It gets no row,
                ' lLinha does not move and lImpressoProd stays False. Fuel rows have no such
                ' check, so a fuel with no sales still prints a row of zeros.
                If lQuantidade = 0 Then Exit Sub
                lCusto = MovimentoLubrificante.TotalGrupoCusto(gEmpresa, txtDataInicial.Text, txtDataFinal.Text, dataView.Item(lIndexDados)("Codigo"), 1, 9)
                lVenda = MovimentoLubrificante.TotalGrupoValor(gEmpresa, txtDataInicial.Text, txtDataFinal.Text, dataView.Item(lIndexDados)("Codigo"), 1, 9)
                lLucro = lVenda - lCusto
                If lVenda = 0 Then
                    lPercentual = 0
                Else
                    lPercentual = (lLucro * 100) / lVenda
                End If
                lLucroProd(lIndexDados) = lLucro
                lImpressoProd(lIndexDados) = True
                lTotalProdQuantidade = lTotalProdQuantidade + lQuantidade
                lTotalProdCusto = lTotalProdCusto + lCusto
                lTotalProdVenda = lTotalProdVenda + lVenda
                lTotalProdLucro = lTotalProdLucro + lLucro
            End If
            ' Grand totals take every data row from both branches; the title-row call skips this
            ' block.
            lTotalQuantidade = lTotalQuantidade + lQuantidade
            lTotalCusto = lTotalCusto + lCusto
            lTotalVenda = lTotalVenda + lVenda
            lTotalLucro = lTotalLucro + lLucro
            Call ImprimeTexto(dataView.Item(lIndexDados)("Nome"), FontMenor, lMargemE, lMargemE + 67, lMargemS + lLinha + 5, "E")
            Call ImprimeTexto(FormatNumber(lQuantidade, 2, -2, -2, -2), FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lCusto, 2, -2, -2, -2), FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lVenda, 2, -2, -2, -2), FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lLucro, 2, -2, -2, -2), FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 5, "D")
            ' The sixth column is left blank here and filled later by ImprimeTotal once the
            ' section totals are known.
            Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")
        End If

        'Retangulo do rodape
        lRel.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAltura)
        'Linhas Verticais
        lRel.DrawLine(lPenaDesenho, lMargemE + 67, lMargemS + lLinha, lMargemE + 67, lMargemS + lLinha + lAltura)
        lRel.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + lAltura)
        lRel.DrawLine(lPenaDesenho, lMargemE + 117, lMargemS + lLinha, lMargemE + 117, lMargemS + lLinha + lAltura)
        lRel.DrawLine(lPenaDesenho, lMargemE + 142, lMargemS + lLinha, lMargemE + 142, lMargemS + lLinha + lAltura)
        lRel.DrawLine(lPenaDesenho, lMargemE + 167, lMargemS + lLinha, lMargemE + 167, lMargemS + lLinha + lAltura)
        lRel.DrawLine(lPenaDesenho, lMargemE + 182, lMargemS + lLinha, lMargemE + 182, lMargemS + lLinha + lAltura)

        lLinha = lLinha + 5
        ' The title row is 10 mm tall, so it advances the cursor twice as far as a data row.
        If pCabecalho Then lLinha = lLinha + 5
        lRel = Nothing
    End Sub

    ''' <summary>
    ''' Draws a 15 mm, three-line totals block (fuels, products, grand total) under a thicker rule.
    ''' It then goes back up the body and writes each row's share of its section's profit in the
    ''' last column.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lIndex As Short
        Dim lPercentual As Decimal
        Dim lRel As System.Drawing.Graphics = Rel.Graphics

        lRel.DrawLine(lPenaLimitadora, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)
        'Retangulo do rodape
        lRel.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 15)
        'Linhas Verticais
        lRel.DrawLine(lPenaDesenho, lMargemE + 67, lMargemS + lLinha, lMargemE + 67, lMargemS + lLinha + 15)
        lRel.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + 15)
        lRel.DrawLine(lPenaDesenho, lMargemE + 117, lMargemS + lLinha, lMargemE + 117, lMargemS + lLinha + 15)
        lRel.DrawLine(lPenaDesenho, lMargemE + 142, lMargemS + lLinha, lMargemE + 142, lMargemS + lLinha + 15)
        lRel.DrawLine(lPenaDesenho, lMargemE + 167, lMargemS + lLinha, lMargemE + 167, lMargemS + lLinha + 15)
        lRel.DrawLine(lPenaDesenho, lMargemE + 182, lMargemS + lLinha, lMargemE + 182, lMargemS + lLinha + 15)
        'Linhas Horizontais
        lRel.DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 5, lMargemE + lLargura, lMargemS + lLinha + 5)
        lRel.DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 10, lMargemE + lLargura, lMargemS + lLinha + 10)

        Call ImprimeTexto("TOTAL DE COMBUSTÍVEIS", FontMenorNegrito, lMargemE + 15, lMargemE + 67, lMargemS + lLinha + 5, "E")
        Call ImprimeTexto(FormatNumber(lTotalCombQuantidade, 2, -2, -2, -2), FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalCombCusto, 2, -2, -2, -2), FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalCombVenda, 2, -2, -2, -2), FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalCombLucro, 2, -2, -2, -2), FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 5, "D")
        If lTotalCombVenda = 0 Then
            lPercentual = 0
        Else
            lPercentual = (lTotalCombLucro * 100) / lTotalCombVenda
        End If
        Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")
        If lTotalLucro = 0 Then
            lPercentual = 0
        Else
            ' The last column of a section line is that section's share of all profit. For
            ' example, fuel profit 600 out of a total of 800 gives 75.00%.
            lPercentual = (lTotalCombLucro * 100) / lTotalLucro
        End If
        Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5

        Call ImprimeTexto("TOTAL DE PRODUTOS", FontMenorNegrito, lMargemE + 15, lMargemE + 67, lMargemS + lLinha + 5, "E")
        Call ImprimeTexto(FormatNumber(lTotalProdQuantidade, 2, -2, -2, -2), FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalProdCusto, 2, -2, -2, -2), FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalProdVenda, 2, -2, -2, -2), FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalProdLucro, 2, -2, -2, -2), FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 5, "D")
        If lTotalProdVenda = 0 Then
            lPercentual = 0
        Else
            lPercentual = (lTotalProdLucro * 100) / lTotalProdVenda
        End If
        Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")
        If lTotalLucro = 0 Then
            lPercentual = 0
        Else
            lPercentual = (lTotalProdLucro * 100) / lTotalLucro
        End If
        Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5

        Call ImprimeTexto("TOTAL GERAL", FontMenorNegrito, lMargemE + 15, lMargemE + 67, lMargemS + lLinha + 5, "E")
        Call ImprimeTexto(FormatNumber(lTotalQuantidade, 2, -2, -2, -2), FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalCusto, 2, -2, -2, -2), FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalVenda, 2, -2, -2, -2), FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalLucro, 2, -2, -2, -2), FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 5, "D")
        If lTotalVenda = 0 Then
            lPercentual = 0
        Else
            lPercentual = (lTotalLucro * 100) / lTotalVenda
        End If
        Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")
        ' The grand-total line's share column is fixed at 100%.
        Call ImprimeTexto(FormatNumber(100, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5

        ' Fuels are queried again with the same filter and order as in LoopRelatorio, so index i
        ' here is the same fuel whose profit sits in lLucroComb(i).
        lSQl = "SELECT Codigo, Nome"
        lSQl = lSQl & "  FROM Combustivel"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & " ORDER BY Nome"
        dsTabela = MovimentoBomba.MontaDS(lSQl)
        dataView = dsTabela.Tables(0).DefaultView
        For lIndex = 0 To dataView.Count - 1
            ' The cursor advances for every fuel, matching the body, where every fuel got a row.
            lLinha2 = lLinha2 + 5
            If lTotalCombLucro = 0 Then
                lPercentual = 0
            Else
                ' For example, a fuel profit of 200 against a fuel total of 600 prints 33.33%.
                lPercentual = (lLucroComb(lIndex) * 100) / lTotalCombLucro
            End If
            Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha2 + 5, "D")
        Next

        lSQl = "SELECT Codigo, Nome"
        lSQl = lSQl & "  FROM Grupo"
        lSQl = lSQl & " WHERE Codigo <> " & 4
        lSQl = lSQl & " ORDER BY Nome"
        dsTabela = MovimentoBomba.MontaDS(lSQl)
        dataView = dsTabela.Tables(0).DefaultView
        For lIndex = 0 To dataView.Count - 1
            ' Lines advance only for groups that got a body row. Groups left out of the body
            ' because their quantity was zero are not marked in lImpressoProd, so they take no line
            ' here.
            If lImpressoProd(lIndex) Then
                lLinha2 = lLinha2 + 5
                If lTotalProdLucro = 0 Then
                    lPercentual = 0
                Else
                    ' A group's share is measured against product profit only, not against the
                    ' grand total.
                    lPercentual = (lLucroProd(lIndex) * 100) / lTotalProdLucro
                End If
                Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha2 + 5, "D")
            End If
        Next


        lRel = Nothing
    End Sub

    ''' <summary>
    ''' Adds a 10 mm block with two lines. The first is the daily average: each grand total divided
    ''' by the day of the month of the final date. The second is the monthly projection: that
    ''' average multiplied by the fQuantidadeDiaMes value for the final date. It overwrites the
    ''' grand-total fields as it goes.
    ''' </summary>
    Private Sub ImprimeTotal2(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lRel As System.Drawing.Graphics = Rel.Graphics
        Dim lPercentual As Decimal
        Dim lQuatidadeDia As Short
        Dim lDia As Short

        Dim ldata As Date

        lRel.DrawLine(lPenaLimitadora, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)
        'Retangulo do rodape
        lRel.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 10)
        'Linhas Verticais
        lRel.DrawLine(lPenaDesenho, lMargemE + 67, lMargemS + lLinha, lMargemE + 67, lMargemS + lLinha + 10)
        lRel.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + 10)
        lRel.DrawLine(lPenaDesenho, lMargemE + 117, lMargemS + lLinha, lMargemE + 117, lMargemS + lLinha + 10)
        lRel.DrawLine(lPenaDesenho, lMargemE + 142, lMargemS + lLinha, lMargemE + 142, lMargemS + lLinha + 10)
        lRel.DrawLine(lPenaDesenho, lMargemE + 167, lMargemS + lLinha, lMargemE + 167, lMargemS + lLinha + 10)
        lRel.DrawLine(lPenaDesenho, lMargemE + 182, lMargemS + lLinha, lMargemE + 182, lMargemS + lLinha + 10)
        'Linhas Horizontais
        lRel.DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 5, lMargemE + lLargura, lMargemS + lLinha + 5)

        ' The masked text is converted to Date implicitly, which Option Strict Off allows.
        ldata = txtDataFinal.Text
        ' The divisor is the day number, not the length of the range, so a range ending on the
        ' 15th divides by 15 whatever the start date.
        lDia = ldata.Day
        lQuatidadeDia = fQuantidadeDiaMes(CDate(txtDataFinal.Text))

        Call ImprimeTexto("MÉDIA DIÁRIA", FontMenorNegrito, lMargemE + 15, lMargemE + 67, lMargemS + lLinha + 5, "E")

        ' The quotient is stored back through FormatNumber's text, so the field keeps a value
        ' rounded to two places. For example, 3000 over 7 days becomes 428.57, not 428.571….
        lTotalQuantidade = FormatNumber(lTotalQuantidade / lDia, 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalQuantidade, 2, -2, -2, -2), FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 5, "D")

        lTotalCusto = FormatNumber(lTotalCusto / lDia, 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalCusto, 2, -2, -2, -2), FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 5, "D")

        lTotalVenda = FormatNumber(lTotalVenda / lDia, 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalVenda, 2, -2, -2, -2), FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 5, "D")

        lTotalLucro = FormatNumber(lTotalLucro / lDia, 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalLucro, 2, -2, -2, -2), FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 5, "D")

        ' The margin is recomputed from the rounded averages, so it can differ slightly in the
        ' last digit from the grand-total margin.
        If lTotalVenda = 0 Then
            lPercentual = 0
        Else
            lPercentual = (lTotalLucro * 100) / lTotalVenda
        End If
        Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5

        Call ImprimeTexto("PROJEÇÃO MENSAL", FontMenorNegrito, lMargemE + 15, lMargemE + 67, lMargemS + lLinha + 5, "E")

        ' The projection multiplies the already rounded average. For example, 428.57 × 30 gives
        ' 12857.10.
        lTotalQuantidade = FormatNumber((lTotalQuantidade * lQuatidadeDia), 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalQuantidade, 2, -2, -2, -2), FontMenor, lMargemE + 67, lMargemE + 92, lMargemS + lLinha + 5, "D")

        lTotalCusto = FormatNumber((lTotalCusto * lQuatidadeDia), 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalCusto, 2, -2, -2, -2), FontMenor, lMargemE + 92, lMargemE + 117, lMargemS + lLinha + 5, "D")

        lTotalVenda = FormatNumber((lTotalVenda * lQuatidadeDia), 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalVenda, 2, -2, -2, -2), FontMenor, lMargemE + 117, lMargemE + 142, lMargemS + lLinha + 5, "D")

        lTotalLucro = FormatNumber((lTotalLucro * lQuatidadeDia), 2, -2, -2, -2)
        Call ImprimeTexto(FormatNumber(lTotalLucro, 2, -2, -2, -2), FontMenor, lMargemE + 142, lMargemE + 167, lMargemS + lLinha + 5, "D")

        If lTotalVenda = 0 Then
            lPercentual = 0
        Else
            lPercentual = (lTotalLucro * 100) / lTotalVenda
        End If
        Call ImprimeTexto(FormatNumber(lPercentual, 2, -2, -2, -2) & "%", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5
        lRel = Nothing
    End Sub

    ''' <summary>
    ''' Wires LoopRelatorio to PrintPage and shows the preview modally. Both objects are disposed
    ''' once the dialog closes. The preview calls the handler to render, and printing from the
    ''' preview calls it again.
    ''' </summary>
    Private Sub Relatorio()
        Dim lPVDialog As PrintPreviewDialog
        Dim lPDocument As New System.Drawing.Printing.PrintDocument
        AddHandler lPDocument.PrintPage, AddressOf LoopRelatorio
        lPVDialog = New PrintPreviewDialog
        With lPVDialog
            .Document = lPDocument
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Lucro Bruto de Venda"
            .ShowDialog()
        End With
        lPVDialog.Dispose()
        lPDocument.Dispose()
    End Sub


    ''' <summary>
    ''' Draws the whole report on one page. Setting PageUnit to Millimeter first makes every
    ''' coordinate and font height below come out in mm.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        lE = Rel
        Dim lY, lAltura As Single
        Dim lX As Single = Rel.MarginBounds.Left
        lAltura = FontTitulo.GetHeight(Rel.Graphics)
        With Rel.Graphics
            .PageUnit = GraphicsUnit.Millimeter

            ' The width is given in page units, so it becomes 0.3 mm once the unit is millimetres.
            lPenaDesenho.Width = 0.3

            lY = lMargemS + 3
            lX = lMargemE + 3
            ' The fuel list must be loaded before LoopDados, which reads dataView for the fuel
            ' rows.
            lSQl = "SELECT Codigo, Nome"
            lSQl = lSQl & "  FROM Combustivel"
            lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
            lSQl = lSQl & " ORDER BY Nome"
            dsTabela = MovimentoBomba.MontaDS(lSQl)
            dataView = dsTabela.Tables(0).DefaultView

            Call ImprimeCabecalho(Rel)
            Call LoopDados(Rel)

            ' Always a single page; the handler never asks for another.
            Rel.HasMorePages = False
            ' Clearing totals, arrays and cursors here lets the next call of this handler, such as
            ' printing from the preview, start from zero with page 1 again.
            Call ZeraVariaveis()
            lE = Rel
        End With
    End Sub


    ''' <summary>
    ''' Sets lIndexDados to −1, zeroes every total and both cursors, and clears all slots of the
    ''' three arrays, using loop bounds that match their declared sizes.
    ''' </summary>
    Private Sub ZeraVariaveis()
        Dim lIndex As Short
        lIndexDados = -1
        lPagina = 0
        lTotalQuantidade = 0
        lTotalCusto = 0
        lTotalVenda = 0
        lTotalLucro = 0

        lTotalCombQuantidade = 0
        lTotalCombCusto = 0
        lTotalCombVenda = 0
        lTotalCombLucro = 0

        lTotalProdQuantidade = 0
        lTotalProdCusto = 0
        lTotalProdVenda = 0
        lTotalProdLucro = 0

        lLinha = 0
        lLinha2 = 0
        For lIndex = 0 To 10
            lLucroComb(lIndex) = 0
        Next
        For lIndex = 0 To 30
            lLucroProd(lIndex) = 0
            lImpressoProd(lIndex) = False
        Next
    End Sub

    ''' <summary>
    ''' Validation comes first. An audit entry with code 6 records the chosen range, and the state
    ''' is reset before the preview builds the report.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If Not ValidaCampos() Then Exit Sub
        Call GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text)
        Call ZeraVariaveis()
        Call Relatorio()
    End Sub
    ''' <summary>
    ''' Shows the unmasked text and selects its first four characters for overtyping; Leave applies
    ''' the mask again.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim lKey As Short = Asc(e.KeyChar)

        ' Enter moves focus to the next date field and is turned into 0, so it is swallowed
        ' instead of typed.
        If lKey = 13 Then
            lKey = 0
            txtDataInicial.Focus()
        End If

        ' The key code is passed to ValidaInteiro. Any code that comes back as 0 marks the key as
        ' handled, so the character never reaches the box.
        Call sgp_variaveis_globais.ValidaInteiro(lKey)
        If lKey = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim lKey As Short = Asc(e.KeyChar)

        If lKey = 13 Then
            lKey = 0
            txtDataFinal.Focus()
        End If

        Call sgp_variaveis_globais.ValidaInteiro(lKey)
        If lKey = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim lKey As Short = Asc(e.KeyChar)

        If lKey = 13 Then
            lKey = 0
            ' Enter in the last date field moves focus to the print button, ending the field chain
            ' started at the emission date.
            btnImprimir.Focus()
        End If

        Call sgp_variaveis_globais.ValidaInteiro(lKey)
        If lKey = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub
End Class
