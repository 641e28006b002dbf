''' <summary>
''' Prints a list of supplier payments from Baixa_Pagar for a date range through a print preview,
''' either one summed line per supplier or one line per payment with per-supplier subtotals. The
''' print button validates the inputs, builds the query, loads the rows into the shared dataView,
''' resets the paging state and opens the preview. The preview's PrintPage event then draws one page
''' per call. Paging state lives in fields: lLinha is the vertical cursor, lIndexDados is the last
''' row printed, and the running totals carry over between pages. lE must hold the current page's
''' event args before any text is drawn.
''' </summary>
Public Class EmissaoDespesaFornecedor

    Public Sub New()
        MyBase.New()

        'Chamada requerida pelo Windows Form Designer.
        InitializeComponent()

        'Adicione qualquer inicialização depois da chamada InitializeComponent()

    End Sub

    Dim lFlagCadastro As Short
    Dim lSQl As String      'SQL usde para leitura dos dados
    ' Atributos para o relatório
    Private lE As Drawing.Printing.PrintPageEventArgs

    'Tipos de fontes do relatório
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10, FontStyle.Regular)
    Dim FontDados As New Font("Verdana", 8, FontStyle.Regular)
    Dim FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)

    ''' <summary>
    ''' All layout values are millimetres, because LoopRelatorio sets the page unit to Millimeter,
    ''' so the report frame spans x 5 to 202.
    ''' </summary>
    Dim lMargemS As Single = 20    'Margem superior do relatório
    Dim lMargemE As Single = 5     'Margem esquerda do relatório

    Dim lAltura As Single = 285    'Altura da página
    Dim lLargura As Single = 197   'Largura da Página

    ''' <summary>
    ''' Offset below the top margin. ImprimeCabecalho sets it to 15 and each row adds 5; a page is
    ''' closed once it passes 255.
    ''' </summary>
    Dim lLinha As Single           'Linha atual onde está sendo impressa
    Dim lPenaDesenho As New Drawing.Pen(Drawing.Color.FromArgb(0, 0, 0), 0.3)    'Pena para desenhar retângulos
    Dim lPagina As Short           'Número da página

    ' Atributos e atribuições de variáveis, do relatório
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Index of the last row printed. ZeraVariaveis sets it to -1 so printing starts at row 0, and
    ''' each new page resumes at this value plus one.
    ''' </summary>
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    ''' <summary>
    ''' Copied to HasMorePages at the end of each page. Only ImprimeTotal and ZeraVariaveis clear
    ''' it, so the document ends only after the grand total has been drawn.
    ''' </summary>
    Dim lMaisPagina As Boolean
    ''' <summary>
    ''' Stays True until the last row has been printed, after which LoopRelatorio no longer calls
    ''' LoopDados.
    ''' </summary>
    Dim lImprimeDados As Boolean
    ''' <summary>
    ''' Set when the grand total did not fit on the current page, so that the next page prints it
    ''' right after its header.
    ''' </summary>
    Dim lImprimeTotal As Boolean

    ''' <summary>
    ''' Header label for the date column, chosen together with the date field used in the query.
    ''' </summary>
    Dim lTipoData As String
    ''' <summary>
    ''' Holds the supplier filter while the query is built. After ZeraVariaveis sets it to 0, it
    ''' holds the supplier of the current group for subtotal breaks.
    ''' </summary>
    Dim lCodigoFornecedor As Short
    Dim lSubTotalQuantidade As Integer
    Dim lSubTotal As Decimal
    Dim lTotalQuantidade As Integer
    Dim lTotal As Decimal

    ' Datasets e dataviews
    Dim dsTabela As New DataSet				'Variaveis globais dataset
    ''' <summary>
    ''' Shared by the combo fill and the report: the report query replaces the combo's rows before
    ''' printing, and the combo keeps its own item copies.
    ''' </summary>
    Dim dataView As New DataView                  'Variaveis globais da view

    ' Instancia objetos
    Dim Fornecedor As New CadastroDLL.cFornecedor
    Dim MovimentoCaixaPista As New CadastroDLL.cMovimentoCaixaPista

