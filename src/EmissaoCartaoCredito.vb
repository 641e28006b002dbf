''' <summary>
''' Windows Form that lists credit card movements for the company in gEmpresa, within a date range
''' and a period range, as a paginated print preview. The report shows either one line per movement
''' or sums per date and card. btnImprimir_Click validates the inputs, builds the SQL, loads the
''' result into dataView and, when rows exist, resets the print state with ZeraVariaveis and opens
''' Relatorio. Relatorio hooks LoopRelatorio to the PrintPage event; each page draws the header,
''' then LoopDados continues from lIndexDados, printing rows, per-date subtotals and finally the
''' grand total. All drawing goes through ImprimeTexto, which reads the current page graphics from
''' lE, and progress between pages lives in the form's fields, so ZeraVariaveis runs before the
''' first page and again after the last.
''' </summary>
Public Class EmissaoCartaoCredito

    Public Sub New()
        MyBase.New()

        'Chamada exigida pelo Windows Form Designer.
        InitializeComponent()

        'Adicione qualquer inicialização após a chamada InitializeComponent()

    End Sub

    Private lFlagCadastro As Short
    Private lSQl As String
    ''' <summary>
    ''' Page event arguments of the page being drawn; ImprimeTexto takes its Graphics from here
    ''' rather than from a parameter, so LoopRelatorio sets it before any drawing.
    ''' </summary>
    Private lE As System.Drawing.Printing.PrintPageEventArgs

    Private FontTitulo As New System.Drawing.Font("Verdana", 10, FontStyle.Bold)
    Private FontNormal As New System.Drawing.Font("Verdana", 10)
    Private FontDados As New System.Drawing.Font("Verdana", 8)
    Private FontDadosNegrito As New System.Drawing.Font("Verdana", 8, FontStyle.Bold)

    ''' <summary>
    ''' Top and left margins in millimetres, since LoopRelatorio switches the page unit to
    ''' millimetres; every x is lMargemE plus a column offset and every y is lMargemS plus lLinha.
    ''' </summary>
    Private lMargemS As Single = 20
    Private lMargemE As Single = 5

    ''' <summary>
    ''' Page area in millimetres; the drawn frame is lLargura wide, running from x 5 to 202.
    ''' </summary>
    Private lAltura As Single = 285
    Private lLargura As Single = 197

    ''' <summary>
    ''' Vertical cursor in millimetres below lMargemS; ImprimeCabecalho sets it to 15, each printed
    ''' line adds 5, and LoopDados starts a new page once it passes 255.
    ''' </summary>
    Private lLinha As Single

    ''' <summary>
    ''' Black 0.3 mm pen used for every frame and column separator.
    ''' </summary>
    Private lPenaDesenho As New System.Drawing.Pen(System.Drawing.Color.FromArgb(0, 0, 0), 0.3)
    Private lPagina As Short

    Private lInicioImpDados As Boolean
    Private lFimImpDados As Boolean
    ''' <summary>
    ''' Index in dataView of the last row printed, -1 before the first, so each page resumes at
    ''' lIndexDados + 1.
    ''' </summary>
    Private lIndexDados As Short
    Private lContinuaDados As Boolean
    ''' <summary>
    ''' Set when the current page stops before the report ends; LoopRelatorio copies it into
    ''' HasMorePages and ImprimeTotal clears it.
    ''' </summary>
    Private lMaisPagina As Boolean
    ''' <summary>
    ''' True while detail rows remain to be printed; LoopDados clears it after the last row.
    ''' </summary>
    Private lImprimeDados As Boolean
    ''' <summary>
    ''' Set when the grand total did not fit, so the next page prints only the header and the total.
    ''' </summary>
    Private lImprimeTotal As Boolean

    ''' <summary>
    ''' Caption printed under DATA in the column header, EMISSÃO or VENCIMENTO, matching the date
    ''' column chosen for the query.
    ''' </summary>
    Private lTipoData As String

    ''' <summary>
    ''' Date of the current subtotal group; a row with a different Data closes the group.
    ''' </summary>
    Private lData As Date

    Private lCodigoCartao As Short
    ''' <summary>
    ''' Per-date subtotals, cleared at each date change; the lTotal fields below sum every row and
    ''' are printed once at the end.
    ''' </summary>
    Private lSubTotalQuantidade As Integer
    Private lSubTotal As Decimal
    Private lSubTotalAdm As Decimal
    Private lTotalQuantidade As Integer
    Private lTotal As Decimal
    Private lTotalAdm As Decimal

    ''' <summary>
    ''' Shared by two steps: PreencheCboCartao uses them for the card list, then btnImprimir_Click
    ''' replaces them with the report rows, which the print routines read by index.
    ''' </summary>
    Private dsTabela As New DataSet
    Private dataView As New DataView

    ''' <summary>
    ''' Data access object used to run queries through MontaDS and to look up cards by code or by
    ''' name.
    ''' </summary>
    Private Cartao As New CadastroDLL.cCartaoCredito

