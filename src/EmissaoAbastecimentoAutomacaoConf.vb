' Prints a checking report of pump fills recorded by the automation, with each pump's meter
' readings chained from fill to fill, and ends with a message saying whether the readings are
' consistent. Clicking the print button validates the form and loads fills from
' Movimento_Abastecimento and BaixaAbastecimento into the shared dataView, sorted by Bico, Data
' and Hora. It then opens a print preview whose PrintPage handler, LoopRelatorio, draws one page
' per call. Paging state lives in form fields: lIndexDados, lLinha, lMaisPagina, lImprimeDados,
' lImprimeTotal and the running totals. ZeraVariaveis must reset these before each print run, or a
' run resumes where the last one stopped.
Imports CadastroDLL

Public Class EmissaoAbastecimentoAutomacaoConf

    'Objetos
    Dim FontTitulo As New System.Drawing.Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New System.Drawing.Font("Verdana", 10)
    Dim FontDados As New System.Drawing.Font("Verdana", 8)
    Dim FontDadosNegrito As New System.Drawing.Font("Verdana", 8, FontStyle.Bold)

    Dim lFlagCadastro As Int16
    Dim lSQl As String
    ''' <summary>
    ''' Holds the PrintPage arguments of the page being drawn. ImprimeTexto reads its Graphics, so
    ''' LoopRelatorio must set this before any text is printed.
    ''' </summary>
    Dim lE As System.Drawing.Printing.PrintPageEventArgs
    ''' <summary>
    ''' Top margin, left margin and table width. They are in millimetres, because LoopRelatorio
    ''' switches the page unit to millimetres before drawing.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 5
    Dim lAltura As Single = 285
    Dim lLargura As Single = 197
    ''' <summary>
    ''' Current vertical offset below the top margin, in millimetres. The header sets it to 15, each
    ''' table row adds 5 (the column-header row adds 10), and LoopDados starts a new page once it
    ''' passes 255.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New System.Drawing.Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Incremented once per header, so it numbers the pages of the current run from 1. It is reset
    ''' to 0 by ZeraVariaveis.
    ''' </summary>
    Dim lPagina As Int16
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Index of the last dataView row printed. ZeraVariaveis sets it to -1, so the first page
    ''' starts at row 0, and each later page starts at the row after it.
    ''' </summary>
    Dim lIndexDados As Int16
    Dim lContinuaDados As Boolean
    ''' <summary>
    ''' Becomes PrintPageEventArgs.HasMorePages at the end of each page. LoopDados sets it True on a
    ''' page break, and ImprimeTotal clears it once the grand total has been drawn.
    ''' </summary>
    Dim lMaisPagina As Boolean
    ''' <summary>
    ''' True while rows remain to print. LoopDados sets it False after it prints the last row.
    ''' </summary>
    Dim lImprimeDados As Boolean
    ''' <summary>
    ''' Set when the last row fills the page, so the grand total is drawn by LoopRelatorio right
    ''' under the next page's header.
    ''' </summary>
    Dim lImprimeTotal As Boolean
    Dim lData As Date
    Dim lCodigoBico As Int16
    ''' <summary>
    ''' Running counts and sums over all printed rows. The lSub fields are read by the pI = -1 total
    ''' row of ImprimeDados, and the lTotal fields by ImprimeTotal.
    ''' </summary>
    Dim lSubTotalAbast As Integer
    Dim lSubTotalQuantidade As Decimal
    Dim lSubEntrada As Integer
    Dim lSubTotal As Decimal
    Dim lTotalAbast As Integer
    Dim lTotalQuantidade As Decimal
    Dim lTotalEntrada As Integer
    Dim lTotal As Decimal
    ''' <summary>
    ''' Closing meter reading of the previous row of the same pump. 0 means that no reading is known
    ''' yet, and then BuscaEncerranteInicial is asked for one.
    ''' </summary>
    Dim lEncerranteAnterior As Decimal
    ''' <summary>
    ''' Pump of the previous printed row. It starts at 0, so the first row always looks like a
    ''' change of pump.
    ''' </summary>
    Dim lBicoAnterior As Int16
    ''' <summary>
    ''' Sum of every per-row difference beyond ±0.01. ImprimeTotal prints it, and LoopRelatorio
    ''' tests it to choose the final message.
    ''' </summary>
    Dim lTotalDiferenca As Decimal
    ''' <summary>
    ''' True while the check's message is up, at the end of a print run.
    ''' </summary>
    Dim lAvisando As Boolean


    Dim dsTabela As DataSet = New DataSet
    ''' <summary>
    ''' Shared by the whole form. PreencheCboBico first fills it with the pump list, then
    ''' btnImprimir_Click replaces it with the report rows that every printing method indexes.
    ''' </summary>
    Dim dataView As DataView = New DataView

    Dim Bomba As cBomba = New CadastroDLL.cBomba
    Dim MovimentoAbastecimento As cMovimentoAbastecimento = New cMovimentoAbastecimento
    Dim MovimentoBomba As cMovimentoBomba = New cMovimentoBomba

#Region "Procedimento de Formulário"

    ''' <summary>
    ''' Writes an audit entry, fills the combos, defaults both reference dates to today and the
    ''' emission date to now, and sets the Movimento_Bomba table name that BuscaEncerranteInicial
    ''' relies on.
    ''' </summary>
    Private Sub EmissaoAbastecimentoAutomacaoConf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Grava Auditoria
        GravaAuditoria(1, Me.Name, 1, "")

        'Preenche Combos do Formulário
        PreencheCboBico()
        PreencheCboPeriodo()

        'Mostra dados apresentados nos campos de data
        txtDataEmissao.Text = fMascaraData(Now)
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        'Atribui nome de tabelas
        MovimentoBomba.NomeTabela = "Movimento_Bomba"

        btnImprimir.Focus()

    End Sub

    Private Sub EmissaoAbastecimentoAutomacaoConf_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