#Region " Rotinas "

    Private Sub EmissaoDespesaFornecedor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Me.Name, 1, "")

        PreencheCboFornecedor()

        ' Emission date defaults to now and the range defaults to today through today.
        txtDataEmissao.Text = fMascaraData(Now)
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        btnImprimir.Focus()

    End Sub

    Private Sub EmissaoDespesaFornecedor_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")       ' Grava na auditoria
    End Sub

    'Imprimir cabecalho
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            ' The header frame is 15 mm tall, and setting lLinha to 15 makes the column header
            ' start right beneath it.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)

            lLinha = 15
        End With

        ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        ImprimeTexto("RELAÇÃO DE DESPESAS POR FORNECEDOR", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        ' The page count is a field, so each PrintPage call numbers the next page. Format pads it
        ' to three digits, so page 2 prints as 002.
        lPagina = lPagina + 1

        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")


        ' Prints the combo's text, so when no single supplier is chosen the caption of the first
        ' entry appears here.
        ImprimeTexto("FORNECEDOR: " & cboFornecedor.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")

    End Sub

    ''' <summary>
    ''' Draws one framed row and advances lLinha. pImpCab True draws the two-line column header, pI
    ''' = -1 draws the current group's subtotal, and any other pI draws row pI of dataView.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)
        Dim lAlturaLinhaDados As Decimal = 5
        Dim lNome As String

        ' The column header holds two text lines, so its frame is 10 mm instead of 5.
        If pImpCab = True Then
            lAlturaLinhaDados = 10
        End If

        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAlturaLinhaDados)

            ' Column borders sit at 57, 79, 103, 127, 177 and 187 mm from the left margin. The x
            ' ranges in the ImprimeTexto calls below reuse these same numbers, so both must change
            ' together.
            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + lAlturaLinhaDados)
            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + lAlturaLinhaDados)
            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + lAlturaLinhaDados)
            .DrawLine(lPenaDesenho, lMargemE + 127, lMargemS + lLinha, lMargemE + 127, lMargemS + lLinha + lAlturaLinhaDados)
            .DrawLine(lPenaDesenho, lMargemE + 177, lMargemS + lLinha, lMargemE + 177, lMargemS + lLinha + lAlturaLinhaDados)
            .DrawLine(lPenaDesenho, lMargemE + 187, lMargemS + lLinha, lMargemE + 187, lMargemS + lLinha + lAlturaLinhaDados)


            If pImpCab = True Then
                ImprimeTexto("NOME DO FORNECEDOR", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")

                If rbtDetalhado.Checked Then
                    ImprimeTexto("DATA", FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("N.DOC.", FontDados, lMargemE + 103, lMargemE + 127, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("COMPLEMENTO", FontDados, lMargemE + 127, lMargemE + 177, lMargemS + lLinha + 5, "E")
                    ImprimeTexto("TIPO", FontDados, lMargemE + 177, lMargemE + 187, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("PER", FontDados, lMargemE + 187, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                Else
                    ImprimeTexto("QTD", FontDados, lMargemE + 187, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                End If

                ImprimeTexto("VALOR", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")

                ' Steps to the second header line; together with the step at the end of the
                ' method, the cursor moves 10 mm, matching the frame.
                lLinha += 5

                ImprimeTexto("", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")

                ' Only the detailed layout fills the second header line. In the summary layout it
                ' stays blank but still uses its 5 mm.
                If rbtDetalhado.Checked Then
                    ImprimeTexto(lTipoData, FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("PAGAMENTO", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("", FontDados, lMargemE + 103, lMargemE + 127, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("", FontDados, lMargemE + 127, lMargemE + 177, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("MOV.", FontDados, lMargemE + 177, lMargemE + 187, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("", FontDados, lMargemE + 187, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                End If
            Else
                ' -1 is the subtotal marker sent by LoopDados; real rows are always 0 or more.
                If pI = -1 Then
                    ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lSubTotal, 2), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")

                    ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 177, lMargemE + 187, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lSubTotalQuantidade, 0), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")

                Else
                    ' The name is looked up for every row. A code with no supplier record prints a
                    ' placeholder instead of stopping the report.
                    If Fornecedor.LocalizarCodigo(gEmpresa, Val(dataView.Item(pI).Item("Codigo_Fornecedor"))) Then
                        lNome = Fornecedor.Nome
                    Else
                        lNome = "** NÃO CADASTRADO **"
                    End If

                    ImprimeTexto(lNome, FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")

                    ' In the detailed layout Total is one payment; in the summary layout it is the
                    ' supplier's sum from the GROUP BY query.
                    ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total"), 2), _
                        FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")

                    If rbtDetalhado.Checked Then

                        ' Shows the same date field that the query filtered on, matching the label
                        ' in lTipoData.
                        If rbtDataVencimento.Checked Then
                            ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data_Vencimento")), FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                        Else
                            ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data_Pagamento")), FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                        End If

                        ImprimeTexto(dataView.Item(pI).Item("Numero_Documento"), FontDados, lMargemE + 103, lMargemE + 127, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(dataView.Item(pI).Item("Complemento"), FontDados, lMargemE + 127, lMargemE + 177, lMargemS + lLinha + 5, "E")
                        ImprimeTexto(dataView.Item(pI).Item("Tipo de Baixa"), FontDados, lMargemE + 177, lMargemE + 187, lMargemS + lLinha + 5, "C")

                        ' Only payments of type 2 get a period. It is read from the cash movement
                        ' found by payment date and movement number, and the cell stays empty when
                        ' that lookup fails.
                        If dataView.Item(pI).Item("Tipo de Baixa") = 2 Then

                            If MovimentoCaixaPista.LocalizarCodigo(gEmpresa, dataView.Item(pI).Item("Data_Pagamento"), dataView.Item(pI).Item("Numero do Movimento do Caixa")) Then
                                ImprimeTexto(MovimentoCaixaPista.Periodo, FontDados, lMargemE + 187, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                            End If

                        End If

                    Else
                        ' In the summary layout Qtd is the number of payments grouped into the
                        ' line.
                        ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Qtd"), 0), _
                            FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    End If

                End If
            End If

            ' Every call ends by advancing 5 mm, after the 5 mm added for a header row.
            lLinha += 5
        End With
    End Sub


    ''' <summary>
    ''' Draws a string inside the horizontal span pXI to pXF, with pYF as the baseline. The box runs
    ''' from pYF minus the font height minus 0.3 down to pYF plus 0.2. For example, with a 3.5 mm
    ''' font and pYF 40, it spans 36.2 to 40.2. It reads lE, so it only works during a PrintPage
    ''' call.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim drawFormat As New StringFormat
        Dim drawRect As New RectangleF

        drawRect.X = pXI
        drawRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        drawRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        drawRect.Width = pXF - pXI

        ' "C", "E" and "D" mean centre, left and right. Any other code leaves the StringFormat
        ' default, which is left.
        Select Case pPosicao
            Case "C"
                drawFormat.Alignment = StringAlignment.Center
            Case "E"
                drawFormat.Alignment = StringAlignment.Near
            Case "D"
                drawFormat.Alignment = StringAlignment.Far
        End Select

        ' Vertical centring keeps fonts of different heights on the same row line.
        drawFormat.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, drawRect, drawFormat)
    End Sub

    ''' <summary>
    ''' Draws the grand total row with the same column borders except 127, so the total spans the
    ''' document and complement columns.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        With Rel.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)

            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 177, lMargemS + lLinha, lMargemE + 177, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 187, lMargemS + lLinha, lMargemE + 187, lMargemS + lLinha + 5)

            ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotal, 2), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")

            ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 177, lMargemE + 187, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")


            lLinha += 5

            ' Clearing this makes the current page the last one.
            lMaisPagina = False

        End With
    End Sub


    'Rotina principal do relatório
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' Prints as many rows as fit on one page, starting after lIndexDados. When the data ends,
        ' it also prints the last subtotal and the grand total, or defers the total to the next
        ' page.
        Dim I As Short

        If lImprimeDados Then
            ' The column header is repeated at the top of every page that still has rows to print.
            ImprimeDados(Rel, True, 0)

            For I = lIndexDados + 1 To dataView.Count - 1
                lIndexDados = I

                If rbtDetalhado.Checked Then
                    ' Rows arrive grouped by supplier, so a change of code closes the previous
                    ' group. The first row always starts a group because the code was reset to 0,
                    ' but no subtotal line appears because the subtotal is still 0. A subtotal
                    ' line is drawn only when the subtotal is above 0.
                    If lCodigoFornecedor <> dataView.Item(I).Item("Codigo_Fornecedor") Then
                        If lSubTotal > 0 Then
                            ImprimeDados(Rel, False, -1)
                        End If
                        lSubTotalQuantidade = 0
                        lSubTotal = 0
                        lCodigoFornecedor = dataView.Item(I).Item("Codigo_Fornecedor")
                    End If
                End If

                ImprimeDados(Rel, False, I)

                ' Sums are added after the row is drawn, and the subtotal is not reset at a page
                ' break, so a group split across pages still subtotals all its rows.
                lSubTotalQuantidade += dataView.Item(I).Item("Qtd")
                lSubTotal += dataView.Item(I).Item("Total")

                lTotalQuantidade += dataView.Item(I).Item("Qtd")
                lTotal += dataView.Item(I).Item("Total")

                ' Checked after each row. With no subtotal lines, a page holds 47 rows: the header
                ' leaves lLinha at 25, and 25 + 5 × 47 = 260 is the first value over 255.
                If lLinha > 255 Then
                    If lIndexDados < dataView.Count Then

                        lMaisPagina = True
                        ' Leaving here skips the subtotal and total below, so the next page
                        ' resumes at lIndexDados + 1.
                        Exit Sub
                    End If
                End If

            Next

            ' Reached only when the loop ran to its end. If the last row filled the page, the
            ' early exit left this for the next page, where the loop runs zero times and this line
            ' then marks the data as done.
            If lIndexDados = dataView.Count - 1 Then
                lImprimeDados = False
            End If

        End If

        ' Closes the final group, whose subtotal has not been printed yet.
        If rbtDetalhado.Checked Then
            If lSubTotal > 0 Then
                ImprimeDados(Rel, False, -1)
            End If
        End If

        ' A full page defers the total by asking for another page. Otherwise the total is drawn
        ' here and ImprimeTotal clears lMaisPagina.
        If lLinha > 255 Then
            lMaisPagina = True
            lImprimeTotal = True
        Else
            ImprimeTotal(Rel)
        End If

    End Sub

    'Efetua loop do relatório
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' Runs once per page from the PrintPage event. It decides the page's content from the
        ' fields left by the previous call and sets HasMorePages from them.
        Dim lMargemSuperior As Single    'Margem superior da página
        Dim lMargemEsquerda As Single    'Margem esquerda da página
        Dim y As Single                  'Altura de impressão do texto
        ' Must come first, because every ImprimeTexto call below draws through lE.Graphics.
        lE = Rel

        lMargemEsquerda = Rel.MarginBounds.Left
        y = FontTitulo.GetHeight(Rel.Graphics)

        With Rel.Graphics
            ' Switches all coordinates and the pen width to millimetres.
            .PageUnit = Drawing.GraphicsUnit.Millimeter

            'Setar pena com a espessura quando necessário
            lPenaDesenho.Width = 0.3

            'Resgata altura da primeira linha, comecando com a margem de 3mm
            lMargemSuperior = lMargemS + 3
            lMargemEsquerda = lMargemE + 3


            ' Every page, including one that holds only a deferred total, starts with the header
            ' and a new page number.
            ImprimeCabecalho(Rel)

            ' A deferred total is printed before any data; by then lImprimeDados is already False,
            ' so LoopDados is skipped.
            If lImprimeTotal Then
                ImprimeTotal(Rel)
            End If

            If lImprimeDados Then
                LoopDados(Rel)
            End If

            Rel.HasMorePages = False

            If lFimImpDados And Not lContinuaDados Then
                'Não imprimir mais dados e não vai ter continuação de fechamento - deu tudo certo
                Call ZeraVariaveis()
            End If

            'Verfica se existe mais páginas
            Rel.HasMorePages = lMaisPagina
            ' After the last page the state goes back to its start values, so printing the same
            ' document again from the preview begins at row 0 and page 1.
            If lMaisPagina = False Then
                'Não existe mais páginas, zerar variáveis
                Call ZeraVariaveis()
            End If
            lE = Rel
        End With
    End Sub

    ''' <summary>
    ''' Fills the supplier combo for the current company, sorted by name. Each item carries the
    ''' supplier code as its value.
    ''' </summary>
    Private Sub PreencheCboFornecedor()
        Dim I As Short

        cboFornecedor.Items.Clear()
        ' The first entry, with value 0, stands for all suppliers.
        cboFornecedor.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os Fornecedores", 0))

        dsTabela = Fornecedor.MontaDS("SELECT Codigo, Nome FROM Fornecedor" & _
                                 " WHERE Empresa = " & gEmpresa & _
                                 " ORDER BY Nome")

        dataView = dsTabela.Tables(0).DefaultView

        For I = 0 To dataView.Count - 1
            cboFornecedor.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(dataView.Item(I).Item("Nome"), dataView.Item(I).Item("Codigo")))
        Next
        ' Starts with all suppliers selected, so the combo is never left without a selection after
        ' loading.
        cboFornecedor.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Wires LoopRelatorio to a new PrintDocument and shows it in a maximized preview at 100 %
    ''' zoom.
    ''' </summary>
    Private Sub Relatorio()
        Dim PD As System.Windows.Forms.PrintPreviewDialog
        Dim PrintDoc As New System.Drawing.Printing.PrintDocument
        AddHandler PrintDoc.PrintPage, AddressOf LoopRelatorio
        PD = New PrintPreviewDialog

        With PD
            .Document = PrintDoc
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "RELAÇÃO DE DESPESAS POR FORNECEDOR"
            ' ShowDialog blocks until the preview closes, so both objects can be disposed right
            ' after.
            .ShowDialog()
        End With
        PD.Dispose()
        PrintDoc.Dispose()

    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure: it shows a message, focuses the
    ''' field and returns False.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        'Validando dados do formulário
        ValidaCampos = False

        If IsDate(txtDataEmissao.Text) = False Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function
        End If

        If IsDate(txtDataInicial.Text) = False Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        If IsDate(txtDataFinal.Text) = False Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        Else
            ' An equal start and end date is accepted; only a start after the end is rejected.
            If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
                MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDataFinal.Focus()
                Exit Function
            End If
        End If

        If cboFornecedor.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um fornecedor.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFornecedor.Focus()
            Exit Function
        End If

        ValidaCampos = True

    End Function

    ''' <summary>
    ''' Puts the paging state back to its start values. It must run before the preview opens,
    ''' because LoopRelatorio relies on lIndexDados being -1 and lImprimeDados being True.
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
        lCodigoFornecedor = 0
        lSubTotalQuantidade = 0
        lSubTotal = 0
        lTotalQuantidade = 0
        lTotal = 0
    End Sub

#End Region

    ''' <summary>
    ''' Validates the inputs, writes an audit record with the chosen filters, builds the summary or
    ''' detailed query, and opens the preview only when it returns rows.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Dim pCampoData As String

        If ValidaCampos() Then

            GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & _
                        " Dt.Final: " & txtDataFinal.Text & _
                        " Fornecedor: " & cboFornecedor.Text)


            lCodigoFornecedor = 0
            ' The supplier is found by the combo's text, not by the item's stored code. If no
            ' supplier has that name, the code stays 0 and no supplier filter is added.
            If Fornecedor.LocalizarNome(gEmpresa, cboFornecedor.Text) Then
                lCodigoFornecedor = Fornecedor.Codigo
            End If

            'Monta SQL com dados preenchidos
            If rbtDataVencimento.Checked Then
                ' The chosen date field drives the query filter, the date column and the header
                ' label.
                pCampoData = "Data_Vencimento"
                lTipoData = "VENCIMENTO"
            Else
                pCampoData = "Data_Pagamento"
                lTipoData = "PAGAMENTO"
            End If

            lInicioImpDados = True

            ' The summary query groups by supplier. Total sums Valor_Pagamento, Qtd uses SUM(1) to
            ' count the payments, and the lines are ordered by supplier code.
            If rbtResumido.Checked Then
                'Resumido por fornecedor
                lSQl = "SELECT Codigo_Fornecedor, SUM(Valor_Pagamento) AS Total, SUM(1) AS Qtd"
                lSQl = lSQl & "  FROM Baixa_Pagar"

                lSQl = lSQl & " WHERE Empresa = " & gEmpresa
                ' Both bounds are inclusive and are formatted by preparaData before being joined
                ' into the SQL text.
                lSQl = lSQl & "   AND " & pCampoData & " >= " & preparaData(txtDataInicial.Text)
                lSQl = lSQl & "   AND " & pCampoData & " <= " & preparaData(txtDataFinal.Text)

                If lCodigoFornecedor > 0 Then
                    lSQl = lSQl & "   AND Codigo_Fornecedor = " & lCodigoFornecedor
                End If

                lSQl = lSQl & " GROUP BY Codigo_Fornecedor"
                lSQl = lSQl & " ORDER BY Codigo_Fornecedor"

            Else
                'Detalhado por fornecedor
                lSQl = "SELECT " & pCampoData & " AS Data, Codigo_Fornecedor, Valor_Pagamento AS Total, 1 AS Qtd, "
                ' The detailed query returns one line per payment with Qtd fixed at 1, so the
                ' running sums in LoopDados count payments.
                lSQl = lSQl & "[Tipo de Baixa], Numero_Documento, Complemento, Data_Vencimento, Data_Pagamento, "
                lSQl = lSQl & "[Numero do Movimento do Caixa]"
                lSQl = lSQl & "  FROM Baixa_Pagar"

                lSQl = lSQl & " WHERE Empresa = " & gEmpresa
                lSQl = lSQl & "   AND " & pCampoData & " >= " & preparaData(txtDataInicial.Text)
                lSQl = lSQl & "   AND " & pCampoData & " <= " & preparaData(txtDataFinal.Text)

                If lCodigoFornecedor > 0 Then
                    lSQl = lSQl & "   AND Codigo_Fornecedor = " & lCodigoFornecedor
                End If

                ' Ordering by supplier name, then date, keeps each supplier's rows together, which
                ' the group breaks in LoopDados depend on.
                lSQl = lSQl & " ORDER BY Nome_Fornecedor, " & pCampoData

            End If

            dsTabela = Fornecedor.MontaDS(lSQl)

            dataView = dsTabela.Tables(0).DefaultView

            ' With no rows, only a message is shown and no preview opens.
            If dataView.Count > 0 Then
                Call ZeraVariaveis()
                Relatorio()
            Else
                MessageBox.Show("Não existe despesas no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

    End Sub

    Private Sub cboFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFornecedor.KeyPress
        Dim keyascii As Short
        keyascii = Asc(e.KeyChar)

        ' Enter moves focus to the print button and the key is swallowed.
        If keyascii = 13 Then
            keyascii = 0
            btnImprimir.Focus()
        End If

        If keyascii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter

        ' The date is unmasked for editing, and its first four characters are selected so typing
        ' replaces them.
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)

        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4

    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress

        Dim keyascii As Short
        keyascii = Asc(e.KeyChar)


        ' Enter moves to the next field in the chain: emission, initial, final, supplier, then
        ' print.
        If keyascii = 13 Then
            keyascii = 0
            txtDataInicial.Focus()
        End If

        ' The key is swallowed whenever keyascii is 0 after this call, so a zero left by
        ' ValidaInteiro blocks the character.
        ValidaInteiro(keyascii)

        If keyascii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave

        ' The date is masked again on leaving; ValidaCampos later checks the masked text with
        ' IsDate.
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)

    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter

        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)

        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4

    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress

        Dim keyascii As Short
        keyascii = Asc(e.KeyChar)


        If keyascii = 13 Then
            keyascii = 0
            ' Enter moves on to the final date.
            txtDataFinal.Focus()
        End If

        ValidaInteiro(keyascii)

        If keyascii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave

        ' The date is masked again on leaving, the same as the emission date.
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)

    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter

        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)

        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4

    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress

        Dim keyascii As Short
        keyascii = Asc(e.KeyChar)


        If keyascii = 13 Then
            keyascii = 0
            ' Enter moves on to the supplier combo, whose own Enter handler leads to the print
            ' button.
            cboFornecedor.Focus()
        End If

        ValidaInteiro(keyascii)

        If keyascii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave

        ' The date is masked again on leaving, so the header and the query read the masked form.
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)

    End Sub

End Class
