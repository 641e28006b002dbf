''' <summary>
''' Windows form that queries the current company's cheques whose custody date falls in a chosen
''' range and prints them, through a print preview, as a paged list of cheque rows, a totals and
''' receipt block, and an optional deposit summary. The print button validates the inputs, loads the
''' rows into dataView ordered by bank-agency, account and cheque number, resets the paging state
''' with ZeraVariaveis and opens the preview. Each page goes through LoopRelatorio, which draws the
''' header and then whichever of the summary, totals or data sections the shared flags
''' lImprimeResumo, lImprimeRodape and lImprimeDados select. lMaisPagina decides whether another
''' page follows. All drawing is in millimetres and advances the shared vertical offset lLinha.
''' Every text call goes through ImprimeTexto, which draws on the page held in lE, so lE must be set
''' before anything is drawn on a page.
''' </summary>
Public Class EmissaoCustodiaCheque
    Inherits System.Windows.Forms.Form
    Dim lFlagCadastro As Short
    Dim lSQl As String
    ''' <summary>
    ''' Page being drawn; ImprimeTexto draws through its Graphics, so LoopRelatorio stores each page
    ''' here before any section runs.
    ''' </summary>
    Dim lE As Printing.PrintPageEventArgs
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10, FontStyle.Regular)
    Dim FontDados As New Font("Verdana", 9, FontStyle.Regular)
    ''' <summary>
    ''' Top margin in millimetres; every vertical position is lMargemS plus lLinha plus an offset.
    ''' </summary>
    Dim lMargemS As Single = 20
    ''' <summary>
    ''' Left margin; every box spans lMargemE to lMargemE + lLargura, that is 10 to 195 mm.
    ''' </summary>
    Dim lMargemE As Single = 10
    Dim lAltura As Single = 285
    Dim lLargura As Single = 185
    ''' <summary>
    ''' Offset below lMargemS where the next block starts. The header sets it to 20, and each row or
    ''' text line adds to it. LoopDados and ImprimeTotal test it to decide page breaks.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Incremented by every header, so it counts pages since the last ZeraVariaveis.
    ''' </summary>
    Dim lPagina As Short
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Index of the last data row already printed. It is -1 before the first row, so each page of
    ''' LoopDados resumes at lIndexDados + 1.
    ''' </summary>
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    ''' <summary>
    ''' Set by a section that runs out of room or queues another section; LoopRelatorio copies it
    ''' into HasMorePages.
    ''' </summary>
    Dim lMaisPagina As Boolean
    ''' <summary>
    ''' Section flags: data rows, totals block and summary. LoopRelatorio runs each section whose
    ''' flag is on, and each section switches flags on or off as it finishes.
    ''' </summary>
    Dim lImprimeDados As Boolean
    Dim lImprimeRodape As Boolean
    Dim lImprimeResumo As Boolean
    'Totais
    Dim lTotalQuantidade As Decimal
    ''' <summary>
    ''' Running count and value. LoopDados fills them row by row, or ZeraVariaveis fills them all at
    ''' once when only the summary is printed.
    ''' </summary>
    Dim lTotalValor As Decimal
    'DataSet...
    Dim dsTabela As New DataSet
    ''' <summary>
    ''' Default view of the query result; rows are read by index, and ImprimeResumo reads row 0.
    ''' </summary>
    Dim dataView As New DataView
    'DLL...
    Dim Banco As New CadastroDLL.cBanco
    Dim Empresa As New CadastroDLL.cEmpresa
    ''' <summary>
    ''' Emission date starts as the current date and time, and the range starts as today alone, with
    ''' both report sections ticked.
    ''' </summary>
    Private Sub EmissaoCustodiaCheque_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GravaAuditoria(1, Me.Name, 1, "")

        'coloca a data na tela...
        Me.txtDataEmissao.Text = fMascaraData(Now)
        Me.txtDataInicial.Text = fMascaraData(Today.Date)
        Me.txtDataFinal.Text = fMascaraData(Today.Date)

        Me.chkRelacaoCheque.Checked = True
        Me.chkResumoCheque.Checked = True

        'Foca o botão imprimir...
        Me.btnImprimir.Focus()

    End Sub
    ''' <summary>
    ''' Closing the form writes an audit entry through Finaliza.
    ''' </summary>
    Private Sub EmissaoCustodiaCheque_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    ''' <summary>
    ''' Returns True only when all three dates parse, the initial date is not after the final one,
    ''' and at least one section is ticked. On the first failure it shows a message, focuses that
    ''' control and returns the False set at the start.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False

        If IsDate(Me.txtDataEmissao.Text) = False Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataEmissao.Focus()
            Exit Function
        End If
        If IsDate(Me.txtDataInicial.Text) = False Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataInicial.Focus()
            Exit Function
        End If
        If IsDate(Me.txtDataFinal.Text) = False Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataFinal.Focus()
            Exit Function
        End If
        ' Equal dates pass and select a single custody day.
        If CDate(Me.txtDataInicial.Text) > CDate(Me.txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & Me.txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataFinal.Focus()
            Exit Function
        End If
        If Me.chkResumoCheque.Checked = False And Me.chkRelacaoCheque.Checked = False Then
            MessageBox.Show("Resumo de Cheque ou Relação de Cheque deve ser selecionado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.chkRelacaoCheque.Focus()
            Exit Function
        End If

        ValidaCampos = True
    End Function
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    ''' <summary>
    ''' Draws pString in a one-line box from pXI to pXF whose bottom sits at pYF. The top is pYF
    ''' minus the font height minus 0.3, and the height works out to the font height plus 0.5, so
    ''' the box ends 0.2 below pYF and the text is centred vertically in it. Callers pass the bottom
    ''' of a 5 mm row as pYF, so the text sits inside that row.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim lFormat As New StringFormat
        Dim lRect As New RectangleF
        lRect.X = pXI
        lRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lRect.Width = pXF - pXI

        ' "C" centres, "E" aligns left and "D" aligns right; any other code keeps StringFormat's
        ' default near alignment.
        Select Case pPosicao
            Case "C"
                lFormat.Alignment = StringAlignment.Center
            Case "E"
                lFormat.Alignment = StringAlignment.Near
            Case "D"
                lFormat.Alignment = StringAlignment.Far
        End Select

        lFormat.LineAlignment = StringAlignment.Center
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lRect, lFormat)
    End Sub
    ''' <summary>
    ''' Draws the 20 mm frame at the top margin and writes four text lines at 5 mm steps inside it.
    ''' It sets lLinha to 20 so the next block starts just below the frame. It also bumps lPagina,
    ''' so the header must be drawn exactly once per page.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As Printing.PrintPageEventArgs)

        With e.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 20)
            lLinha = 20

        End With

        ImprimeTexto(sgp_variaveis_globais.gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(sgp_variaveis_globais.gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(Me.txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        ImprimeTexto("RELAÇÃO DE CHEQUES PARA CUSTÓDIA", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        lPagina = lPagina + 1
        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        ImprimeTexto("REFERÊNCIA: " & Me.txtDataInicial.Text & " A " & Me.txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")

        'Informações da empresa
        Empresa.LocalizarCodigo(sgp_variaveis_globais.gEmpresa)
        ' The company record is looked up again on every page before its CNPJ and state
        ' registration are read.
        ImprimeTexto("CNPJ: " & fMascaraCNPJ(Empresa.CGC) & "   " & "INSCRIÇÃO ESTADUAL: " & Empresa.InscricaoEstadual, FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 20, "E")

    End Sub
    ''' <summary>
    ''' Prints the column header row, then data rows from lIndexDados + 1 until the page fills or
    ''' the rows run out, adding each row to the totals. After the last row it switches from data to
    ''' the totals block. The block prints here if it fits; otherwise lImprimeRodape stays set and
    ''' LoopRelatorio prints it on the next page.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim N As Short
        Dim lBanco As String
        Dim lAgencia As String
        If lImprimeDados Then
            ImprimeDados(Rel, "BANCO", "AGÊNCIA", "CONTA", "CHEQUE", "EMISSÃO", "VENC.", "VALOR")
            For N = lIndexDados + 1 To dataView.Count - 1
                lIndexDados = N
                ' The first three characters of "Banco Agencia" are the bank code and the next
                ' four are the agency. For example, a value starting "0011234" gives bank 1,
                ' printed as "001", and agency "1234".
                lAgencia = Mid(dataView.Item(N).Item("Banco Agencia"), 4, 4)
                ' An unknown bank code still prints as the zero-padded code with a not-registered
                ' label, so no row is dropped.
                If Banco.LocalizarCodigo(Val(Mid(dataView.Item(N).Item("Banco Agencia"), 1, 3))) Then
                    lBanco = Format(Banco.Codigo, "000") & "-" & Banco.Nome
                Else
                    lBanco = Format(Val(Mid(dataView.Item(N).Item("Banco Agencia"), 1, 3)), "000") & "-" & "** NÃO CADASTRADO **"
                End If
                ImprimeDados(Rel, lBanco, lAgencia, dataView.Item(N).Item("Numero da Conta"), dataView.Item(N).Item("Numero do Cheque"), fMascaraData(dataView.Item(N).Item("Data de Emissao")), fMascaraData(dataView.Item(N).Item("Data do Vencimento")), FormatNumber(dataView.Item(N).Item("Valor"), 2).ToString)
                lTotalQuantidade = lTotalQuantidade + 1
                lTotalValor = lTotalValor + dataView.Item(N).Item("Valor")
                ' Rows are 5 mm and start at 25 after the header and column row, so 47 rows fit.
                ' After the 47th row lLinha is 260, past 255, and the page breaks unless that was
                ' the last row. lIndexDados already points at the printed row.
                If lLinha > 255 Then
                    If lIndexDados < dataView.Count - 1 Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next
            ' When the last row fills the page, the loop still ends here, and the totals below
            ' move to the next page.
            If lIndexDados = dataView.Count - 1 Then
                lImprimeDados = False
                lImprimeRodape = True
            End If
        End If
        If lImprimeRodape Then
            ' The totals block is 80 mm tall, so it must start at 180 or less to end by 260, the
            ' same limit the rows use. For example, after 20 rows lLinha is 125 and the totals
            ' follow on that page.
            If lLinha <= 180 Then
                ImprimeTotal(Rel)
            Else
                lMaisPagina = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws one 5 mm row: the frame, six column separators at fixed offsets from the left margin,
    ''' and the seven values aligned per column, then moves lLinha down 5. The column header row
    ''' uses this too, so headings and data share the same columns.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pBanco As String, ByVal pAgencia As String, ByVal pConta As String, _
                ByVal pCheque As String, ByVal pEmissao As String, ByVal pVencimento As String, ByVal pValor As String)
        Dim lEsquerda As String = "E"
        Dim lCentro As String = "C"
        Dim lDireita As String = "D"
        With Rel.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)

            .DrawLine(lPenaDesenho, lMargemE + 62, lMargemS + lLinha, lMargemE + 62, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 80, lMargemS + lLinha, lMargemE + 80, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 108, lMargemS + lLinha, lMargemE + 108, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 124, lMargemS + lLinha, lMargemE + 124, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 145, lMargemS + lLinha, lMargemE + 145, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 166, lMargemS + lLinha, lMargemE + 166, lMargemS + lLinha + 5)

            ImprimeTexto(pBanco, FontDados, lMargemE, lMargemE + 62, lMargemS + lLinha + 5, lEsquerda)
            ImprimeTexto(pAgencia, FontDados, lMargemE + 62, lMargemE + 80, lMargemS + lLinha + 5, lCentro)
            ImprimeTexto(pConta, FontDados, lMargemE + 80, lMargemE + 108, lMargemS + lLinha + 5, lDireita)
            ImprimeTexto(pCheque, FontDados, lMargemE + 108, lMargemE + 124, lMargemS + lLinha + 5, lDireita)
            ImprimeTexto(pEmissao, FontDados, lMargemE + 124, lMargemE + 145, lMargemS + lLinha + 5, lCentro)
            ImprimeTexto(pVencimento, FontDados, lMargemE + 145, lMargemE + 166, lMargemS + lLinha + 5, lCentro)
            ImprimeTexto(pValor, FontDados, lMargemE + 166, lMargemE + lLargura, lMargemS + lLinha + 5, lDireita)

            lLinha = lLinha + 5

        End With
    End Sub
    ''' <summary>
    ''' Prints the 25 mm deposit summary: blanks for bank, agency and account, the count and value
    ''' totals, and the emission and due dates of dataView row 0, which the query order makes the
    ''' lowest bank-agency, account and cheque number. It clears lImprimeResumo and lMaisPagina,
    ''' which ends the document.
    ''' </summary>
    Private Sub ImprimeResumo(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        With Rel.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 25)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 15, lMargemE + lLargura, lMargemS + lLinha + 15)

            ImprimeTexto("BANCO..........:", FontNormal, lMargemE + 1, lMargemE + 33, lMargemS + lLinha + 5, "E")
            ImprimeTexto("___________", FontNormal, lMargemE + 33, lMargemE + 65, lMargemS + lLinha + 5, "E")
            ImprimeTexto("AGÊNCIA.:", FontNormal, lMargemE + 65, lMargemE + 87, lMargemS + lLinha + 5, "E")
            ImprimeTexto("___________", FontNormal, lMargemE + 87, lMargemE + 120, lMargemS + lLinha + 5, "E")
            ImprimeTexto("C/C......:", FontNormal, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "E")
            ImprimeTexto("___________________", FontNormal, lMargemE + 140, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 5
            ImprimeTexto("QTD.CHEQUE...:", FontDados, lMargemE + 1, lMargemE + 33, lMargemS + lLinha + 5, "E")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontTitulo, lMargemE + 33, lMargemE + 65, lMargemS + lLinha + 5, "E")
            ImprimeTexto("VALOR...:", FontDados, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "E")
            ImprimeTexto(FormatNumber(lTotalValor, 2), FontTitulo, lMargemE + 140, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 5
            ImprimeTexto("DATA EMISSÃO:", FontDados, lMargemE + 1, lMargemE + 33, lMargemS + lLinha + 5, "E")
            ' Row 0 exists because btnImprimir_Click only starts the report when the query
            ' returned rows.
            ImprimeTexto(fMascaraData(dataView.Item(0).Item("Data de Emissao")), FontTitulo, lMargemE + 33, lMargemE + 65, lMargemS + lLinha + 5, "E")

            ImprimeTexto("DT.VENC:", FontDados, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "E")
            ImprimeTexto(fMascaraData(dataView.Item(0).Item("Data do Vencimento")), FontTitulo, lMargemE + 140, lMargemE + lLargura, lMargemS + lLinha + 5, "E")

            lLinha = lLinha + 5
            ImprimeTexto("DEPÓSITO DE CHEQUES PREDATADOS", FontDados, lMargemE + 1, lMargemE + lLargura, lMargemS + lLinha + 7, "C")

        End With
        lImprimeResumo = False
        lMaisPagina = False
    End Sub
    ''' <summary>
    ''' Draws the 80 mm totals and receipt block at lLinha: the count and value of the listed
    ''' cheques, blank lines for the other counts and the custody number, observations, and date and
    ''' signature boxes with the emission date. Its text steps add 75 mm to lLinha. It then clears
    ''' lImprimeRodape and either queues the summary or ends the document.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        With Rel.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 80)

            .DrawLine(lPenaDesenho, lMargemE + 108, lMargemS + lLinha, lMargemE + 108, lMargemS + lLinha + 25)
            .DrawLine(lPenaDesenho, lMargemE + 145, lMargemS + lLinha, lMargemE + 145, lMargemS + lLinha + 25)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 5, lMargemE + lLargura, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 25, lMargemE + lLargura, lMargemS + lLinha + 25)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 35, lMargemE + lLargura, lMargemS + lLinha + 35)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 50, lMargemE + lLargura, lMargemS + lLinha + 50)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 60, lMargemE + 88, lMargemS + lLinha + 60)
            .DrawLine(lPenaDesenho, lMargemE + 25, lMargemS + lLinha + 75, lMargemE + 88, lMargemS + lLinha + 75)

            .DrawLine(lPenaDesenho, lMargemE + 88, lMargemS + lLinha + 50, lMargemE + 88, lMargemS + lLinha + 80)
            .DrawLine(lPenaDesenho, lMargemE + 25, lMargemS + lLinha + 60, lMargemE + 25, lMargemS + lLinha + 80)

            ImprimeTexto("TOTAL GERAL", FontNormal, lMargemE, lMargemE + 108, lMargemS + lLinha + 5, "C")
            ImprimeTexto("QTD. CHEQUES", FontNormal, lMargemE + 108, lMargemE + 145, lMargemS + lLinha + 5, "C")
            ImprimeTexto("VALOR TOTAL", FontNormal, lMargemE + 145, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
            ImprimeTexto("CHEQUES RELACIONADOS (A)", FontDados, lMargemE + 1, lMargemE + 108, lMargemS + lLinha + 5, "E")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontTitulo, lMargemE + 108, lMargemE + 145, lMargemS + lLinha + 5, "C")
            ImprimeTexto(FormatNumber(lTotalValor, 2), FontTitulo, lMargemE + 145, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
            ImprimeTexto("CHEQUES NÃO RELACIONADOS (B)", FontDados, lMargemE + 1, lMargemE + 108, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 5
            ImprimeTexto("CHEQUES ENTREGUES (A + B)", FontDados, lMargemE + 1, lMargemE + 108, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 5
            ImprimeTexto("CHEQUES ACEITOS APÓS VERIFICAÇÃO", FontDados, lMargemE + 1, lMargemE + 108, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 5
            ImprimeTexto("OS CHEQUES ACEITOS ENCONTAM-SE VINCULADOS AO BORDERÔ DE", FontDados, lMargemE + 1, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
            ImprimeTexto("CUSTÓDIA/BORDERÔ DE DESC. N. ___________________", FontDados, lMargemE + 1, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
            ImprimeTexto("OBSERVAÇÕES:", FontDados, lMargemE + 1, lMargemE + 108, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 15
            ImprimeTexto("RECEBEMOS, NESTA DATA, O TOTAL DE", FontDados, lMargemE + 1, lMargemE + 88, lMargemS + lLinha + 5, "C")
            ImprimeTexto("NOME DO CLIENTE", FontDados, lMargemE + 88 + 10, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 5
            ImprimeTexto("CHEQUES ACIMA INDICADO", FontDados, lMargemE + 1, lMargemE + 88, lMargemS + lLinha + 5, "C")
            ImprimeTexto("ASSINATURA", FontDados, lMargemE + 88 + 10, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
            lLinha = lLinha + 10
            ImprimeTexto("DATA", FontDados, lMargemE + 1, lMargemE + 25, lMargemS + lLinha + 5, "C")
            ImprimeTexto("ASSINATURA", FontDados, lMargemE + 25, lMargemE + 88, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
            ImprimeTexto(Me.txtDataEmissao.Text, FontDados, lMargemE + 1, lMargemE + 25, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
            lImprimeRodape = False
            ' The summary never shares the totals page; lMaisPagina forces a new page, where
            ' LoopRelatorio prints the summary below the header.
            If Me.chkResumoCheque.Checked Then
                lMaisPagina = True
                lImprimeResumo = True
            Else
                lMaisPagina = False
            End If

        End With
    End Sub
    ''' <summary>
    ''' Builds a PrintDocument wired to LoopRelatorio and shows it in a maximised preview at 100%
    ''' zoom. ShowDialog blocks until the preview closes, and the dialog is then disposed.
    ''' </summary>
    Private Sub Relatorio()
        Dim lView As System.Windows.Forms.PrintPreviewDialog
        Dim lPrint As New Printing.PrintDocument

        AddHandler lPrint.PrintPage, AddressOf LoopRelatorio

        lView = New PrintPreviewDialog
        With lView
            .Document = lPrint
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Custódia de Cheque"
            .ShowDialog()
        End With
        lView.Dispose()
    End Sub
    ''' <summary>
    ''' PrintPage handler, run once per page. It stores the page in lE, switches to millimetres and
    ''' draws the header. It then runs the summary, totals and data sections in that order, each
    ''' only when its flag is set, and reports lMaisPagina as HasMorePages.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim Y, X As Single

        lE = Rel

        X = Rel.MarginBounds.Left
        Y = FontTitulo.GetHeight(Rel.Graphics)

        With Rel.Graphics
            ' Every coordinate and size in this form is in millimetres, so the unit must be set
            ' before any drawing.
            .PageUnit = GraphicsUnit.Millimeter

            lPenaDesenho.Width = 0.3
            Y = lMargemS + 3
            X = lMargemE + 3
            ImprimeCabecalho(Rel)

            ' Sections left pending by the previous page come first: a queued summary or totals
            ' block prints at the top below the header. LoopDados runs only while rows remain.
            If lImprimeResumo Then ImprimeResumo(Rel)
            If lImprimeRodape Then ImprimeTotal(Rel)
            If lImprimeDados Then LoopDados(Rel)

            Rel.HasMorePages = False

            If lFimImpDados = True And lContinuaDados = False Then
                ZeraVariaveis()
            End If

            Rel.HasMorePages = lMaisPagina

            ' Resetting after the last page lets the same document run again from the first row
            ' with zero totals, as when printing from the preview.
            If lMaisPagina = False Then
                ZeraVariaveis()
            End If

            lE = Rel

        End With
    End Sub
    ''' <summary>
    ''' Returns the paging state to the first row, with data first, no pending sections, page 0 and
    ''' zero totals. In summary-only mode no data pages accumulate totals, so it sums every row here
    ''' and starts with the summary. For example, rows of 100, 50 and 25 show 3 cheques worth
    ''' 175,00.
    ''' </summary>
    Private Sub ZeraVariaveis()

        'Dados
        lInicioImpDados = False
        lFimImpDados = False
        lIndexDados = -1
        lContinuaDados = False
        lMaisPagina = False
        lImprimeDados = True
        lImprimeRodape = False
        lImprimeResumo = False
        lPagina = 0
        lTotalQuantidade = 0
        lTotalValor = 0

        If Me.chkResumoCheque.Checked = True And Me.chkRelacaoCheque.Checked = False Then
            For r As Short = 0 To dataView.Count - 1
                lTotalQuantidade = lTotalQuantidade + 1
                lTotalValor = lTotalValor + dataView.Item(r).Item("Valor")
            Next

            lImprimeDados = False
            lImprimeResumo = True
        End If

    End Sub
    ''' <summary>
    ''' Validates the inputs and audits the chosen range. It then loads the company's cheques with a
    ''' custody date between the two dates inclusive, ordered so each bank-agency and account prints
    ''' together. The preview opens only if rows came back. ZeraVariaveis must follow the dataView
    ''' assignment because summary-only mode totals those rows.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        If Me.ValidaCampos Then

            GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & Me.txtDataInicial.Text _
            & " Dt.Final: " & Me.txtDataFinal.Text)

            lInicioImpDados = True

            lSQl = "SELECT [Banco Agencia], [Numero da Conta], [Numero do Cheque], [Data de Emissao], "
            lSQl = lSQl & "[Data do Vencimento], Valor, [Data da Custodia]"
            lSQl = lSQl & "  FROM Movimento_Cheque"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
            lSQl = lSQl & "   AND [Data da Custodia] >= " & preparaData(Me.txtDataInicial.Text)
            lSQl = lSQl & "   AND [Data da Custodia] <= " & preparaData(Me.txtDataFinal.Text)
            lSQl = lSQl & " ORDER BY [Banco Agencia], [Numero da Conta], [Numero do Cheque]"
            dsTabela = Banco.MontaDS(lSQl)

            dataView = dsTabela.Tables(0).DefaultView
            If dataView.Count > 0 Then
                ZeraVariaveis()
                Relatorio()
            Else
                MessageBox.Show("Não existe cheque em custódia no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Replaces the text with its fDesmascaraData form for editing and selects the first four
    ''' characters, so typing overwrites them.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        Me.txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        Me.txtDataEmissao.SelectionStart = 0
        Me.txtDataEmissao.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves focus to the initial date instead of being typed. Any key whose code ends up 0,
    ''' from that branch or after ValidaInteiro, is marked handled and not entered.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = Keys.Enter Then
            KeyAscii = 0
            Me.txtDataInicial.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Reformats the text with fMascaraData on exit, so ValidaCampos, the header and the query read
    ''' the formatted date.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        Me.txtDataEmissao.Text = fMascaraData(Me.txtDataEmissao.Text)
    End Sub
    ''' <summary>
    ''' Same editing setup as the emission date field.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        Me.txtDataInicial.Text = fDesmascaraData(Me.txtDataInicial.Text)
        Me.txtDataInicial.SelectionStart = 0
        Me.txtDataInicial.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves on to the final date; the rest matches the emission date handler.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = Keys.Enter Then
            KeyAscii = 0
            Me.txtDataFinal.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Reformats on exit, like the emission date.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        Me.txtDataInicial.Text = fMascaraData(Me.txtDataInicial.Text)
    End Sub
    ''' <summary>
    ''' Same editing setup as the other date fields.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        Me.txtDataFinal.Text = fDesmascaraData(Me.txtDataFinal.Text)
        Me.txtDataFinal.SelectionStart = 0
        Me.txtDataFinal.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves on to the list checkbox; the rest matches the other date handlers.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = Keys.Enter Then
            KeyAscii = 0
            Me.chkRelacaoCheque.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Reformats on exit, like the other date fields.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        Me.txtDataFinal.Text = fMascaraData(Me.txtDataFinal.Text)
    End Sub
    ''' <summary>
    ''' Enter moves on to the summary checkbox. Other keys are left alone, so Space still toggles
    ''' the box.
    ''' </summary>
    Private Sub chkRelacaoCheque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkRelacaoCheque.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = Keys.Enter Then
            KeyAscii = 0
            Me.chkResumoCheque.Focus()

        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to the print button; other keys pass through unchanged.
    ''' </summary>
    Private Sub chkResumoCheque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkResumoCheque.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = Keys.Enter Then
            KeyAscii = 0
            Me.btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