#End Region

#Region "Procedimento de Rotina"

    '------------------------------------------------------------------------
    'Sub:       BuscaEncerranteInicial
    'Objetivo:  Garantir o encerrante inicial do primeiro bico
    '------------------------------------------------------------------------
    Private Function BuscaEncerranteInicial(ByVal pBico As Int16, ByVal pI As Int16) As Decimal

        ' Returns the reading the first printed fill of a pump is compared with. It asks
        ' MovimentoBomba for the opening of the report's initial date and initial period, even
        ' when the pump's first row is on a later day. A small gap between that opening and the
        ' fill's own start reading is then replaced by the fill's start reading.
        BuscaEncerranteInicial = 0

        Dim lEncerrante As String
        Dim lValor As Decimal
        Dim lRestoValor As Decimal

        ' The opening value is formatted with eight integer digits and four decimals. Example:
        ' 1234567.891 becomes "01234567.8910".
        lEncerrante = Format(MovimentoBomba.AberturaPrimeiroSubCaixa(gEmpresa, CType(txtDataInicial.Text, Date), Val(cboPeriodoInicial.Text), 1, CType(dataView.Item(pI).Item("Bico"), Int16)), "00000000.0000")

        ' Mid from position 3 for 9 characters keeps the last six integer digits and two decimals,
        ' so "01234567.8910" becomes "234567.89" before fValidaValor turns it back into a value.
        lValor = fValidaValor(Mid(lEncerrante, 3, 9))

        ' The gap is the opening minus the fill's start reading, which is Encerrante minus
        ' Quantidade of row pI.
        lRestoValor = lValor - (dataView.Item(pI).Item("Encerrante") - (dataView.Item(pI).Item("Quantidade")))

        ' Only a nonzero gap within ±0.01 is replaced by the fill's own start reading. Example:
        ' opening 1000.00, Encerrante 1050.005 and Quantidade 50 give a gap of -0.005, so 1000.005
        ' is used. A gap of +0.50 or -0.50 keeps 1000.00 and shows as a difference on the first
        ' row. When the opening call yields 0 the gap is negative, so 0 is returned.
        If lRestoValor <> 0 And (lRestoValor <= 0.01 And lRestoValor >= -0.01) Then
            lValor = dataView.Item(pI).Item("Encerrante") - (dataView.Item(pI).Item("Quantidade"))
        End If

        ' The result becomes lEncerranteAnterior in LoopDados. If it is 0, the row's difference
        ' cell shows "Ajustar".
        BuscaEncerranteInicial = lValor

    End Function

    '------------------------------------------------------------------------
    'Sub:       Finaliza
    'Objetivo:  Grava a auditoria de encerramento do formulário
    '------------------------------------------------------------------------
    Private Sub Finaliza()

        ' Writes the closing audit entry. It is called from the form's Closed handler.
        GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    '------------------------------------------------------------------------
    'Sub:       ImprimeCabecalho
    'Objetivo:  Imprimir cabeçalho de página
    '------------------------------------------------------------------------
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Draws the 15 mm header box at the top margin. Resetting lLinha to 15 makes the table
        ' start right under the box on every page.
        With e.Graphics

            'Cabeçalho
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15

        End With

        'Imprime Cabeçalho
        ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        ImprimeTexto("RELAÇÃO DE ABASTECIMENTO DA AUTOMAÇÃO PARA CONFERÊNCIA", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        ' Counting happens here, so the page number printed below is already the number of this
        ' page.
        lPagina = lPagina + 1
        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        ImprimeTexto("PERÍODO: " & cboPeriodoInicial.Text & " AO " & cboPeriodoFinal.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")

    End Sub

    '------------------------------------------------------------------------
    'Sub:       ImprimeDados
    'Objetivo:  Imprimir os dados do relatório
    '------------------------------------------------------------------------
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Int16, ByVal pRegistroCaixa As Boolean, ByVal pRegistroCaixaEntrada As Boolean)

        ' Row height is 5 mm for data and total rows. The column-header row gets 10 mm, because it
        ' holds two lines of captions.
        Dim lAltura As Decimal = 5
        Dim lDiferenca As Decimal
        Dim lMascara As String = ""
        Dim lRestoEncerrante As Decimal

        lRestoEncerrante = 0

        Try

            If pImpCab Then
                lAltura = 10
            End If

            With Rel.Graphics

                .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAltura)
                ' Data and Hora dividers are drawn for the header row and data rows. For the pI =
                ' -1 total row they are left out, so the "Total" label spans both columns.
                If pImpCab Or (Not pImpCab And pI <> -1) Then
                    'Data
                    .DrawLine(lPenaDesenho, lMargemE + 24, lMargemS + lLinha, lMargemE + 24, lMargemS + lLinha + lAltura)
                    'Hora
                    .DrawLine(lPenaDesenho, lMargemE + 48, lMargemS + lLinha, lMargemE + 48, lMargemS + lLinha + lAltura)
                End If
                'Bico
                .DrawLine(lPenaDesenho, lMargemE + 58, lMargemS + lLinha, lMargemE + 58, lMargemS + lLinha + lAltura)
                'Tp
                .DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + lAltura)
                'Quantidade
                .DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + lAltura)
                'Valor Total
                .DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + lAltura)
                'Encerrante Inicial
                .DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + lAltura)
                'Encerrante Final
                .DrawLine(lPenaDesenho, lMargemE + 164, lMargemS + lLinha, lMargemE + 164, lMargemS + lLinha + lAltura)

                ' Exactly one kind of row is drawn per call: column captions when pImpCab is True,
                ' nothing when pRegistroCaixa is True, a total row when pI is -1, and otherwise
                ' the data row at index pI.
                If pImpCab Then

                    ImprimeTexto("DATA", FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("HORA", FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("BICO", FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("CB", FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("QUANTIDADE", FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("VALOR", FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("ENCERR.", FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("ENCERR.", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")
                    ImprimeTexto(" ", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

                    lLinha = lLinha + 5

                    ImprimeTexto("ABAST.", FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("ABAST.", FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("TOTAL", FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("INICIAL", FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("FINAL", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")


                ElseIf pRegistroCaixa Then

                Else

                    ' The total row shows the lSub accumulators, with the fill count placed in the
                    ' difference column.
                    If pI = -1 Then

                        ImprimeTexto("Total", FontDadosNegrito, lMargemE, lMargemE + 48, lMargemS + lLinha + 5, "D")
                        ImprimeTexto("**", FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
                        ImprimeTexto(FormatNumber(lSubTotalQuantidade, 3, -2, -2, -2), FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lSubTotal, 2, -2, -2, -2), FontDadosNegrito, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lSubTotalAbast, 0, -2, -2, -2), FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")

                    Else

                        'Dados do abastecimento
                        ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data")), FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")

                        If IsDBNull(dataView.Item(pI).Item("Hora")) Then
                            ImprimeTexto("--:--:--", FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                        Else
                            ImprimeTexto(fMascaraHora(dataView.Item(pI).Item("Hora")), FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                        End If

                        ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Bico"), 0, -2, -2, -2), FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(dataView.Item(pI).Item("Tipo de Combustivel"), FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
                        ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Quantidade"), 3, -2, -2, -2), FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Valor Total"), 2, -2, -2, -2), FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Inicial"), 2, -2, -2, -2), FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Encerrante"), 2, -2, -2, -2), FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "D")

                        ' The last column holds the meter check for the row. It says "Ajustar"
                        ' when no previous reading is known, and otherwise shows the gap only when
                        ' it exceeds 0.01 either way.
                        If lEncerranteAnterior = 0 Then

                            ImprimeTexto("Ajustar", FontDados, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")

                        Else

                            ' The gap is the previous closing reading minus this fill's start
                            ' reading. Example: previous 1050.00, Encerrante 1080.50, Quantidade
                            ' 30.00 gives 1050.00 - 1050.50 = -0.50.
                            lDiferenca = lEncerranteAnterior - (dataView.Item(pI).Item("Encerrante") - (dataView.Item(pI).Item("Quantidade")))

                            ' With the example above, -0.500 is printed and added to
                            ' lTotalDiferenca. A gap of -0.005 stays blank and is not summed.
                            If lDiferenca > 0.01 Or lDiferenca < -0.01 Then

                                lTotalDiferenca = lTotalDiferenca + lDiferenca

                                ImprimeTexto(FormatNumber(lDiferenca, 3, -2, -2, -2), FontDados, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")

                            End If

                        End If

                    End If

                End If

                ' Advances past the row. This is inside the Try, so a row that throws leaves
                ' lLinha unchanged, and the next row is drawn over it.
                lLinha = lLinha + 5

            End With

        Catch ex As Exception

            ' Any error while drawing a row shows a message box, and printing goes on with the
            ' next call.
            MessageBox.Show("Erro ao gerar relatório.", "Erro Não Identificado!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    '------------------------------------------------------------------------
    'Sub:       ImprimeTexto
    'Objetivo:  Imprimir os caracteres
    '------------------------------------------------------------------------
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As System.Drawing.Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)

        ' Draws pString inside a box from pXI to pXF, with the box ending just below pYF. It
        ' always uses the Graphics of the current page held in lE.
        Dim lFormato As New System.Drawing.StringFormat
        Dim lRect As System.Drawing.RectangleF

        lRect = New System.Drawing.RectangleF

        lRect.X = pXI
        ' The top of the box is pYF minus the font's line height (in millimetres under the page
        ' unit set by LoopRelatorio) minus 0.3.
        lRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        ' This simplifies to the font height plus 0.5, so the box runs from 0.3 above one line's
        ' height over pYF to 0.2 below pYF.
        lRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lRect.Width = pXF - pXI

        ' "C" centres, "E" left-aligns and "D" right-aligns. Any other code keeps StringFormat's
        ' default near alignment.
        Select Case pPosicao
            Case "C"
                lFormato.Alignment = StringAlignment.Center
            Case "E"
                lFormato.Alignment = StringAlignment.Near
            Case "D"
                lFormato.Alignment = StringAlignment.Far
        End Select

        lFormato.LineAlignment = StringAlignment.Center
        ' Vertical centring inside the box keeps text of both font sizes on the same visual line
        ' for a given pYF.
        DesenhaTexto(lE.Graphics, pString, pFont, System.Drawing.Brushes.Black, lRect, lFormato)

    End Sub

    '------------------------------------------------------------------------
    'Sub:       ImprimeTotal
    'Objetivo:  Imprimir os dados totalizadores do relatório
    '------------------------------------------------------------------------
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)


        ' Draws the one-line grand total across the table, with dividers only from the fuel-type
        ' column onward.
        Dim lDiferencaEncerrante As Decimal = 0

        With Rel.Graphics

            ' This is a 5 mm row at the current lLinha, matching a data row, so it lines up under
            ' the table or under the header of a new page.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            'Tp
            .DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + 5)
            'Quantidade
            .DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + 5)
            'Valor Total
            .DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + 5)
            'Encerrante Inicial
            .DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + 5)
            'Encerrante Final
            .DrawLine(lPenaDesenho, lMargemE + 164, lMargemS + lLinha, lMargemE + 164, lMargemS + lLinha + 5)

            ' Prints the summed quantity (3 decimals), the summed value (2 decimals) and the
            ' summed meter differences (3 decimals) under their columns.
            ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE + 24, lMargemE + 58, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 3, -2, -2, -2), FontDadosNegrito, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotal, 2, -2, -2, -2), FontDadosNegrito, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalDiferenca, 3, -2, -2, -2), FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")

            lLinha = lLinha + 5

        End With

        ' Clearing this ends the run: LoopRelatorio passes it to HasMorePages and then shows the
        ' consistency message.
        lMaisPagina = False


    End Sub

    '------------------------------------------------------------------------
    'Sub:       LoopDados
    'Objetivo:  Montar os dados do relatório
    '------------------------------------------------------------------------
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        ' Prints as many rows as fit on this page, starting after lIndexDados, while keeping the
        ' reading chain and the totals. It then either stops for a new page or places the grand
        ' total.
        Dim I As Int16

        'Verifica se deve ser imprimido os dados do relatório
        If lImprimeDados Then

            ' The column-caption row is repeated at the top of every page that carries data rows.
            ImprimeDados(Rel, True, 0, False, False)

            ' Example of page capacity: the header leaves lLinha at 15 and the captions take it to
            ' 25. After n data rows it is 25 + 5n, which first exceeds 255 at n = 47, so 47 rows
            ' fit on a page.
            For I = lIndexDados + 1 To dataView.Count - 1

                lIndexDados = I

                ' Rows arrive sorted by Bico, Data and Hora. A new pump therefore starts a new
                ' chain, and its first fill is checked against an opening reading instead of
                ' another pump's reading.
                If lBicoAnterior <> dataView.Item(I).Item("Bico") Then

                    lEncerranteAnterior = 0

                End If

                'Lógica para garantir o primeiro bico
                If lEncerranteAnterior = 0 Then

                    ' This also runs within one pump when the previous row's Encerrante was 0.
                    lEncerranteAnterior = BuscaEncerranteInicial(dataView.Item(I).Item("Bico"), I)

                End If

                ImprimeDados(Rel, False, I, False, False)

                ' This row's closing reading becomes the reference for the next fill of the same
                ' pump.
                lEncerranteAnterior = dataView.Item(I).Item("Encerrante")
                lBicoAnterior = dataView.Item(I).Item("Bico")

                ' Totals are added after the row is printed, so the values they sum match what
                ' appears on paper.
                lSubTotalAbast = lSubTotalAbast + 1
                lSubTotalQuantidade = lSubTotalQuantidade + dataView.Item(I).Item("Quantidade")
                lSubTotal = lSubTotal + dataView.Item(I).Item("Valor Total")

                lTotalAbast = lTotalAbast + 1
                lTotalQuantidade = lTotalQuantidade + dataView.Item(I).Item("Quantidade")
                lTotal = lTotal + dataView.Item(I).Item("Valor Total")

                'Verificando se a página está no final
                If lLinha > 255 Then

                    'Caso afirmativo continua na próxima página
                    If lIndexDados < dataView.Count - 1 Then

                        ' The page breaks only if rows remain. When the last row itself crosses
                        ' 255, the loop ends normally and the total is handled below.
                        lMaisPagina = True

                        Exit Sub

                    End If

                End If

            Next

            'Se o contador for igual o ultimo elemento
            If lIndexDados = dataView.Count - 1 Then

                ' No more data pages are needed once the last row has been printed.
                lImprimeDados = False

            End If

        End If

        'Verifica se a página é final
        If lLinha > 255 Then

            ' With no room left for the total line, it is deferred: the next page prints only the
            ' header and ImprimeTotal.
            lMaisPagina = True
            lImprimeTotal = True

        Else

            ' ImprimeTotal clears lMaisPagina, so the run ends on this page.
            ImprimeTotal(Rel)

        End If

    End Sub

    '------------------------------------------------------------------------
    'Sub:       LoopRelatorio
    'Objetivo:  Montar as páginas do relatório
    '------------------------------------------------------------------------
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        'Variáveis
        lE = Rel

        Dim yFont As Single
        Dim iFont As Single = Rel.MarginBounds.Left

        'Inicia Formulário
        yFont = FontTitulo.GetHeight(Rel.Graphics)

        Dim a As Single

        'Alterando PageUnit
        With Rel.Graphics
            ' From here on every coordinate, including the margins and the pen width of 0.3, is in
            ' millimetres.
            .PageUnit = GraphicsUnit.Millimeter
        End With

        lPenaDesenho.Width = 0.3

        'Ajusta cabeçalho/total da pagina
        a = lMargemS + 3

        iFont = lMargemE + 3

        ' Each page starts with its header. A deferred total is then drawn before any rows, and
        ' data rows are drawn only while lImprimeDados is True.
        ImprimeCabecalho(Rel)

        'Quando a segunda página tiver o fechamento, chama a rotina que imprime o total para a página
        If lImprimeTotal Then
            ImprimeTotal(Rel)
        End If

        'Quando a Página não tiver o dados pára de imprimir
        If lImprimeDados Then
            LoopDados(Rel)
        End If

        Rel.HasMorePages = False

        If lFimImpDados And Not lContinuaDados Then
            ZeraVariaveis()
        End If

        ' HasMorePages comes from lMaisPagina, which LoopDados sets on a page break and
        ' ImprimeTotal clears.
        Rel.HasMorePages = lMaisPagina

        'Finaliza o o relatório
        If lMaisPagina = False Then

            ' The message depends only on whether the summed differences reach 0.01 in either
            ' direction. A run that ends while it is up (Mono's preview runs the document again on
            ' a paint meanwhile) shows it no more.
            If Not lAvisando Then
                lAvisando = True
                If lTotalDiferenca <> 0 And (lTotalDiferenca >= 0.01 Or lTotalDiferenca <= -0.01) Then

                    MessageBox.Show("Erro de consistência dos abastecimentos.", "Erro de Consistência!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Else

                    MessageBox.Show("Relatório está correto.", "Relatório OK!", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
                lAvisando = False
            End If

            ' Resets the paging state after the last page. A later run of the same document
            ' therefore starts from row 0, page 1 and zero totals.
            ZeraVariaveis()

        End If

        'Recupera a variável original
        lE = Rel

    End Sub


#End Region

#Region "Rotinas Específicas"

    '------------------------------------------------------------------------
    'Sub:       PreencheCboBico
    'Objetivo:  Preencher o combo Bico
    '------------------------------------------------------------------------
    Private Sub PreencheCboBico()

        Dim lI As Int16
        Dim lSQLBico As String = ""

        lSQLBico = lSQLBico & "SELECT Bomba.Codigo, CONVERT(VARCHAR, Bomba.Codigo) + ' - ' + Combustivel.Nome AS Nome"
        lSQLBico = lSQLBico & "  FROM Bomba, Combustivel"
        lSQLBico = lSQLBico & " WHERE Bomba.Empresa = " & gEmpresa
        lSQLBico = lSQLBico & "   AND Bomba.Empresa = Combustivel.Empresa"
        lSQLBico = lSQLBico & "   AND Bomba.[Tipo de Combustivel] = Combustivel.Codigo"
        lSQLBico = lSQLBico & " ORDER BY Bomba.Codigo"

        cboBico.Items.Clear()
        cboBico.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os Bicos", 0))

        ' Pump rows are read from the query through the shared dataView. It is overwritten later
        ' when a report is loaded.
        dataView = Bomba.MontaDS(lSQLBico).Tables(0).DefaultView

        For lI = 0 To dataView.Count - 1
            cboBico.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(dataView.Item(lI).Item("Nome"), dataView.Item(lI).Item("Codigo")))
        Next

        cboBico.SelectedIndex = 0

    End Sub

    '------------------------------------------------------------------------
    'Sub:       PreencheCboPeriodo
    'Objetivo:  Preencher o combo com os dados de Período
    '------------------------------------------------------------------------
    Private Sub PreencheCboPeriodo()

        ' Fills both period combos with 1 to 5. Each item's position is its value minus one, so
        ' ValidaCampos can compare SelectedIndex values as periods.
        Dim lI As Int16

        cboPeriodoInicial.Items.Clear()
        cboPeriodoFinal.Items.Clear()

        For lI = 1 To 5
            cboPeriodoInicial.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(lI, lI))
            cboPeriodoFinal.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(lI, lI))
        Next

        cboPeriodoInicial.SelectedIndex = 0
        ' The default range covers all five periods.
        cboPeriodoFinal.SelectedIndex = 4

    End Sub

    '------------------------------------------------------------------------
    'Sub:       Relatorio
    'Objetivo:  Criar o objeto do relatório
    '------------------------------------------------------------------------
    Private Sub Relatorio()

        ' Builds the print document, attaches the page and reset handlers, and shows it in a
        ' maximised preview. It returns only after the preview is closed.
        Dim PreviewDialog As PrintPreviewDialog = New PrintPreviewDialog()
        Dim Doc As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument()

        ' LoopRelatorio is called once per page, for as long as it sets HasMorePages.
        AddHandler Doc.PrintPage, AddressOf Me.LoopRelatorio
        ' Each run starts from the first row, as Mono's preview runs the document again when it
        ' paints while the check's message is up, and keeps the pages of that run.
        AddHandler Doc.BeginPrint, AddressOf Me.ZeraVariaveis

        PreviewDialog.Dispose()
        PreviewDialog = New PrintPreviewDialog


        With PreviewDialog

            .Document = Doc
            .WindowState = FormWindowState.Maximized
            ' A zoom of 1 shows the page at 100 percent.
            .PrintPreviewControl.Zoom = 1
            .Text = "RELAÇÃO DE ABASTECIMENTO DA AUTOMAÇÃO POR FUNCIONÁRIO"
            .ShowDialog()

        End With

        ' The preview and the document are disposed once the modal preview is closed.
        PreviewDialog.Dispose()
        Doc.Dispose()

    End Sub

    '------------------------------------------------------------------------
    'Function:  ValidaCampos
    'Objetivo:  executar a validação de dados do formulário
    '------------------------------------------------------------------------
    Private Function ValidaCampos() As Boolean

        ' Checks the fields in screen order and stops at the first bad one, showing a message and
        ' focusing that field. It returns True only when all dates parse, the initial date is not
        ' after the final date, all combos have a selection and the final period is not below the
        ' initial one.
        ValidaCampos = False

        'Data de Emissão
        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function
        End If

        'Data Inicial
        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        'Data Final
        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        'Data Final > Data Inicial
        If CType(txtDataInicial.Text, Date) > CType(txtDataFinal.Text, Date) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        'Bico
        If cboBico.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Bico.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboBico.Focus()
            Exit Function
        End If

        'Período Inicial
        If cboPeriodoInicial.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoInicial.Focus()
            Exit Function
        End If

        'Período Final
        If cboPeriodoFinal.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período final.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
            Exit Function
        End If

        'Período Final > Período Inicial
        If cboPeriodoFinal.SelectedIndex < cboPeriodoInicial.SelectedIndex Then
            MessageBox.Show("O período final não pode ser menor que o inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
            Exit Function
        End If

        ValidaCampos = True

    End Function

    '------------------------------------------------------------------------
    'Função: ZeraVariáveis
    'Objeto: Zera as variaveis que controlam carregamento de dados
    '------------------------------------------------------------------------
    Private Sub ZeraVariaveis()

        ' Puts every paging flag, counter and total back to its starting value. It is called
        ' before the preview, at each BeginPrint and after the last page.
        lInicioImpDados = False
        lFimImpDados = False
        ' -1 makes the first loop in LoopDados start at row 0.
        lIndexDados = -1
        lContinuaDados = False
        lMaisPagina = False
        ' Marks that data rows are still to be printed, so the first page calls LoopDados.
        lImprimeDados = True
        lImprimeTotal = False
        lPagina = 0
        lData = "00:00:00"
        lSubTotalAbast = 0
        lSubTotalQuantidade = 0
        lSubEntrada = 0
        lSubTotal = 0
        lTotalAbast = 0
        lTotalQuantidade = 0
        lTotalEntrada = 0
        lTotal = 0
        lEncerranteAnterior = 0
        lBicoAnterior = 0
        lTotalDiferenca = 0

    End Sub

#End Region

#Region "Eventos de Objetos"

    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        ' Validation must pass before anything is audited or queried.
        If ValidaCampos() Then

            'Grava auditoria
            GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text)

            ' 0 means all pumps. It stays 0 unless LocalizarCodigo returns True for the code read
            ' from the combo text.
            lCodigoBico = 0

            If Bomba.LocalizarCodigo(gEmpresa, Val(Mid(cboBico.Text, 1, 2))) Then

                lCodigoBico = Bomba.Codigo

            End If

            'Inicia carregamento dos dados
            lInicioImpDados = True

            'Abastecimentos
            lSQl = "SELECT Data, Hora, Bico, Quantidade, [Valor Total], [Tipo de Combustivel], "
            ' Both halves of the UNION yield the same columns. Encerrante is converted to MONEY,
            ' and Inicial is derived as Encerrante minus Quantidade, which the report prints as
            ' the fill's start reading.
            lSQl = lSQl & "(CONVERT(MONEY, Encerrante)) AS Encerrante, "
            lSQl = lSQl & "(CONVERT(MONEY, Encerrante) - Quantidade) AS Inicial"
            lSQl = lSQl & "  FROM Movimento_Abastecimento"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa

            ' Fills whose Tempo de Abastecimento equals "11111" are left out of both tables.
            lSQl = lSQl & "   AND [Tempo de Abastecimento] <> " & preparaTexto("11111")

            lSQl = lSQl & "   AND Data >= " & preparaData(CType(txtDataInicial.Text, Date))
            lSQl = lSQl & "   AND Data <= " & preparaData(CType(txtDataFinal.Text, Date))
            lSQl = lSQl & "   AND Periodo >= " & Val(cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & Val(cboPeriodoFinal.Text)

            ' The pump filter is added only when a specific pump was chosen.
            If lCodigoBico > 0 Then
                lSQl = lSQl & "   AND Bico = " & lCodigoBico
            End If

            ' SQL UNION merges rows from both tables and drops exact duplicates, so a fill present
            ' in both tables is listed once.
            lSQl = lSQl & " UNION "

            lSQl = lSQl & "SELECT Data, Hora, Bico, Quantidade, [Valor Total], [Tipo de Combustivel], "
            ' In BaixaAbastecimento, commas in Encerrante are turned into dots before the MONEY
            ' conversion.
            lSQl = lSQl & "(CONVERT(MONEY, REPLACE(Encerrante, " & preparaTexto(",") & ", " & preparaTexto(".") & "))) AS Encerrante, "
            lSQl = lSQl & "(CONVERT(MONEY, REPLACE(Encerrante, " & preparaTexto(",") & ", " & preparaTexto(".") & ")) - Quantidade) As Inicial"
            lSQl = lSQl & "  FROM BaixaAbastecimento"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
            lSQl = lSQl & "   AND [Tempo de Abastecimento] <> " & preparaTexto("11111")
            lSQl = lSQl & "   AND Data >= " & preparaData(CType(txtDataInicial.Text, Date))
            lSQl = lSQl & "   AND Data <= " & preparaData(CType(txtDataFinal.Text, Date))
            lSQl = lSQl & "   AND Periodo >= " & Val(cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & Val(cboPeriodoFinal.Text)

            If lCodigoBico > 0 Then
                lSQl = lSQl & "   AND Bico = " & lCodigoBico
            End If

            ' This order is required by LoopDados, which chains readings between consecutive rows
            ' of the same pump.
            lSQl = lSQl & " ORDER BY Bico, Data, Hora"

            ' The result replaces the shared dataView that all printing methods index.
            dsTabela = Bomba.MontaDS(lSQl)
            dataView = dsTabela.Tables(0).DefaultView

            ' The preview is opened only when rows exist, with the paging state reset first;
            ' otherwise the user is told that there is nothing to print.
            If dataView.Count > 0 Then

                ZeraVariaveis()
                Relatorio()


            Else

                MessageBox.Show("Não existe abastecimento no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If

    End Sub

    Private Sub cboBico_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBico.KeyPress

        ' The Enter key is swallowed and moves focus to the print button. Zeroing KeyAscii marks
        ' the key as handled.
        Dim KeyAscii As Int16 = CShort(Asc(e.KeyChar))

        ' The Enter key moves focus through the fields in a fixed order: emission date, initial
        ' date, final date, initial period, final period, pump, and then the print button.
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        ' Any key whose code has been set to 0 is discarded by setting e.Handled.
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboPeriodoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoInicial.KeyPress

        Dim KeyAscii As Int16 = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoFinal.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboPeriodoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoFinal.KeyPress

        Dim KeyAscii As Int16 = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboBico.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        ' Entering a date box removes its mask and selects the first four characters. Leaving it
        ' puts the mask back.
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress

        Dim KeyAscii As Int16 = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        ' After ValidaInteiro has run, a KeyAscii of 0 means the key is dropped.
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        ' Re-applies the date mask to whatever was typed, before ValidaCampos checks it with
        ' IsDate.
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress

        Dim KeyAscii As Int16 = CShort(Asc(e.KeyChar))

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

        Dim KeyAscii As Int16 = CShort(Asc(e.KeyChar))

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
