' Builds and previews a printed credit-card authorization report for one client or all clients
' over a date range, either summarised by date or detailed per authorization. The print button
' validates the form, runs a query into the shared dataView, resets the paging state and opens a
' print preview whose PrintPage handler is LoopRelatorio. On each page LoopRelatorio draws the
' header, then LoopDados prints rows, group subtotals and the grand total. Class fields carry the
' row cursor, the vertical position and the running sums from one page to the next. ZeraVariaveis
' must run before the first page, and runs again once the last page is done.
Option Explicit On 

Public Class TefEmissaoExtratoCliente

    ''' <summary>
    ''' Four fonts are built once and reused on every page: the titles use the bold 10-point one,
    ''' and table cells use the 8-point ones, with bold for subtotal and total rows.
    ''' </summary>
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 08)
    Dim FontDadosNegrito As New Font("Verdana", 08, FontStyle.Bold)
    ''' <summary>
    ''' Page geometry in millimetres, since LoopRelatorio switches the page unit to millimetres: a
    ''' top margin of 20 and a left margin of 5, with a table width of 197, so the right edge sits
    ''' at x = 202.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 05
    Dim lAltura As Single = 285
    Dim lLargura As Single = 197
    Dim lSQl As String
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' The current page's event arguments, kept here so ImprimeTexto can reach the Graphics object
    ''' without taking it as a parameter; LoopRelatorio sets it before any drawing.
    ''' </summary>
    Dim lE As System.Drawing.Printing.PrintPageEventArgs
    ''' <summary>
    ''' A black pen for every box and column divider; LoopRelatorio sets its width to 0.3 mm on each
    ''' page.
    ''' </summary>
    Dim lPenaDesenho As New System.Drawing.Pen(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), 0.3)
    ''' <summary>
    ''' Vertical cursor in mm, measured from lMargemS; the header resets it to 20 and every table
    ''' row moves it down.
    ''' </summary>
    Dim lLinha As Single
    ''' <summary>
    ''' Page counter shown in the header; ImprimeCabecalho raises it, so it must be zeroed before a
    ''' new print run.
    ''' </summary>
    Dim lPagina As Short
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Index of the last dataView row already printed; the next page resumes from lIndexDados + 1,
    ''' so -1 means start at row 0.
    ''' </summary>
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    ''' <summary>
    ''' Becomes the page's HasMorePages value; set when a page fills up and cleared by ImprimeTotal.
    ''' </summary>
    Dim lMaisPagina As Boolean
    ''' <summary>
    ''' True while rows remain to be printed; goes False once the last row index has been reached.
    ''' </summary>
    Dim lImprimeDados As Boolean
    ''' <summary>
    ''' Set when the grand total did not fit on the current page, so the next page prints it right
    ''' after its header.
    ''' </summary>
    Dim lImprimeTotal As Boolean
    Dim lData As Date
    ''' <summary>
    ''' Running sums for the current date or card group, reset each time a subtotal row is printed.
    ''' </summary>
    Dim lSubTotalQuantidade As Integer
    Dim lSubTotal As Decimal
    Dim lSubTotalAdm As Decimal
    ''' <summary>
    ''' Running sums for the current client, printed as "TOTAL DO CLIENTE" in detailed mode only.
    ''' </summary>
    Dim lSubClienteQuantidade As Integer
    Dim lSubCliente As Decimal
    Dim lSubClienteAdm As Decimal
    ''' <summary>
    ''' Grand totals over all rows, accumulated across pages.
    ''' </summary>
    Dim lTotalQuantidade As Integer
    Dim lTotal As Decimal
    Dim lTotalAdm As Decimal
    ''' <summary>
    ''' The client code and card number of the previous row; LoopDados compares each row with them
    ''' to detect group changes.
    ''' </summary>
    Dim lCodigoCliente As Integer
    Dim lNumeroCartao As String
    ''' <summary>
    ''' dsTabela/dataView first hold the client list for the combo, then the button handler replaces
    ''' them with the report query result, which the print methods read by index.
    ''' </summary>
    Dim dsTabela As New DataSet
    Dim dataView As New DataView
    Dim TefConexao As New cTefConexao
    Dim TefCliente As New cTefCliente

#Region "Eventos do Form"
    ''' <summary>
    ''' On load the handler records an audit entry, fills the emission date with the current date
    ''' and time, opens the connection that PreencheCboCliente needs, and sets both range dates to
    ''' today.
    ''' </summary>
    Private Sub TefEmissaoExtratoCliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Grava Auditoria de Abertura de Formulário
        Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")
        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(CStr(Now))
        TefConexao.AbreConexao()
        Call PreencheCboCliente()
        txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(CStr(Today.Date))
        txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(CStr(Today.Date))
        btnImprimir.Focus()
    End Sub

    ''' <summary>
    ''' Closing the form closes the connection and records the exit audit entry through Finaliza.
    ''' </summary>
    Private Sub TefEmissaoExtratoCliente_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    Private Sub Finaliza()
        TefConexao.FechaConexao()
        'Grava auditoria de saida do formulario
        Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")
    End Sub

#End Region

#Region "Métodos Particulares"
    ''' <summary>
    ''' Draws the 20 mm title box and its text, then sets the cursor to the line just below the box.
    ''' Each call also counts a new page.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Posicao As String = ""

        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, _
                    lLargura, 20)
            ' Resets the vertical cursor to 20, which is the bottom of the title box, so table
            ' rows on every page start just under the header.
            lLinha = 20
        End With

        'Titulo
        Call ImprimeTexto("CARTÕES CONVENIOMAX", FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ' The city is right-aligned in a box ending at x = 177 (5 + 197 - 25), next to the date
        ' box that spans 172 to 202, so the two read together as "city, date".
        Call ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        Call ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        Call ImprimeTexto("RELAÇÃO DE CARTÃO DE CRÉDITO", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        lPagina += 1
        ' The page number is zero-padded to three digits, so page 3 prints as "003".
        Call ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        Call ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        Call ImprimeTexto("CLIENTE: " & cboCliente.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 20, "E")
        ' The format label follows the selected radio button; if neither is checked, the label
        ' stays empty.
        If rbtResumido.Checked Then
            Posicao = "RESUMIDO POR DATA"
        ElseIf rbtDetalhado.Checked Then
            Posicao = "DETALHADO POR AUTORIZAÇÃO"
        End If
        Call ImprimeTexto("FORMATO: " & Posicao, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 20, "E")

    End Sub

    ''' <summary>
    ''' Draws one table row at the current cursor, choosing its content by pTipoDados: "Cabecalho"
    ''' (the two-line column header), "NomeCliente", "SubTotal", "SubTotalCliente" or "Dados". pI
    ''' indexes dataView only for types that read a row; callers pass -1 for subtotal rows.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pI As Short, ByVal pTipoDados As String)
        ' Row box height in mm. The column header needs 10 because it prints two text lines, and
        ' every other row is 5.
        Dim lAltura As Decimal = 5
        Dim lAux As String

        If pTipoDados = "Cabecalho" Then
            lAltura = 10
        End If

        With Rel.Graphics

            'Desenha quadro
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, _
                lLargura, CSng(lAltura))

            ' Column dividers at x offsets 57, 79, 103, 113, 137, 161 and 181 form eight columns:
            ' client/card, date, gross value, fee %, fee value, net to receive, NSU, and PDV or
            ' quantity. The text calls below reuse these same boundaries.
            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + CSng(lAltura))
            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + CSng(lAltura))
            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + CSng(lAltura))
            .DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + CSng(lAltura))
            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + CSng(lAltura))
            .DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + CSng(lAltura))
            .DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, lMargemE + 181, lMargemS + lLinha + CSng(lAltura))

            If pTipoDados = "Cabecalho" Then
                Call ImprimeTexto("CLIENTE", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                Call ImprimeTexto("DATA", FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("VALOR", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("TAXA", FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("VALOR", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("VALOR", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
                If rbtDetalhado.Checked Then
                    Call ImprimeTexto("NSU", FontDados, lMargemE + 161, lMargemE + 181, lMargemS + lLinha + 5, "C")
                    Call ImprimeTexto("PDV", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                Else
                    Call ImprimeTexto("QTD", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                End If
                ' Moves down 5 mm for the second header line; together with the 5 mm step at the
                ' end, this uses up the 10 mm box.
                lLinha += 5
                Call ImprimeTexto("", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                Call ImprimeTexto("Autorização", FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("BRUTO", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("ADM", FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("ADM", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("À RECEBER", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
                If rbtDetalhado.Checked Then
                    Call ImprimeTexto("", FontDados, lMargemE + 161, lMargemE + 181, lMargemS + lLinha + 5, "C")
                    Call ImprimeTexto("", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                Else
                    Call ImprimeTexto("CARTÕES", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                End If
            Else
                If pTipoDados = "NomeCliente" Then
                    ' Resolves the client code to its company name through TefCliente; an unknown
                    ' code prints a "not registered" marker instead of failing.
                    If TefCliente.LocalizarCodigo(CInt(dataView.Item(pI).Item("Codigo do Cliente"))) Then
                        lAux = TefCliente.RazaoSocial
                    Else
                        lAux = "** NÃO CADASTRADO **"
                    End If
                    Call ImprimeTexto(lAux, FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                ElseIf pTipoDados = "SubTotal" Then
                    Call ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    ' Only the summary mode groups by date, so only there does the subtotal show
                    ' the date of the group that just closed (lData).
                    If rbtResumido.Checked Then
                        Call ImprimeTexto(sgp_variaveis_globais.fMascaraData(CStr(lData)), FontDadosNegrito, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                    End If
                    Call ImprimeTexto(FormatNumber(lSubTotal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubTotalAdm, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    ' Net to receive is gross minus fee, for example 200.00 - 5.00 = 195.00.
                    Call ImprimeTexto(FormatNumber(lSubTotal - lSubTotalAdm, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubTotalQuantidade, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                ElseIf pTipoDados = "SubTotalCliente" Then
                    Call ImprimeTexto("TOTAL DO CLIENTE", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubCliente, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubClienteAdm, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubCliente - lSubClienteAdm, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubClienteQuantidade, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                ElseIf pTipoDados = "Dados" Then
                    ' In detailed mode the first column shows the card number, because the client
                    ' name already appears on its own row. In summary mode each row shows its
                    ' client name.
                    If rbtDetalhado.Checked Then
                        Call ImprimeTexto(CStr(dataView.Item(pI).Item("Numero do Cartao")), FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                    Else
                        If TefCliente.LocalizarCodigo(CInt(dataView.Item(pI).Item("Codigo do Cliente"))) Then
                            lAux = TefCliente.RazaoSocial
                        Else
                            lAux = "** NÃO CADASTRADO **"
                        End If
                        Call ImprimeTexto(lAux, FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                    End If
                    Call ImprimeTexto(sgp_variaveis_globais.fMascaraData(CStr(dataView.Item(pI).Item("Data da Autorizacao"))), FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Percentual ADM"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("TotalAdm"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    ' The per-row net is computed here from the row's Total and TotalAdm columns
                    ' rather than taken from the query.
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total") - dataView.Item(pI).Item("TotalAdm"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
                    If rbtDetalhado.Checked Then
                        Call ImprimeTexto(CStr(dataView.Item(pI).Item("NSU")), FontDados, lMargemE + 161, lMargemE + 181, lMargemS + lLinha + 5, "D")
                        Call ImprimeTexto(CStr(dataView.Item(pI).Item("PDV")), FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    Else
                        Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Qtd"), 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    End If
                End If
            End If

            ' Each row advances the cursor by 5 mm; LoopDados checks this against the page limit
            ' after every row.
            lLinha += 5

        End With

    End Sub

    ''' <summary>
    ''' Draws a string aligned inside the horizontal span pXI..pXF, with pYF as the bottom line.
    ''' pPosicao selects the alignment: "C" centres, "E" aligns left and "D" aligns right.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, _
                             ByVal pXI As Single, ByVal pXF As Single, _
                             ByVal pYF As Single, ByVal pPosicao As String)

        Dim lStringFormat As New StringFormat
        Dim lFRect As New RectangleF

        lFRect.X = pXI
        ' With font height h (in page units), the box runs from pYF - h - 0.3 to pYF + 0.2. For
        ' example, a row whose box spans 40 to 45 mm passes pYF = 45, so the text sits centred in
        ' the lower part of that row.
        lFRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        ' This simplifies to h + 0.5; the extra 0.5 mm keeps descenders from being clipped.
        lFRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lFRect.Width = pXF - pXI

        Select Case pPosicao
            Case "C"

                lStringFormat.Alignment = StringAlignment.Center
            Case "E"
                lStringFormat.Alignment = StringAlignment.Near
            Case "D"
                lStringFormat.Alignment = StringAlignment.Far
        End Select

        ' The text is always centred vertically within the box computed above.
        lStringFormat.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lFRect, lStringFormat)

    End Sub

    ''' <summary>
    ''' Draws the boxed "TOTAL GERAL" row using the same column layout as the data rows. Because it
    ''' is the last thing printed, it also ends pagination.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        With Rel.Graphics

            'Desenha quadro
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, _
                lLargura, 5)

            .DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, lMargemE + 181, lMargemS + lLinha + 5)

            Call ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotalAdm, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotal - lTotalAdm, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotalQuantidade, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")

            lLinha += 5
        End With
        ' Clearing this makes LoopRelatorio report no more pages and reset the state.
        lMaisPagina = False

    End Sub

    ''' <summary>
    ''' Prints rows from lIndexDados + 1 onward until the page passes 255 mm, inserting subtotal and
    ''' client rows when groups change. After the last row it prints the pending subtotals and
    ''' either the grand total or a flag that moves the total to the next page.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Short

        ' When the rows are already finished (for example, only the grand total was left), the
        ' method goes straight to the closing subtotals and the total.
        If lImprimeDados Then

            ' 1 - Faz o cabecalho coluna
            Call ImprimeDados(Rel, 0, "Cabecalho")

            '2 - Faz o corpo do extrato
            For i = CShort(lIndexDados + 1) To CShort(dataView.Count - 1)
                ' Records progress before drawing, so a page break at this row makes the next page
                ' start at the following row.
                lIndexDados = i

                ' Groups only break between consecutive rows, so they rely on the query's ORDER
                ' BY. Summary mode groups by date and detailed mode by card number. The subtotal
                ' row prints, and its sums reset, only when the running sum is above zero.
                If rbtResumido.Checked Then
                    ' The first row always differs from the reset date, so it opens a group
                    ' without printing a subtotal, because lSubTotal is still 0.
                    If lData <> dataView.Item(i).Item("Data da Autorizacao") Then
                        If lSubTotal > 0 Then
                            Call ImprimeDados(Rel, -1, "SubTotal")
                            lSubTotalQuantidade = 0
                            lSubTotal = 0
                            lSubTotalAdm = 0
                        End If
                        lData = CDate(dataView.Item(i).Item("Data da Autorizacao"))
                    End If
                ElseIf rbtDetalhado.Checked Then
                    If lNumeroCartao <> dataView.Item(i).Item("Numero do Cartao") Then
                        If lSubTotal > 0 Then
                            Call ImprimeDados(Rel, -1, "SubTotal")
                            lSubTotalQuantidade = 0
                            lSubTotal = 0
                            lSubTotalAdm = 0
                        End If
                        lNumeroCartao = CStr(dataView.Item(i).Item("Numero do Cartao"))
                    End If
                End If

                ' In detailed mode a change of client closes the previous client's total and
                ' prints the new client's name row before its first data row.
                If rbtDetalhado.Checked Then
                    If lCodigoCliente <> dataView.Item(i).Item("Codigo do Cliente") Then
                        If lSubCliente > 0 Then
                            Call ImprimeDados(Rel, -1, "SubTotalCliente")
                            lSubClienteQuantidade = 0
                            lSubCliente = 0
                            lSubClienteAdm = 0
                        End If
                        lCodigoCliente = CInt(dataView.Item(i).Item("Codigo do Cliente"))
                        Call ImprimeDados(Rel, i, "NomeCliente")
                    End If
                End If

                Call ImprimeDados(Rel, i, "Dados")
                ' Each printed row adds to all three levels of sums at once: group, client and
                ' grand total.
                lSubTotalQuantidade += dataView.Item(i).Item("Qtd")
                lSubTotal += dataView.Item(i).Item("Total")
                lSubTotalAdm += dataView.Item(i).Item("TotalAdm")
                lSubClienteQuantidade += dataView.Item(i).Item("Qtd")
                lSubCliente += dataView.Item(i).Item("Total")
                lSubClienteAdm += dataView.Item(i).Item("TotalAdm")
                lTotalQuantidade += dataView.Item(i).Item("Qtd")
                lTotal += dataView.Item(i).Item("Total")
                lTotalAdm += dataView.Item(i).Item("TotalAdm")

                ' A page holds rows up to a cursor of 255 mm (275 mm from the top edge). Past
                ' that, the method flags another page and stops; the next call resumes after
                ' lIndexDados.
                If lLinha > 255 Then
                    If lIndexDados < dataView.Count Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next

            ' If the last page break came right after the final row, this line is reached only on
            ' the next page. That page prints its column header with no rows and then marks the
            ' rows as done.
            If lIndexDados = dataView.Count - 1 Then
                lImprimeDados = False
            End If

        End If

        ' Closes the last open group, which no following row could trigger.
        If lSubTotal > 0 Then
            Call ImprimeDados(Rel, -1, "SubTotal")
        End If

        If rbtDetalhado.Checked Then
            If lSubCliente > 0 Then
                Call ImprimeDados(Rel, -1, "SubTotalCliente")
                lSubClienteQuantidade = 0
                lSubCliente = 0
                lSubClienteAdm = 0
            End If
        End If

        ' Rodapé Quadro
        If lLinha > 255 Then
            ' No room for the grand total here, so the method requests another page and prints the
            ' total there through lImprimeTotal.
            lMaisPagina = True
            lImprimeTotal = True
            Exit Sub
        Else
            Call ImprimeTotal(Rel)
        End If

    End Sub

    ''' <summary>
    ''' PrintPage handler. It runs once per page and draws the header, then any pending grand total,
    ''' then the rows, and finally tells the print system whether another page follows.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lAltura As Single
        Dim lMargemE As Single
        Dim lMargemS As Single

        ' Stored so that ImprimeTexto, called from many places, can measure and draw on this
        ' page's Graphics.
        lE = Rel
        lMargemE = Rel.MarginBounds.Left
        lAltura = FontTitulo.GetHeight(Rel.Graphics)

        ' Altera a UnidadeMedida para Milimetros
        With Rel.Graphics
            ' All coordinates in this class are millimetres from here on.
            .PageUnit = GraphicsUnit.Millimeter

            lPenaDesenho.Width = 0.3

            'Define Margem
            lMargemS = Me.lMargemS + 3
            lMargemE = Me.lMargemE + 3

            Call ImprimeCabecalho(Rel)

            ' The total held back from the previous page goes right under the header; ImprimeTotal
            ' also clears lMaisPagina.
            If lImprimeTotal Then
                Call ImprimeTotal(Rel)
            End If

            If lImprimeDados Then
                Call LoopDados(Rel)
            End If

            Rel.HasMorePages = False
            If lFimImpDados And Not lContinuaDados Then
                Call ZeraVariaveis()
            End If

            ' When no page follows, the state is reset, so a later run of the same document (such
            ' as printing from the preview) starts again at row 0 and page 1.
            Rel.HasMorePages = lMaisPagina
            If Not lMaisPagina Then
                Call ZeraVariaveis()
            End If
            lE = Rel

        End With

    End Sub

    ''' <summary>
    ''' Fills the client combo from the Cliente table, sorted by company name. Each item carries its
    ''' client code.
    ''' </summary>
    Private Sub PreencheCboCliente()

        cboCliente.Items.Clear()
        ' The first entry carries code 0 and stands for all clients. The print handler therefore
        ' adds a client filter only when SelectedIndex > 0.
        cboCliente.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os Clientes", 0))
        dsTabela = TefConexao.MontaDS("SELECT Codigo, [Razao Social] AS Nome FROM Cliente ORDER BY [Razao Social]", "Cliente")
        dataView = dsTabela.Tables(0).DefaultView
        'Preenche ListBox
        Dim lI As Short
        For lI = 0 To CShort(dataView.Count - 1)
            cboCliente.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(dataView.Item(lI).Item("Nome")), CInt(dataView.Item(lI).Item("Codigo"))))
        Next

    End Sub

    ''' <summary>
    ''' Wires LoopRelatorio to a new PrintDocument and shows it in a maximised, modal preview at
    ''' 100% zoom. Both objects are disposed once the dialog closes.
    ''' </summary>
    Private Sub Relatorio()

        ' Cria o objeto para pre-visualização da impressao.
        Dim prnPreview As PrintPreviewDialog
        Dim prn As New System.Drawing.Printing.PrintDocument

        AddHandler prn.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf LoopRelatorio)

        'Relatorio
        prnPreview = New PrintPreviewDialog()
        With prnPreview
            .Document = prn
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "RELAÇÃO DE CARTÃO DE CRÉDITO"
            .ShowDialog()
        End With
        prnPreview.Dispose()
        prn.Dispose()

    End Sub

    ''' <summary>
    ''' Checks the emission, start and end dates in that order. At the first problem it shows a
    ''' message, moves focus to that field and returns False. An equal start and end date is
    ''' accepted.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", _
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        ValidaCampos = True
    End Function

    ''' <summary>
    ''' Resets all pagination, grouping and total state, so a report starts at row 0 (lIndexDados =
    ''' -1) and page 1, with rows pending and no total held back.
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
        ' A time-only value with no real calendar date, so the first row's date always starts a
        ' new group.
        lData = CDate("00:00:00")
        lSubTotalQuantidade = 0
        lSubTotal = 0
        lSubTotalAdm = 0
        lTotalQuantidade = 0
        lSubClienteQuantidade = 0
        lSubCliente = 0
        lSubClienteAdm = 0
        lTotal = 0
        lTotalAdm = 0
        lCodigoCliente = 0
        lNumeroCartao = ""
    End Sub

#End Region

    ''' <summary>
    ''' Validates the form, records an audit entry with the date range, builds the query for the
    ''' chosen format, loads it into dataView and opens the preview. If no rows come back, it shows
    ''' a message instead.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        If ValidaCampos() Then

            'Grava Auditoria
            Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & _
                " Dt.Final: " & txtDataFinal.Text)

            lInicioImpDados = True

            If rbtResumido.Checked Then
                lSQl = "SELECT  [Codigo do Cliente], [Data da Autorizacao],"
                ' SUM(1) counts the authorizations in each date/client group, which the report
                ' prints as "QTD".
                lSQl &= "       SUM(Valor) AS Total, SUM(1) As Qtd,"
                ' The fee is rounded per authorization before summing. For example, 150.00 and
                ' 50.00 at 2.5% give 3.75 + 1.25 = 5.00, and the printed rate is the average
                ' percentage of the group.
                lSQl &= "       SUM(Round(Valor * [Percentual ADM] / 100,2)) AS TotalAdm, AVG([Percentual ADM]) AS [Percentual ADM]"
                lSQl &= " FROM  MovimentoAutorizacao"
                ' Both queries exclude one establishment code, keep only rows whose Aprovado
                ' status matches the approved text, and take the date range inclusively at both
                ' ends.
                lSQl &= " WHERE MovimentoAutorizacao.[Codigo do Estabelecimento] <> " & CStr(315100)
                lSQl &= "   AND MovimentoAutorizacao.Aprovado = " & preparaTexto("CRT-APROVADO")
                lSQl &= "   AND MovimentoAutorizacao.[Data da Autorizacao] >= " & preparaData(CDate(txtDataInicial.Text))
                lSQl &= "   AND MovimentoAutorizacao.[Data da Autorizacao] <= " & preparaData(CDate(txtDataFinal.Text))
                If cboCliente.SelectedIndex > 0 Then
                    lSQl &= "   AND MovimentoAutorizacao.[Codigo do Cliente] = " & CStr(CType(cboCliente.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData)
                End If
                ' Ordering by date first keeps each date's rows together, which the date-based
                ' subtotal in LoopDados depends on.
                lSQl &= " GROUP BY [Data da Autorizacao], [Codigo do Cliente]"
                lSQl &= " ORDER BY [Data da Autorizacao], [Codigo do Cliente]"
            Else
                ' Detailed mode returns one row per authorization with Qtd fixed at 1. It joins
                ' Cliente and UsuarioCartao, so only authorizations with a matching client and
                ' card-user record appear.
                lSQl = "SELECT  Cliente.[Nome Fantasia] As NomeCliente, MovimentoAutorizacao.[Data da Autorizacao],"
                lSQl &= "       MovimentoAutorizacao.[Numero do Cartao], MovimentoAutorizacao.Valor AS Total,"
                lSQl &= "       UsuarioCartao.Nome As NomeUsuarioCartao, MovimentoAutorizacao.[Codigo do Cliente],"
                lSQl &= "       MovimentoAutorizacao.[Percentual ADM], Round(Valor * [Percentual ADM] / 100,2) AS TotalAdm,"
                lSQl &= "       MovimentoAutorizacao.NSU, MovimentoAutorizacao.PDV, 1 As Qtd"
                lSQl &= " FROM  MovimentoAutorizacao, Cliente, UsuarioCartao"
                lSQl &= " WHERE MovimentoAutorizacao.[Codigo do Cliente] = Cliente.Codigo"
                lSQl &= "   AND MovimentoAutorizacao.[Codigo do Cliente] = UsuarioCartao.[Codigo do Cliente]"
                lSQl &= "   AND MovimentoAutorizacao.[Codigo do Cliente Conveniado] = UsuarioCartao.Codigo"
                lSQl &= "   AND MovimentoAutorizacao.[Codigo do Estabelecimento] <> " & CStr(315100)
                lSQl &= "   AND MovimentoAutorizacao.Aprovado = " & preparaTexto("CRT-APROVADO")
                lSQl &= "   AND MovimentoAutorizacao.[Data da Autorizacao] >= " & preparaData(CDate(txtDataInicial.Text))
                lSQl &= "   AND MovimentoAutorizacao.[Data da Autorizacao] <= " & preparaData(CDate(txtDataFinal.Text))
                If cboCliente.SelectedIndex > 0 Then
                    lSQl &= "   AND MovimentoAutorizacao.[Codigo do Cliente] = " & CStr(CType(cboCliente.SelectedItem, Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem).ItemData)
                End If
                ' Sorting by client name and then card-user name groups each client's rows, and
                ' within them each user's rows, for the client and card breaks in LoopDados.
                lSQl &= " ORDER BY Cliente.[Nome Fantasia], UsuarioCartao.Nome, MovimentoAutorizacao.[Data da Autorizacao]"
            End If

            dsTabela = TefConexao.MontaDS(lSQl, "MovimentoAutorizacao")
            dataView = dsTabela.Tables(0).DefaultView

            If dataView.Count > 0 Then
                ' The state is reset before every preview, so a second report from the same form
                ' does not carry over totals or page numbers.
                Call ZeraVariaveis()
                Call Relatorio()
            Else
                MessageBox.Show("Não existe cartões de crédito no período informado!", "Relatório não será impresso!", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Enter in the client combo moves focus to the print button and is swallowed, so the key has
    ''' no further effect.
    ''' </summary>
    Private Sub cboCartao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCliente.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

#Region "DataEmissao"
    ''' <summary>
    ''' On entry the date is unmasked through fDesmascaraData and the first four characters are
    ''' selected; leaving the field masks it again.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves along the chain emission → start → end → client → print. Any key whose code is
    ''' zero after these checks is marked handled, so it never reaches the text box.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If
        ' The key code passes through ValidaInteiro before the zero check below.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Masks the date again when focus leaves the field, which ValidaCampos then checks with
    ''' IsDate.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub
#End Region

#Region "DataInicial"
    ''' <summary>
    ''' Same unmask-and-select behaviour as the emission date field, applied to the start date.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = sgp_variaveis_globais.fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter in the start date moves on to the end date.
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

    ''' <summary>
    ''' Masks the start date again on leaving.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub
#End Region

#Region "DataFinal"
    ''' <summary>
    ''' Same unmask-and-select behaviour for the end date.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter in the end date moves on to the client combo.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboCliente.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Masks the end date again on leaving.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub
#End Region

End Class