#Region " EVENTOS DO FORM "

    ' Eventos Implementados:
    '   sub EmissaoCartaoCredito_Load
    '   sub EmissaoCartaoCredito_Closed

    Private Sub EmissaoCartaoCredito_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Records an audit entry on opening; Finaliza records the matching one on close.
        Call GravaAuditoria(1, Me.Name, 1, "")

        Call PreencheCboCartao()
        Call PreencheCboPeriodo()

        ' Emission date printed in the page header; the date range defaults to today only.
        txtDataEmissao.Text = fMascaraData(Now())
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        btnImprimir.Focus()
    End Sub

    Private Sub EmissaoCartaoCredito_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

#End Region

#Region " ROTINAS EXECUTADAS "
    Private Sub Finaliza()
        Call GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' Draws the 15 mm header box with three text rows at 5, 10 and 15 mm below the top margin, and
    ''' resets lLinha to 15 so the table starts right under it. It also advances lPagina, so the
    ''' page number counts its calls.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Desenha a borda da folha
        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15

        End With

        ' Company name is left-aligned on the first row, with the city and the emission date
        ' right-aligned after it.
        Call ImprimeTexto(gNomeEmpresa, FontTitulo, _
            lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        Call ImprimeTexto(gCidadeEmpresa & ",", _
            FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, _
            lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        Call ImprimeTexto("RELAÇÃO DE CARTÃO DE CRÉDITO", _
            FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        lPagina = lPagina + 1
        Call ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), _
           FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        ' Third row shows the date range and the card combo's text, so the all-cards entry prints
        ' as its list caption.
        Call ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, _
           FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")

        Call ImprimeTexto("CARTÃO: " & cboCartao.Text, _
           FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")

    End Sub

    ''' <summary>
    ''' Draws one line of the table at lLinha and then moves lLinha down. With pImpCab True it draws
    ''' the 10 mm two-row column header; otherwise pI = -1 draws the subtotal of lData, and any
    ''' other pI draws row pI of dataView. Column boundaries are fixed offsets from lMargemE (57,
    ''' 79, 103, 113, 137, 161, 171 and 181 mm), up to the right edge at lLargura.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)
        Dim vTamanho As Decimal = 5
        Dim vTaxa As Decimal
        Dim vTexto As String = ""
        Dim vNome As String

        If pImpCab Then
            vTamanho = 10
        End If

        With Rel.Graphics
            ' Imprime Linha Horizontal

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, _
                    lLargura, vTamanho)

            ' These separators match the offsets used for the text below and in ImprimeTotal;
            ' change them together or the text leaves its cell.
            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, _
                lMargemE + 57, lMargemS + lLinha + vTamanho)

            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, _
                lMargemE + 79, lMargemS + lLinha + vTamanho)

            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, _
                lMargemE + 103, lMargemS + lLinha + vTamanho)

            .DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, _
                lMargemE + 113, lMargemS + lLinha + vTamanho)

            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, _
                lMargemE + 137, lMargemS + lLinha + vTamanho)

            .DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, _
                lMargemE + 161, lMargemS + lLinha + vTamanho)

            .DrawLine(lPenaDesenho, lMargemE + 171, lMargemS + lLinha, _
                lMargemE + 171, lMargemS + lLinha + vTamanho)

            .DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, _
                lMargemE + 181, lMargemS + lLinha + vTamanho)

            If pImpCab Then

                ImprimeTexto("CARTÃO", FontDados, lMargemE, _
                    lMargemE + 57, lMargemS + lLinha + 5, "E")

                ImprimeTexto("DATA", FontDados, lMargemE + 57, _
                    lMargemE + 79, lMargemS + lLinha + 5, "C")

                ImprimeTexto("VALOR", FontDados, lMargemE + 79, _
                    lMargemE + 103, lMargemS + lLinha + 5, "C")

                ImprimeTexto("TAXA", FontDados, lMargemE + 103, _
                    lMargemE + 113, lMargemS + lLinha + 5, "C")

                ImprimeTexto("VALOR", FontDados, lMargemE + 113, _
                    lMargemE + 137, lMargemS + lLinha + 5, "C")

                ImprimeTexto("VALOR", FontDados, lMargemE + 137, _
                    lMargemE + 161, lMargemS + lLinha + 5, "C")

                ImprimeTexto("PER.", FontDados, lMargemE + 161, _
                    lMargemE + 171, lMargemS + lLinha + 5, "C")

                ImprimeTexto("TIPO", FontDados, lMargemE + 171, _
                    lMargemE + 181, lMargemS + lLinha + 5, "C")

                ImprimeTexto("NÚMERO", FontDados, lMargemE + 181, _
                    lMargemE + lLargura, lMargemS + lLinha + 5, "C")

                ' Moves down to the second header row; with the shared step at the end, the header
                ' advances lLinha by 10, matching its 10 mm box.
                lLinha = lLinha + 5

                ImprimeTexto("", FontDados, lMargemE, _
                    lMargemE + 57, lMargemS + lLinha + 5, "E")

                ImprimeTexto(lTipoData, FontDados, lMargemE + 57, _
                    lMargemE + 79, lMargemS + lLinha + 5, "C")

                ImprimeTexto("VENCIMENTO", FontDados, lMargemE + 79, _
                    lMargemE + 103, lMargemS + lLinha + 5, "C")

                ImprimeTexto("ADM", FontDados, lMargemE + 103, _
                    lMargemE + 113, lMargemS + lLinha + 5, "C")

                ImprimeTexto("ADM", FontDados, lMargemE + 113, _
                    lMargemE + 137, lMargemS + lLinha + 5, "C")

                ImprimeTexto("À RECEBER", FontDados, lMargemE + 137, _
                    lMargemE + 161, lMargemS + lLinha + 5, "C")

                ImprimeTexto("", FontDados, lMargemE + 161, _
                    lMargemE + 171, lMargemS + lLinha + 5, "C")

                ImprimeTexto("MOV.", FontDados, lMargemE + 171, _
                    lMargemE + 181, lMargemS + lLinha + 5, "C")

                ImprimeTexto("NSU", FontDados, lMargemE + 181, _
                    lMargemE + lLargura, lMargemS + lLinha + 5, "C")

            Else
                If pI = -1 Then

                    ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE, _
                        lMargemE + 57, lMargemS + lLinha + 5, "D")

                    ' The subtotal uses lData, which still holds the finished group's date because
                    ' LoopDados prints the subtotal before lData takes the new row's date.
                    ImprimeTexto(fMascaraData(lData), FontDadosNegrito, _
                        lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")

                    ' Exibe o total do dia.

                    ImprimeTexto(FormatNumber(lSubTotal, 2, -2, -2, -2), FontDadosNegrito, _
                        lMargemE + 79, lMargemE + 103, _
                        lMargemS + lLinha + 5, "D")

                    ' The -2 arguments are TriState.UseDefault, so leading digit, parentheses for
                    ' negatives and digit grouping follow the regional settings, with two
                    ' decimals.
                    ImprimeTexto(FormatNumber(lSubTotalAdm, 2, -2, -2, -2), FontDadosNegrito, _
                        lMargemE + 113, lMargemE + 137, _
                        lMargemS + lLinha + 5, "D")

                    ' Net amount is gross minus the administrative fee; for example, 100,00 minus
                    ' 2,50 gives 97,50.
                    ImprimeTexto(FormatNumber(lSubTotal - lSubTotalAdm, 2, -2, -2, -2), FontDadosNegrito, _
                        lMargemE + 137, lMargemE + 161, _
                        lMargemS + lLinha + 5, "D")

                    ImprimeTexto("QTD", FontDadosNegrito, _
                        lMargemE + 171, lMargemE + 181, _
                        lMargemS + lLinha + 5, "D")

                    ' Quantity is the sum of the Qtd column, which counts movements in both query
                    ' forms.
                    ImprimeTexto(FormatNumber(lSubTotalQuantidade, 0, -2, -2, -2), FontDadosNegrito, _
                        lMargemE + 181, lMargemE + lLargura, _
                        lMargemS + lLinha + 5, "D")
                Else

                    ' Name and fee rate come from the card register, not from the movement row; an
                    ' unknown code prints a placeholder name and a 0 rate, while the row's own
                    ' TotalAdm is still shown.
                    If Cartao.LocalizarCodigo(dataView.Item(pI).Item("Codigo do Cartao")) Then
                        vNome = Cartao.Nome
                        vTaxa = Cartao.TaxaCusto
                    Else
                        vNome = "** NÃO CADASTRADO **"
                        vTaxa = 0
                    End If

                    ImprimeTexto(vNome, FontDados, lMargemE, _
                         lMargemE + 57, lMargemS + lLinha + 5, "E")

                    ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data")), _
                        FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")

                    ' Exibe o total do dia.

                    ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total"), 2, -2, -2, -2), FontDados, _
                        lMargemE + 79, lMargemE + 103, _
                        lMargemS + lLinha + 5, "D")

                    ImprimeTexto(FormatNumber(vTaxa, 2, -2, -2, -2), FontDados, _
                        lMargemE + 103, lMargemE + 113, _
                        lMargemS + lLinha + 5, "D")

                    ImprimeTexto(FormatNumber(dataView.Item(pI).Item("TotalAdm"), 2, -2, -2, -2), FontDados, _
                        lMargemE + 113, lMargemE + 137, _
                        lMargemS + lLinha + 5, "D")

                    ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total") - _
                                dataView.Item(pI).Item("TotalAdm"), 2, -2, -2, -2), FontDados, _
                        lMargemE + 137, lMargemE + 161, _
                        lMargemS + lLinha + 5, "D")

                    ' Periodo exists in the result only when the query selected it: with the
                    ' period totals box checked, or in detailed mode. These two checks read it
                    ' only in those cases.
                    If chbTotalizaPeriodo.Checked Then
                        ImprimeTexto(dataView.Item(pI).Item("Periodo"), FontDados, _
                            lMargemE + 161, lMargemE + 171, _
                            lMargemS + lLinha + 5, "C")
                    End If

                    ' Movement type and NSU are selected only by the detailed query, so summary
                    ' mode leaves those cells blank.
                    If rbtDetalhado.Checked Then
                        ImprimeTexto(dataView.Item(pI).Item("Periodo"), FontDados, _
                            lMargemE + 161, lMargemE + 171, _
                            lMargemS + lLinha + 5, "C")


                        ImprimeTexto(dataView.Item(pI).Item("Tipo do Movimento"), FontDados, _
                            lMargemE + 171, lMargemE + 181, _
                            lMargemS + lLinha + 5, "C")

                        ImprimeTexto(dataView.Item(pI).Item("NSU"), FontDados, _
                            lMargemE + 181, lMargemE + lLargura, _
                            lMargemS + lLinha + 5, "D")
                    End If

                End If
            End If
            ' Every call, whether header, subtotal or row, advances the cursor here, after the
            ' header's own extra 5 mm.
            lLinha = lLinha + 5
        End With

    End Sub

    ''' <summary>
    ''' Draws pString inside a box from pXI to pXF whose bottom sits near pYF, aligned by pPosicao:
    ''' C centres, E aligns left, D aligns right, and any other value keeps the default near
    ''' alignment. It depends on lE, so it works only while a page is being printed.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As System.Drawing.Font, _
                ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim Rect As New RectangleF
        Dim Sf As System.Drawing.StringFormat

        Sf = New StringFormat

        Rect = New RectangleF()
        Rect.X = pXI
        ' The box top is one font height above pYF, less 0.3 mm, and its height is that font
        ' height plus 0.5 mm, so it ends 0.2 mm below pYF; the font height is in millimetres
        ' because of the page unit.
        Rect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        Rect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        Rect.Width = pXF - pXI

        Select Case pPosicao
            Case "C"
                Sf.Alignment = StringAlignment.Center
            Case "E"
                Sf.Alignment = StringAlignment.Near
            Case "D"
                Sf.Alignment = StringAlignment.Far
        End Select
        ' Text is also centred vertically within that box.
        Sf.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, Rect, Sf)
    End Sub

    ''' <summary>
    ''' Draws the grand total line on the same column grid as ImprimeDados, then clears lMaisPagina
    ''' so HasMorePages becomes False for this page.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        With Rel.Graphics

            ' Imprime Linha Horizontal

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, _
                lLargura, 5)

            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, _
                lMargemE + 57, lMargemS + lLinha + 5)

            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, _
                lMargemE + 79, lMargemS + lLinha + 5)

            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, _
                lMargemE + 103, lMargemS + lLinha + 5)

            .DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, _
                lMargemE + 113, lMargemS + lLinha + 5)

            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, _
                lMargemE + 137, lMargemS + lLinha + 5)

            .DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, _
                lMargemE + 161, lMargemS + lLinha + 5)

            .DrawLine(lPenaDesenho, lMargemE + 171, lMargemS + lLinha, _
                lMargemE + 171, lMargemS + lLinha + 5)

            .DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, _
                lMargemE + 181, lMargemS + lLinha + 5)

            ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, _
                lMargemE + 57, lMargemS + lLinha + 5, "D")

            ImprimeTexto(FormatNumber(lTotal, 2, -2, -2, -2), FontDadosNegrito, _
                lMargemE + 79, lMargemE + 103, _
                lMargemS + lLinha + 5, "D")

            ImprimeTexto(FormatNumber(lTotalAdm, 2, -2, -2, -2), FontDadosNegrito, _
                lMargemE + 113, lMargemE + 137, _
                lMargemS + lLinha + 5, "D")

            ImprimeTexto(FormatNumber(lTotal - lTotalAdm, 2, -2, -2, -2), FontDadosNegrito, _
                lMargemE + 137, lMargemE + 161, _
                lMargemS + lLinha + 5, "D")

            ImprimeTexto("QTD", FontDadosNegrito, _
                lMargemE + 171, lMargemE + 181, _
                lMargemS + lLinha + 5, "D")

            ImprimeTexto(FormatNumber(lTotalQuantidade, 0, -2, -2, -2), FontDadosNegrito, _
                lMargemE + 181, lMargemE + lLargura, _
                lMargemS + lLinha + 5, "D")

            lLinha = lLinha + 5
        End With
        lMaisPagina = False
    End Sub

    ''' <summary>
    ''' Prints the column header, then rows from lIndexDados + 1 on, adding a subtotal whenever Data
    ''' changes. It stops once lLinha passes 255, leaving lIndexDados at the last printed row for
    ''' the next page. When every row is done it prints the last subtotal and then the grand total,
    ''' or defers the total to a new page if the cursor is already past the limit.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        If lImprimeDados Then

            ' Every page that still has rows starts with the column header; the index 0 is ignored
            ' when the header is drawn.
            ImprimeDados(Rel, True, 0)


            ' Worked trace: after ZeraVariaveis lIndexDados is -1, so the first page starts at row
            ' 0. The cursor is 25 after the header; with no subtotal lines, 47 rows give 25 + 47 ×
            ' 5 = 260, which exceeds 255, so rows 0 to 46 print and the next page resumes at row
            ' 47.
            For i As Short = lIndexDados + 1 To dataView.Count - 1
                lIndexDados = i

                ' Rows must arrive ordered by Data, as both queries order them; otherwise one date
                ' would be split into several subtotals.
                If lData <> dataView.Item(i).Item("Data") Then
                    ' Imprime o total do dia anterior
                    If lSubTotalQuantidade > 0 Then
                        ImprimeDados(Rel, False, -1)

                        ' Only the subtotals reset here; the grand totals keep running.
                        lSubTotalQuantidade = 0
                        lSubTotal = 0
                        lSubTotalAdm = 0
                    End If

                    lData = dataView.Item(i).Item("Data")
                End If


                ImprimeDados(Rel, False, i)

                ' Adding the row after drawing it means the subtotal printed at the next date
                ' change includes this row, even when the group spans a page break.
                lSubTotalQuantidade = lSubTotalQuantidade + dataView.Item(i).Item("Qtd")
                lSubTotal = lSubTotal + dataView.Item(i).Item("Total")
                lSubTotalAdm = lSubTotalAdm + dataView.Item(i).Item("TotalAdm")

                lTotalQuantidade = lTotalQuantidade + dataView.Item(i).Item("Qtd")
                lTotal = lTotal + dataView.Item(i).Item("Total")
                lTotalAdm = lTotalAdm + dataView.Item(i).Item("TotalAdm")

                ' Checked only after a data row, so a subtotal line does not trigger the break by
                ' itself.
                If lLinha > 255 Then
                    If lIndexDados < dataView.Count Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If

            Next i

            ' When the break falls on the last row, lImprimeDados stays True. The next page then
            ' prints the column header, runs no loop iterations, and reaches this point to finish
            ' with the subtotal and the total.
            If lIndexDados = dataView.Count - 1 Then
                lImprimeDados = False
            End If
        End If

        ' The last group is closed here because no further date change will trigger its subtotal.
        If lSubTotalQuantidade > 0 Then
            Call ImprimeDados(Rel, False, -1)
        End If

        ' Imprime os Totais

        If lLinha > 255 Then
            ' No room for the total line: LoopRelatorio sees lImprimeTotal on the next page and
            ' prints the total right after the header.
            lMaisPagina = True
            lImprimeTotal = True
        Else
            Call ImprimeTotal(Rel)
        End If


    End Sub

    ''' <summary>
    ''' PrintPage handler, called once per page by the PrintDocument. It sets up millimetre drawing,
    ''' prints the header, any deferred total and the next block of rows, then tells the document
    ''' whether another page follows.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim yF As Single
        Dim xI As Single

        ' ImprimeTexto draws through lE, so lE must point at this page before the header is
        ' printed.
        lE = Rel

        xI = Rel.MarginBounds.Left
        yF = FontTitulo.GetHeight(Rel.Graphics)

        With Rel.Graphics

            ' From here on, every margin, offset and font height in this form is in millimetres.
            .PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3

            ' Seta margens laterais
            yF = lMargemS + 3
            xI = lMargemE + 3

            Call ImprimeCabecalho(Rel)

            ' A deferred total comes before LoopDados; by then lImprimeDados is False, so this
            ' page holds only the header and the total.
            If lImprimeTotal Then
                Call ImprimeTotal(Rel)
            End If

            If lImprimeDados Then
                Call LoopDados(Rel)
            End If

        End With

        Rel.HasMorePages = False

        If lFimImpDados And Not lContinuaDados Then
            Call ZeraVariaveis()
        End If

        ' lMaisPagina is True when rows remain or the total was deferred.
        Rel.HasMorePages = lMaisPagina

        ' Resetting after the last page lets the same document run again from row 0, as happens
        ' when printing from the preview window.
        If Not lMaisPagina Then
            ZeraVariaveis()
        End If

        lE = Rel

    End Sub

    Private Sub PreencheCboCartao()

        cboCartao.Items.Clear()
        cboCartao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os Cartões", 0))

        ' Uses the shared dsTabela and dataView; btnImprimir_Click later overwrites both with the
        ' report data.
        dsTabela = Cartao.MontaDS("SELECT Codigo, Nome FROM Cartao_Credito ORDER BY Nome")
        dataView = dsTabela.Tables(0).DefaultView
        For i As Short = 0 To dataView.Count - 1
            cboCartao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(dataView.Item(i).Item("Nome"), dataView.Item(i).Item("Codigo")))
        Next
        cboCartao.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Both combos offer periods 1 to 5 and default to the full range; each item's index is its
    ''' value minus one, which ValidaCampos relies on when it compares indexes.
    ''' </summary>
    Private Sub PreencheCboPeriodo()

        cboPeriodoInicial.Items.Clear()
        cboPeriodoFinal.Items.Clear()
        For i As Short = 1 To 5
            cboPeriodoInicial.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(i, i))
            cboPeriodoFinal.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(i, i))
        Next i
        cboPeriodoInicial.SelectedIndex = 0
        cboPeriodoFinal.SelectedIndex = 4

    End Sub

    ''' <summary>
    ''' Opens a maximized modal print preview at 100% zoom whose pages come from LoopRelatorio;
    ''' ZeraVariaveis must already have reset the print state. The dialog and the document are
    ''' disposed once the preview closes.
    ''' </summary>
    Private Sub Relatorio()
        Dim visualizacao As PrintPreviewDialog
        Dim documento As New System.Drawing.Printing.PrintDocument

        AddHandler documento.PrintPage, AddressOf LoopRelatorio

        visualizacao = New PrintPreviewDialog

        With visualizacao
            .Document = documento
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "RELAÇÃO DE CARTÃO DE CRÉDITO"
            .ShowDialog()
        End With

        visualizacao.Dispose()
        documento.Dispose()

    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first problem, showing a message and
    ''' focusing that field. Returns True only when every check passes, including start date not
    ''' after end date and start period not after end period.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim vOK As Boolean = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        ElseIf Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf cboCartao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um cartão de crédito.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCartao.Focus()
        ElseIf cboPeriodoInicial.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoInicial.Focus()
        ElseIf cboPeriodoFinal.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período final.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
        ElseIf cboPeriodoFinal.SelectedIndex < cboPeriodoInicial.SelectedIndex Then
            MessageBox.Show("O período final não pode ser menor que o inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
        Else
            vOK = True
        End If

        Return vOK
    End Function

    ''' <summary>
    ''' Puts the print state back to its start: no pages printed, lIndexDados at -1 so rows restart
    ''' at 0, rows pending, no deferred total, and every subtotal and total at zero.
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

        ' This reset leaves lSubTotalQuantidade at 0, so the first row opens a date group without printing
        ' an empty subtotal.
        lData = CDate("00:00:00")
        lSubTotalQuantidade = 0
        lSubTotal = 0
        lSubTotalAdm = 0
        lTotalQuantidade = 0
        lTotal = 0
        lTotalAdm = 0

    End Sub
#End Region

#Region " EVENTOS DO OBJETOS "

    ''' <summary>
    ''' Validates the input, resolves the card filter, builds the summary or detailed query for the
    ''' chosen date field, and loads it into dataView; the report opens only when at least one row
    ''' comes back.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Dim vCampoData As String

        If ValidaCampos() Then

            Call GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text & " Cartão: " & cboCartao.Text)
            ' lCodigoCartao stays 0 unless the combo text matches a registered card name, and 0
            ' adds no card filter to the query.
            lCodigoCartao = 0
            If Cartao.LocalizarNome(cboCartao.Text) Then
                lCodigoCartao = Cartao.Codigo
            End If

            ' Picks the date column that both filters and groups the rows, along with the caption
            ' printed under DATA.
            If rbtDataEmissao.Checked Then
                vCampoData = "[Data de Emissao]"
                lTipoData = "EMISSÃO"
            Else
                vCampoData = "[Data do Vencimento]"
                lTipoData = "VENCIMENTO"
            End If

            lInicioImpDados = True

            If rbtResumido.Checked Then
                ' Summary mode returns one row per date and card, with SUM(1) counting the
                ' movements as Qtd.
                lSQl = "SELECT " & vCampoData & " AS Data, [Codigo do Cartao], SUM(Valor) AS Total, SUM(1) AS Qtd, "
                ' The fee is rounded per movement before summing; for example, Valor 150,00 at a
                ' 2,5 rate gives 3,75. The summary therefore matches the sum of the detailed
                ' lines.
                lSQl = lSQl & "SUM(Round(Valor * [Taxa Administrativa] / 100,2)) AS TotalAdm"
                ' Periodo is selected only when it is also grouped, and ImprimeDados checks the
                ' same box before reading that column.
                If chbTotalizaPeriodo.Checked Then
                    lSQl = lSQl & ", Periodo"
                End If
                lSQl = lSQl & "  FROM Movimento_Cartao_Credito"
                lSQl = lSQl & " WHERE Empresa = " & gEmpresa
                lSQl = lSQl & "   AND " & vCampoData & " >= " & preparaData(CDate(txtDataInicial.Text))
                lSQl = lSQl & "   AND " & vCampoData & " <= " & preparaData(CDate(txtDataFinal.Text))
                If lCodigoCartao > 0 Then
                    lSQl = lSQl & "   AND [Codigo do Cartao] = " & lCodigoCartao
                End If
                ' Periods are compared as text, which orders the same as numbers for the single
                ' digits 1 to 5 on offer.
                lSQl = lSQl & "   AND Periodo >= " & preparaTexto(cboPeriodoInicial.Text)
                lSQl = lSQl & "   AND Periodo <= " & preparaTexto(cboPeriodoFinal.Text)
                ' With period totals the order is period first, so the same date can reappear
                ' under a later period and gets its own subtotal line in LoopDados.
                If chbTotalizaPeriodo.Checked Then
                    lSQl = lSQl & " GROUP BY Periodo, " & vCampoData & ", [Codigo do Cartao]"
                    lSQl = lSQl & " ORDER BY Periodo, " & vCampoData & ", [Codigo do Cartao]"
                Else
                    lSQl = lSQl & " GROUP BY " & vCampoData & ", [Codigo do Cartao]"
                    lSQl = lSQl & " ORDER BY " & vCampoData & ", [Codigo do Cartao]"
                End If
            Else
                ' Detailed mode returns one row per movement with Qtd fixed at 1, plus the columns
                ' printed in the period, type and NSU cells.
                lSQl = "SELECT " & vCampoData & " AS Data, [Codigo do Cartao], Valor AS Total, 1 AS Qtd, "
                lSQl = lSQl & "Round(Valor * [Taxa Administrativa] / 100,2) AS TotalAdm, "
                lSQl = lSQl & "Periodo, [Tipo do Movimento], [Numero do Lancamento], [Numero do Cartao],"
                lSQl = lSQl & " Nome, NSU"
                lSQl = lSQl & "  FROM Movimento_Cartao_Credito"
                lSQl = lSQl & " WHERE Empresa = " & gEmpresa
                lSQl = lSQl & "   AND " & vCampoData & " >= " & preparaData(CDate(txtDataInicial.Text))
                lSQl = lSQl & "   AND " & vCampoData & " <= " & preparaData(CDate(txtDataFinal.Text))
                If lCodigoCartao > 0 Then
                    lSQl = lSQl & "   AND [Codigo do Cartao] = " & lCodigoCartao
                End If
                lSQl = lSQl & "   AND Periodo >= " & preparaTexto(cboPeriodoInicial.Text)
                lSQl = lSQl & "   AND Periodo <= " & preparaTexto(cboPeriodoFinal.Text)
                ' Ordered by date first so LoopDados sees each date as one contiguous block.
                lSQl = lSQl & " ORDER BY " & vCampoData & ", [Codigo do Cartao], [Numero do Lancamento]"
            End If
            dsTabela = Cartao.MontaDS(lSQl)
            dataView = dsTabela.Tables(0).DefaultView

            ' The print state is reset just before each preview so a second report starts at page
            ' 1 and row 0.
            If dataView.Count > 0 Then
                Call ZeraVariaveis()
                Call Relatorio()
            Else
                MessageBox.Show("Não existe cartões de crédito no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the print button and is consumed; other keys pass through unchanged.
    ''' </summary>
    Private Sub cboCartao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCartao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the final period combo; together these handlers make Enter walk from
    ''' emission date to start date, end date, start period, end period and then the print button.
    ''' </summary>
    Private Sub cboPeriodoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoInicial.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoFinal.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboPeriodoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoFinal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On entering, the date is shown in its unmasked form with the first four characters selected
    ''' for typing over; the Leave handler masks it again.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves to the start date; any key that ends with KeyAscii at 0, whether from Enter or
    ''' from ValidaInteiro, is marked handled and not typed.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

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

        Dim KeyAscii As Short = Asc(e.KeyChar)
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

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoInicial.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

#End Region

End Class
