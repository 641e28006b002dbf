' Builds and previews a printed monthly gross-revenue report for the current company. It prints
' one row per calendar month with fuel sales, other product sales and their sum, optionally broken
' down into cash, card, fuelling-note and post-dated-cheque shares, then a grand total and a
' signed footer. The print button validates the dates, resets the running state and opens a print
' preview whose PrintPage handler draws the header, the month rows and, when they fit, the totals
' and footer. All text goes through ImprimeTexto, which reads the page graphics stored in lE,
' while lLinha holds the vertical position in millimetres below the top margin and each block
' advances it. Month progress, page count and accumulated totals live in class fields so a page
' break can resume at the next month, and they are cleared only after the last page is drawn.
Option Strict Off
Option Explicit On

Public Class EmissaoFaturamentoBrutoMensal

    ' Codigos
    Private lFlagCadastro As Short

    Private lSQl As String
    ''' <summary>
    ''' Event arguments of the page being drawn; LoopRelatorio sets it before any drawing and
    ''' ImprimeTexto takes its Graphics, so ImprimeTexto can only work during a PrintPage call.
    ''' </summary>
    Private lE As Printing.PrintPageEventArgs

    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold) 'Identifica os tipo de font
    Dim FontMenor As New Font("Verdana", 8) 'Identifica os tipo de font
    Dim FontMenorNegrito As New Font("Verdana", 8, FontStyle.Bold) 'Identifica os tipo de font
    Dim FontNormal As New Font("Verdana", 10) 'Identifica os tipo de font
    Dim FontDados As New Font("Verdana", 9) 'Identifica os tipo de font

    ''' <summary>
    ''' Page geometry in millimetres, matching the Millimeter page unit set in LoopRelatorio:
    ''' content starts 10 mm down and 20 mm in, boxes are 177 mm wide so they end at 197 mm, and 295
    ''' mm is the lowest point content may reach before a new page is requested.
    ''' </summary>
    Dim lMargemS As Single = 10 'Margem de Superior Topo
    Dim lMargemE As Single = 20 'Margem de Esquerda Topo
    Dim lAltura As Single = 295
    Dim lLargura As Single = 177
    ''' <summary>
    ''' Vertical cursor in millimetres below lMargemS; ImprimeCabecalho resets it to 15 on each page
    ''' and every printed block advances it by the height it used.
    ''' </summary>
    Dim lLinha As Single
    ''' <summary>
    ''' Pen for all frames and column rules; its 0.3 width is in page units, so 0.3 mm once the page
    ''' unit is millimetres.
    ''' </summary>
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Page number shown in the header; incremented once per page and reset only by ZeraVariaveis.
    ''' </summary>
    Dim lPagina As Short
    ' Atributos
    Dim lIndexDadosAA As Short

    ''' <summary>
    ''' Running sums over all months printed so far, feeding the TOTAL row.
    ''' </summary>
    Dim lTotalVendaProd As Decimal
    Dim lTotalVendaComb As Decimal
    ''' <summary>
    ''' Bounds of the month being printed; lDataFinal also carries progress across pages and is
    ''' Nothing only before the first month of a report.
    ''' </summary>
    Dim lDataInicial, lDataFinal As Date

    ''' <summary>
    ''' Per-month payment amounts filled by BuscaVendaDetalhada (lSub*) and their running sums over
    ''' the whole report (lTotal*), read only when the detailed option is checked.
    ''' </summary>
    Dim lSubCartao, lSubNotas, lSubPredatado As Decimal
    Dim lTotalCartao, lTotalNotas, lTotalPredatado As Decimal

    Dim dsTabela As New DataSet
    Dim dataView As New DataView

    ''' <summary>
    ''' Company record loaded by ImprimeCabecalho and read again by the footer for city, name and
    ''' CNPJ.
    ''' </summary>
    Dim Empresa As New CadastroDll.cEmpresa
    ''' <summary>
    ''' Data-access objects; MovimentoAfericao also serves as the runner for the raw SQL built in
    ''' BuscaVendaDetalhada.
    ''' </summary>
    Dim MovimentoAfericao As New CadastroDll.cMovimentoAfericao
    Dim MovimentoBomba As New CadastroDll.cMovimentoBomba
    Dim MovimentoLubrificante As New CadastroDll.cMovimentoLubrificante

#Region "Eventos"

    ''' <summary>
    ''' Records entry in the audit log, points the pump and calibration objects at the LMC tables
    ''' for the L.M.C. user name, and pre-fills the period from the first day of yesterday's month
    ''' up to yesterday.
    ''' </summary>
    Private Sub EmissaoFaturamentoBrutoMensal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GravaAuditoria(Auditoria.eEvento.flagAcesso, Me.Name, EventosAuditoria.evEntrada, "")
        If gNomeUsuario = "L.M.C." Then
            MovimentoAfericao.NomeTabela = "Movimento_Afericao_LMC"
            MovimentoBomba.NomeTabela = "Movimento_Bomba_LMC"
        Else
            MovimentoAfericao.NomeTabela = "Movimento_Afericao"
            MovimentoBomba.NomeTabela = "Movimento_Bomba"
        End If
        txtDataEmissao.Text = fMascaraData(Now())
        Dim lDataInicial As String
        ' Mid overwrites the first two characters with 01, giving the first day of the same month
        ' as long as the date text starts with the two-digit day; for example, yesterday being day
        ' 17 yields day 01 of that month.
        lDataInicial = fMascaraData(Today.Date.AddDays(-1))
        Mid(lDataInicial, 1, 2) = "01"
        txtDataInicial.Text = fMascaraData(lDataInicial)
        txtDataFinal.Text = fMascaraData(Today.Date.AddDays(-1))
        btnImprimir.Focus()
    End Sub

    ''' <summary>
    ''' Writes the exit audit record through Finaliza when the form closes.
    ''' </summary>
    Private Sub EmissaoFaturamentoBrutoMensal_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
#End Region

#Region " Funções e Sub Prienvadas "

    ''' <summary>
    ''' Checks the three date boxes in order and stops at the first problem, showing a message and
    ''' moving focus to that box; equal start and end dates are accepted, and only a fully valid set
    ''' returns True.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim lValido As Boolean

        lValido = False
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
        Else
            lValido = True
        End If

        ValidaCampos = lValido
    End Function

    ''' <summary>
    ''' Fills the per-month payment subtotals for the given period and adds the same amounts to the
    ''' report-wide totals. Each category sums two tables, the Baixa_ one and the Movimento_ one,
    ''' and each query returns one row whose Total is DBNull when nothing matches, which is why
    ''' every addition is guarded.
    ''' </summary>
    Private Sub BuscaVendaDetalhada(ByVal pDataInicial As Date, ByVal pDatafinal As Date)
        ' Reset per month so a month with no card movement shows zero instead of the previous
        ' month's amount.
        lSubCartao = 0
        lSQl = ""
        lSQl = lSQl & "SELECT SUM(Valor) AS Total "
        lSQl = lSQl & "  FROM Baixa_Cartao_Credito"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & "   AND [Data de Emissao] >= " & preparaData(pDataInicial)
        lSQl = lSQl & "   AND [Data de Emissao] <= " & preparaData(pDatafinal)
        ' Only cards whose Cartao_Credito row has more than three days of term are counted;
        ' amounts on shorter-term cards stay inside the cash figure that ImprimeDados derives.
        lSQl = lSQl & "   AND [Codigo do Cartao] In "
        lSQl = lSQl & "    ("
        lSQl = lSQl & "     SELECT Codigo"
        lSQl = lSQl & "       FROM Cartao_Credito"
        lSQl = lSQl & "      WHERE [Dias de Prazo] > 3"
        lSQl = lSQl & "    )"

        ' Executed through MontaDS of the calibration object; an aggregate without GROUP BY yields
        ' a single row, read at index 0.
        dataView = MovimentoAfericao.MontaDS(lSQl).Tables(0).DefaultView
        If Not IsDBNull(dataView(0)("Total")) Then
            lSubCartao = lSubCartao + dataView(0)("Total")
            lTotalCartao = lTotalCartao + dataView(0)("Total")
        End If

        lSQl = ""
        lSQl = lSQl & "SELECT SUM(Valor) AS Total "
        lSQl = lSQl & "  FROM Movimento_Cartao_Credito"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & "   AND [Data de Emissao] >= " & preparaData(pDataInicial)
        lSQl = lSQl & "   AND [Data de Emissao] <= " & preparaData(pDatafinal)
        lSQl = lSQl & "   AND [Codigo do Cartao] In "
        lSQl = lSQl & "    ("
        lSQl = lSQl & "     SELECT Codigo"
        lSQl = lSQl & "       FROM Cartao_Credito"
        lSQl = lSQl & "      WHERE [Dias de Prazo] > 3"
        lSQl = lSQl & "    )"

        dataView = MovimentoAfericao.MontaDS(lSQl).Tables(0).DefaultView
        If Not IsDBNull(dataView(0)("Total")) Then
            lSubCartao = lSubCartao + dataView(0)("Total")
            lTotalCartao = lTotalCartao + dataView(0)("Total")
        End If


        lSubNotas = 0
        lSQl = ""
        lSQl = lSQl & "SELECT SUM([Valor Total]) AS Total "
        lSQl = lSQl & "  FROM Baixa_Nota_Abastecimento"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        ' Fuelling notes are filtered by the fuelling date rather than by an emission date.
        lSQl = lSQl & "   AND [Data do Abastecimento] >= " & preparaData(pDataInicial)
        lSQl = lSQl & "   AND [Data do Abastecimento] <= " & preparaData(pDatafinal)

        dataView = MovimentoAfericao.MontaDS(lSQl).Tables(0).DefaultView
        If Not IsDBNull(dataView(0)("Total")) Then
            lSubNotas = lSubNotas + dataView(0)("Total")
            lTotalNotas = lTotalNotas + dataView(0)("Total")
        End If

        lSQl = ""
        lSQl = lSQl & "SELECT SUM([Valor Total]) AS Total "
        lSQl = lSQl & "  FROM Movimento_Nota_Abastecimento"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & "   AND [Data do Abastecimento] >= " & preparaData(pDataInicial)
        lSQl = lSQl & "   AND [Data do Abastecimento] <= " & preparaData(pDatafinal)

        dataView = MovimentoAfericao.MontaDS(lSQl).Tables(0).DefaultView
        If Not IsDBNull(dataView(0)("Total")) Then
            lSubNotas = lSubNotas + dataView(0)("Total")
            lTotalNotas = lTotalNotas + dataView(0)("Total")
        End If

        lSubPredatado = 0
        lSQl = ""
        lSQl = lSQl & "SELECT SUM(Valor) AS Total "
        lSQl = lSQl & "  FROM Baixa_Cheque"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & "   AND [Data de Emissao] >= " & preparaData(pDataInicial)
        lSQl = lSQl & "   AND [Data de Emissao] <= " & preparaData(pDatafinal)
        ' A cheque counts as post-dated when its emission and due dates differ; same-day cheques
        ' remain in the cash figure.
        lSQl = lSQl & "   AND [Data de Emissao] <> [Data do Vencimento]"

        dataView = MovimentoAfericao.MontaDS(lSQl).Tables(0).DefaultView
        If Not IsDBNull(dataView(0)("Total")) Then
            lSubPredatado = lSubPredatado + dataView(0)("Total")
            lTotalPredatado = lTotalPredatado + dataView(0)("Total")
        End If

        lSQl = ""
        lSQl = lSQl & "SELECT SUM(Valor) AS Total "
        lSQl = lSQl & "  FROM Movimento_Cheque"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & "   AND [Data de Emissao] >= " & preparaData(pDataInicial)
        lSQl = lSQl & "   AND [Data de Emissao] <= " & preparaData(pDatafinal)
        lSQl = lSQl & "   AND [Data de Emissao] <> [Data do Vencimento]"

        dataView = MovimentoAfericao.MontaDS(lSQl).Tables(0).DefaultView
        If Not IsDBNull(dataView(0)("Total")) Then
            lSubPredatado = lSubPredatado + dataView(0)("Total")
            lTotalPredatado = lTotalPredatado + dataView(0)("Total")
        End If
    End Sub


    Private Sub Finaliza()
        Call GravaAuditoria(Auditoria.eEvento.flagAcesso, Me.Name, EventosAuditoria.evSaida, "")
    End Sub

#Region "MONTAGEM DA TELA DE IMPRESSÂO"


    ''' <summary>
    ''' Draws the closing block: place and date on the right, a signature line, company name and
    ''' formatted CNPJ centred, and a frame around it all. It uses 50 mm of cursor (15+15+5+5+10),
    ''' the amount LoopDados reserves for it, and relies on Empresa having been loaded by
    ''' ImprimeCabecalho on the same page.
    ''' </summary>
    Private Sub ImprimeRodape(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lVendaAVista, lVendaTotal, lVendaProduto, lPercCartao As Decimal
        Dim lChave As Decimal

        lVendaProduto = 0
        lPercCartao = 0

        With Rel.Graphics
            lChave = lLinha
            lLinha = lLinha + 15


            ' The place-and-date line uses the machine's current date, not the emission date typed
            ' on the form, with the month written out by ConverteMesExtenso.
            ImprimeTexto(Empresa.Cidade.Trim & ", " & Now.Date.Day & " de " & ConverteMesExtenso(Now.Date.Month) & " de " & Now.Date.Year, FontTitulo, lMargemE + 1, lMargemE + lLargura - 1, lMargemS + lLinha, "D")
            lLinha = lLinha + 15

            ImprimeTexto("____________________________________________", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + lLinha, "C")
            lLinha = lLinha + 5

            ImprimeTexto(Empresa.Nome, FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + lLinha, "C")
            lLinha = lLinha + 5

            ImprimeTexto(fMascaraCNPJ(Empresa.CGC), FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + lLinha, "C")
            lLinha = lLinha + 10

            ' The frame starts at the cursor saved in lChave and is as tall as the cursor moved,
            ' so it grows with the block's content.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lChave, lLargura, lLinha - lChave)
        End With
    End Sub

    ''' <summary>
    ''' Draws one line of text across the span pXI to pXF with its bottom edge at pYF. The rectangle
    ''' starts one font height plus 0.3 above pYF and is one font height plus 0.5 tall, so it ends
    ''' 0.2 below pYF; with the Millimeter page unit GetHeight returns millimetres. pPosicao picks C
    ''' centred, E left or D right; any other value keeps the StringFormat default, which is left.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, _
                             ByVal pFont As Font, _
                             ByVal pXI As Single, _
                             ByVal pXF As Single, _
                             ByVal pYF As Single, _
                             ByVal pPosicao As String)
        Dim StrFmt As New StringFormat '// Definição do formato da String
        Dim rect As New RectangleF '// Definição do retângulo de desenho

        rect.X = pXI
        rect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        ' The expression reduces to the font height plus 0.5.
        rect.Height = (pYF - (pYF - pFont.GetHeight(lE.Graphics))) + 0.5
        rect.Width = pXF - pXI

        Select Case pPosicao
            Case "C"
                '// atrubuição do alinhamento Centralizado
                StrFmt.Alignment = StringAlignment.Center
            Case "E"
                '// atrubuição do alinhamento Esquerda
                StrFmt.Alignment = StringAlignment.Near
            Case "D"
                '// atrubuição do alinhamento Direita
                StrFmt.Alignment = StringAlignment.Far
        End Select

        '// atrubuição do alinhamento vertical como centralizado
        StrFmt.LineAlignment = StringAlignment.Center

        '// desenho com texto no dispositivo
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, rect, StrFmt)

    End Sub

    ''' <summary>
    ''' Draws the 15 mm top box with company, city, emission date, title, page number, reference
    ''' period and CNPJ, and places the cursor just below it. It runs at the start of every page, so
    ''' this is where the page count grows and where Empresa is looked up.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15
        End With

        ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        ImprimeTexto("FATURAMENTO BRUTO MENSAL", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        lPagina = lPagina + 1
        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        ' Only the month and year of each typed date are shown, since rows always cover whole
        ' months.
        ImprimeTexto("REFERÊNCIA: " & ConverteMesExtenso(CDate(txtDataInicial.Text).Month) & "/" & Format(CDate(txtDataInicial.Text), "yyyy") & " À " & ConverteMesExtenso(CDate(txtDataFinal.Text).Month) & "/" & Format(CDate(txtDataFinal.Text), "yyyy"), FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        ' A failed lookup blanks only the CNPJ; the footer still reads city and name from the same
        ' object.
        If Not Empresa.LocalizarCodigo(gEmpresa) Then
            Empresa.CGC = ""
        End If
        ImprimeTexto("CNPJ: " & fMascaraCNPJ(Empresa.CGC), FontTitulo, lMargemE + 10, lMargemE + lLargura, lMargemS + 15, "D")
    End Sub

    ''' <summary>
    ''' Prints the column heading, then one block per calendar month from the start date onward,
    ''' setting HasMorePages and returning when the next block would pass lAltura. Since lDataFinal
    ''' survives between PrintPage calls, the next page repeats the heading and resumes with the
    ''' following month; once all months are done it prints the total and footer, deferring them to
    ''' a new page when there is too little room.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lDia As Short
        Dim lDataInicial As String
        Dim lDataAtual As Date

        lDataInicial = CDate(txtDataInicial.Text)

        ' The heading is reprinted at the top of every page and takes 10 mm.
        ImprimeDados(Rel, True)

        lDataAtual = CDate(txtDataInicial.Text)
        ' A new page goes on from the month after the last one printed.
        If Me.lDataFinal <> Nothing Then lDataAtual = Me.lDataFinal.AddDays(1)
        Do While lDataAtual <= CDate(txtDataFinal.Text)
            ' A month takes up to 25 mm with the split; without room it goes to the next page.
            If lMargemS + lLinha + 25 > lAltura Then
                Rel.HasMorePages = True
                Exit Sub
            End If
            ' Assigning the Date to a String gives its text; writing 01 into the first two
            ' characters gives the month's first day, assuming the text begins with the day. Each
            ' row therefore spans a whole calendar month even when the typed dates fall mid-month.
            lDataInicial = lDataAtual
            Mid(lDataInicial, 1, 2) = "01"
            Me.lDataInicial = CDate(lDataInicial)

            ' To find the month's last day the day becomes 33 and is lowered until the text is a
            ' valid date: a 30-day month tries 33, 32 and 31, then accepts 30. lDia never goes
            ' below 28, so CStr always gives two digits that exactly refill the two replaced
            ' characters.
            Mid(lDataInicial, 1, 2) = "33"
            Do While IsDate(lDataInicial) = False
                lDia = Val(Mid(lDataInicial, 1, 2))
                lDia = lDia - 1
                Mid(lDataInicial, 1, 2) = CStr(lDia)
            Loop
            Me.lDataFinal = CDate(lDataInicial)

            ' The next pass starts on the first day of the following month; the loop stops once
            ' that day is after the typed end date, so the last month printed is the one
            ' containing the end date.
            lDataAtual = Me.lDataFinal
            lDataAtual = lDataAtual.AddDays(1)

            ' Subtotals must be fetched before ImprimeDados reads them; with the option off they
            ' keep the zeros set by ZeraVariaveis and are not used.
            If chkVendaDetalhada.Checked Then
                BuscaVendaDetalhada(Me.lDataInicial, Me.lDataFinal)
            End If
            ImprimeDados(Rel, False)

        Loop

        ' The total (up to 25 mm) and the footer (50 mm) go to the next page when they do not fit.
        If lMargemS + lLinha + 75 > lAltura Then
            Rel.HasMorePages = True
            Exit Sub
        End If
        ImprimeTotal(Rel)

        ImprimeRodape(Rel)
    End Sub

    ''' <summary>
    ''' Draws either the two-row column heading (pCabecalho True, 10 mm) or one month block for
    ''' Me.lDataInicial to Me.lDataFinal, framed by a box with column rules at 57, 97 and 137 mm
    ''' from the left margin. A month block is the month row, preceded by breakdown rows when the
    ''' detailed option is on, and it adds its amounts to the report totals.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pCabecalho As Boolean)
        Dim lVendaAVista, lPercentual, lVendaCombustivel As Decimal
        Dim lAlturaQuadro As Decimal = 5
        ' Top of this block, kept so the frame and rules can be drawn after the cursor has moved
        ' through the breakdown rows.
        Dim lChave As Decimal = lLinha
        Dim lVendaProduto, lTotalVenda As Decimal
        lVendaProduto = 0
        lTotalVenda = 0

        With Rel.Graphics
            If pCabecalho Then
                lAlturaQuadro = 10
                ImprimeTexto("Mês/Ano", FontMenor, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                ImprimeTexto("Combustíveis", FontMenor, lMargemE + 57, lMargemE + 97, lMargemS + lLinha + 5, "C")

                ImprimeTexto("Demais", FontMenor, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Total", FontMenor, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Produtos", FontMenor, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 10, "C")
            Else
                ' Fuel revenue is the pump sales total minus the calibration object's
                ' TotalVendaData over the same period, both called with the same trailing
                ' arguments 1 and 9.
                lVendaCombustivel = MovimentoBomba.TotalValorVendaPeriodo(gEmpresa, Me.lDataInicial, Me.lDataFinal, "", 1, 9)
                lVendaCombustivel = lVendaCombustivel - MovimentoAfericao.TotalVendaData(gEmpresa, "", Me.lDataInicial, Me.lDataFinal, 1, 9)

                ' Other products come from the lubricant object's TotalGrupoValor for the same
                ' period.
                lVendaProduto = MovimentoLubrificante.TotalGrupoValor(gEmpresa, Me.lDataInicial, Me.lDataFinal, 0, 1, 9)
                lTotalVendaComb = lTotalVendaComb + lVendaCombustivel
                lTotalVendaProd = lTotalVendaProd + lVendaProduto

                ' The breakdown needs positive revenue because every share divides by fuel plus
                ' products; at zero or below only the month row is printed.
                If chkVendaDetalhada.Checked And (lVendaCombustivel + lVendaProduto) > 0 Then

                    ' Cash is what remains after cards, fuelling notes and post-dated cheques.
                    ' Example: fuel 8,000 and products 2,000 with cards 3,000 and notes 1,000 give
                    ' cash 6,000 at 60.00%, cards 30.00% and notes 10.00%, and no cheque line
                    ' since its amount is zero.
                    lVendaAVista = (lVendaCombustivel + lVendaProduto) - (lSubCartao + lSubNotas + lSubPredatado)
                    lPercentual = lVendaAVista * 100 / (lVendaCombustivel + lVendaProduto)

                    ' Each breakdown row is drawn at the current cursor and pushes both the cursor
                    ' and the frame height down 5 mm, so the month row ends up beneath them.
                    ImprimeTexto("Venda A Vista", FontMenor, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenor, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lVendaAVista, 2), FontMenor, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    lLinha = lLinha + 5
                    lAlturaQuadro = lAlturaQuadro + 5
                    If lSubCartao > 0 Then

                        lPercentual = lSubCartao * 100 / (lVendaCombustivel + lVendaProduto)

                        ImprimeTexto("Cartao de Credito", FontMenor, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenor, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lSubCartao, 2), FontMenor, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                        lLinha = lLinha + 5
                        lAlturaQuadro = lAlturaQuadro + 5
                    End If
                    If lSubNotas > 0 Then
                        lPercentual = lSubNotas * 100 / (lVendaCombustivel + lVendaProduto)
                        ImprimeTexto("Notas de Abastecimento", FontMenor, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenor, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lSubNotas, 2), FontMenor, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                        lLinha = lLinha + 5
                        lAlturaQuadro = lAlturaQuadro + 5
                    End If
                    If lSubPredatado > 0 Then
                        lPercentual = lSubPredatado * 100 / (lVendaCombustivel + lVendaProduto)
                        ImprimeTexto("Cheque Pre-Datado", FontMenor, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenor, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lSubPredatado, 2), FontMenor, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                        lLinha = lLinha + 5
                        lAlturaQuadro = lAlturaQuadro + 5
                    End If

                End If

                ' The month row sits at the bottom of the block, after any breakdown rows.
                ImprimeTexto(ConverteMesExtenso(Me.lDataInicial.Month) & "/" & Format(Me.lDataInicial, "yyyy"), FontMenor, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                ImprimeTexto(FormatNumber(lVendaCombustivel, 2), FontMenor, lMargemE + 57, lMargemE + 97, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lVendaProduto, 2), FontMenor, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lVendaCombustivel + lVendaProduto, 2), FontMenor, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
            End If

            ' Frame and rules run from lChave down the accumulated height, enclosing the heading
            ' or the breakdown plus month row.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lChave, lLargura, lAlturaQuadro)
            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lChave, lMargemE + 57, lMargemS + lChave + lAlturaQuadro)
            .DrawLine(lPenaDesenho, lMargemE + 97, lMargemS + lChave, lMargemE + 97, lMargemS + lChave + lAlturaQuadro)
            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lChave, lMargemE + 137, lMargemS + lChave + lAlturaQuadro)
            ' Moves past the last 5 mm row; the heading adds a further 5 to clear its second line,
            ' matching its 10 mm frame.
            lLinha = lLinha + 5

            If pCabecalho Then
                lLinha = lLinha + 5
            End If
        End With
    End Sub

    ''' <summary>
    ''' Prints the grand total block like a month block, in bold and from the running totals, with
    ''' TOTAL in place of the month. Example: months of 10,000 and 5,000 revenue with card totals
    ''' 3,000 and 1,000 give cash 11,000 at 73.33% and cards 4,000 at 26.67%.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lVendaAVista, lPercentual As Decimal
        Dim lAlturaQuadro As Decimal
        Dim lChave As Decimal = lLinha
        Dim lTotal As Decimal = 0
        lAlturaQuadro = 5

        With Rel.Graphics
            ' Guarded like the month breakdown, so the shares are computed only over a positive
            ' revenue base.
            If chkVendaDetalhada.Checked And (lTotalVendaComb + lTotalVendaProd > 0) Then

                lTotal = (lTotalVendaComb + lTotalVendaProd) - (lTotalCartao + lTotalNotas + lTotalPredatado)

                lPercentual = lTotal * 100 / (lTotalVendaComb + lTotalVendaProd)

                ImprimeTexto("Venda A Vista", FontMenorNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenorNegrito, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lTotal, 2), FontMenorNegrito, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                lLinha = lLinha + 5
                lAlturaQuadro = lAlturaQuadro + 5
                If lTotalCartao > 0 Then

                    lPercentual = lTotalCartao * 100 / (lTotalVendaComb + lTotalVendaProd)

                    ImprimeTexto("Cartao de Credito", FontMenorNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenorNegrito, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lTotalCartao, 2), FontMenorNegrito, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    lLinha = lLinha + 5
                    lAlturaQuadro = lAlturaQuadro + 5
                End If
                If lTotalNotas > 0 Then
                    lPercentual = lTotalNotas * 100 / (lTotalVendaComb + lTotalVendaProd)
                    ImprimeTexto("Notas de Abastecimento", FontMenorNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenorNegrito, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lTotalNotas, 2), FontMenorNegrito, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    lLinha = lLinha + 5
                    lAlturaQuadro = lAlturaQuadro + 5
                End If
                If lTotalPredatado > 0 Then
                    lPercentual = lTotalPredatado * 100 / (lTotalVendaComb + lTotalVendaProd)
                    ImprimeTexto("Cheque Pre-Datado", FontMenorNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenorNegrito, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(FormatNumber(lTotalPredatado, 2), FontMenorNegrito, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    lLinha = lLinha + 5
                    lAlturaQuadro = lAlturaQuadro + 5
                End If
            End If
            ImprimeTexto("TOTAL", FontMenorNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "C")
            ImprimeTexto(FormatNumber(lTotalVendaComb, 2), FontMenorNegrito, lMargemE + 57, lMargemE + 97, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalVendaProd, 2), FontMenorNegrito, lMargemE + 97, lMargemE + 137, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalVendaComb + lTotalVendaProd, 2), FontMenorNegrito, lMargemE + 137, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lChave, lLargura, lAlturaQuadro)
            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lChave, lMargemE + 57, lMargemS + lChave + lAlturaQuadro)
            .DrawLine(lPenaDesenho, lMargemE + 97, lMargemS + lChave, lMargemE + 97, lMargemS + lChave + lAlturaQuadro)
            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lChave, lMargemE + 137, lMargemS + lChave + lAlturaQuadro)
            lLinha = lLinha + 5
        End With
    End Sub

#End Region

#Region "Imprimir"

    ''' <summary>
    ''' Wires LoopRelatorio to a new PrintDocument and shows it in a maximised preview at 100% zoom;
    ''' ShowDialog blocks until the preview closes, and then both objects are disposed. The preview
    ''' renders pages by calling PrintPage repeatedly, and printing from it runs the whole sequence
    ''' again, which is why the state is reset after the last page.
    ''' </summary>
    Private Sub Relatorio()
        Dim lPreview As PrintPreviewDialog
        Dim lDoc As New System.Drawing.Printing.PrintDocument

        AddHandler lDoc.PrintPage, AddressOf LoopRelatorio
        lPreview = New PrintPreviewDialog

        With lPreview
            .Document = lDoc
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Faturamento Bruto Mensal"
            .ShowDialog()
        End With
        lPreview.Dispose()
        lDoc.Dispose()

    End Sub

    ''' <summary>
    ''' Handles one page: stores the event arguments for ImprimeTexto, switches to millimetres,
    ''' draws the header and lets LoopDados fill the page. State is reset only when no further page
    ''' is requested, so a later rendering of the same document starts again at the first month and
    ''' page 1.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lTamanho As Single
        Dim lMargemMaxY As Single

        lE = Rel

        Dim lMargemMaxX As Single = Rel.MarginBounds.Left
        lTamanho = FontTitulo.GetHeight(Rel.Graphics)

        With Rel.Graphics
            ' Must be set before any drawing, since all margins, widths and font heights are then
            ' measured in millimetres.
            .PageUnit = GraphicsUnit.Millimeter '// medida em milímetro
            lPenaDesenho.Width = 0.3 '// definição da espessura da linha da caneta

            '// definição das margens do relatório
            lMargemMaxY = lMargemS + 3
            lMargemMaxX = lMargemE + 3

            ImprimeCabecalho(Rel)

            LoopDados(Rel)

            ' LoopDados asks for another page when the rest does not fit on this one.
            If Rel.HasMorePages Then Exit Sub
            Rel.HasMorePages = False

            ZeraVariaveis()

            lE = Rel
        End With

    End Sub

#End Region

    ''' <summary>
    ''' Returns the report to its first-page state; clearing lDataFinal is what makes LoopDados
    ''' start at the typed start date instead of resuming. Called before each report and after its
    ''' last page.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lPagina = 0
        lDataFinal = Nothing
        lTotalVendaComb = 0
        lTotalVendaProd = 0

        lSubCartao = 0
        lSubNotas = 0
        lSubPredatado = 0
        lTotalCartao = 0
        lTotalNotas = 0
        lTotalPredatado = 0
    End Sub

#End Region

    ''' <summary>
    ''' Only valid dates get through; the print is logged with the chosen period before the state is
    ''' reset and the preview opens.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() Then
            Call GravaAuditoria(Auditoria.eEvento.flagAcesso, Me.Name, EventosAuditoria.evImprime, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text)
            ZeraVariaveis()
            Relatorio()
        End If
    End Sub

#Region "Datas"

    ''' <summary>
    ''' On entry the mask is removed and the first four characters are selected, so typing replaces
    ''' them.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter (character 13) moves focus to the start-date box and is swallowed; other keys pass
    ''' through ValidaInteiro, and the key is discarded whenever the code comes back as 0.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim vTecla As Short
        vTecla = Asc(e.KeyChar)
        If vTecla = 13 Then
            vTecla = 0
            txtDataInicial.Focus()
        End If
        ValidaInteiro(vTecla)
        If vTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the date mask on leaving, giving the text that ValidaCampos checks with IsDate.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub

    ''' <summary>
    ''' Same entry handling as the emission box: mask removed, first four characters selected.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Same key handling as the emission box; Enter moves on to the end-date box.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim vTecla As Short
        vTecla = Asc(e.KeyChar)
        If vTecla = 13 Then
            vTecla = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(vTecla)
        If vTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Re-masks the start date, the text LoopDados and the header later convert with CDate.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    ''' <summary>
    ''' Same entry handling as the other two date boxes.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves focus to the print button, so pressing Enter through the three boxes leads
    ''' straight to printing.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim vTecla As Short
        vTecla = Asc(e.KeyChar)
        If vTecla = 13 Then
            vTecla = 0
            btnImprimir.Focus()
        End If
        ValidaInteiro(vTecla)
        If vTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Re-masks the end date, which bounds the month loop in LoopDados.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

#End Region

End Class
