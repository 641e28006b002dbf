' Builds and previews a printed report of cash shortfalls and surpluses for each date, period and
' movement type. The print button first validates the filters. It then runs one SQL query that
' sums credit-side values as entries and debit-side values as exits, resets the paging state and
' opens a print preview. That preview calls LoopRelatorio once per page. Each page gets a header,
' a column header and as many grouped rows as fit. Form fields carry the running position, group
' sums, grand totals and next row index between pages, and they are reset once no more pages
' follow.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Public Class EmissaoFaltaCaixaGeral
	Inherits System.Windows.Forms.Form

    Dim lFlagCadastro As Short
    Dim lSQl As String
    ''' <summary>
    ''' Page arguments of the page being drawn. LoopRelatorio sets this before any drawing, because
    ''' ImprimeTexto measures and draws through it instead of taking a Graphics parameter.
    ''' </summary>
    Dim lE As System.Drawing.Printing.PrintPageEventArgs

    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 8)
    Dim FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)
    ''' <summary>
    ''' Layout values are in millimetres, since LoopRelatorio sets the page unit to millimetres: top
    ''' margin, left margin, page height and content width. lLinha is the vertical offset below the
    ''' top margin where the next row is drawn.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 5
    Dim lAltura As Single = 285
    Dim lLargura As Single = 197
    Dim lLinha As Single

    ''' <summary>
    ''' Black 0.3 mm pen for boxes and column dividers. LoopRelatorio sets its width again on every
    ''' page.
    ''' </summary>
    Dim lPenaDesenho As Pen = New Pen(Color.FromArgb(0, 0, 0), 0.3)

    Dim lPagina As Short

    ''' <summary>
    ''' Paging state kept across PrintPage calls and reset by ZeraVariaveis. lIndexDados is the last
    ''' row consumed, lMaisPagina asks for another page, lImprimeDados says rows remain, and
    ''' lImprimeTotal says the grand total row was pushed to the next page.
    ''' </summary>
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    Dim lMaisPagina As Boolean
    Dim lImprimeDados As Boolean
    Dim lImprimeTotal As Boolean

    ''' <summary>
    ''' Key of the group being summed. A row whose date, period or movement type differs from these
    ''' starts a new group.
    ''' </summary>
    Dim lData As Date
    Dim lPeriodo As Short
    Dim lTipoMovimento As Short

    ''' <summary>
    ''' The sub sums hold the current group and survive a page break, so a group split across pages
    ''' still prints once with its full sums. lTotalEntrada adds positive group balances and
    ''' lTotalSaida adds zero or negative ones, so lTotalSaida stays zero or below.
    ''' </summary>
    Dim lSubEntrada As Decimal
    Dim lSubSaida As Decimal
    Dim lTotalEntrada As Decimal
    Dim lTotalSaida As Decimal

    ''' <summary>
    ''' The combo fillers and the report query share these two fields. Each one replaces them, so
    ''' the report rows are in dataView only after btnImprimir_Click reloads it.
    ''' </summary>
    Dim dsTabela As New DataSet
    Dim dataView As New DataView

    ''' <summary>
    ''' After a successful Localizar call, the code reads the found record's fields from properties
    ''' such as CodigoFuncionario, Codigo and Nome.
    ''' </summary>
    Dim AberturaCaixa As New CadastroDLL.cAberturaCaixa
    Dim Funcionario As New CadastroDLL.cFuncionario
    Dim TipoMovimentoCaixa As New CadastroDLL.cTipoMovimentoCaixa

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Puts the current moment in the emission date and today in both reference dates, then fills
    ''' the three lookup combos and focuses the print button.
    ''' </summary>
    Private Sub EmissaoFaltaCaixaGeral_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Name, 1, "")

        txtDataEmissao.Text = fMascaraData(Now)
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        ' These fillers overwrite dsTabela and dataView. The report query reloads both before
        ' printing.
        PreencheCboFuncionario()
        PreencheCboPeriodo()
        PreencheCboTipoMovimento()

        btnImprimir.Focus()
    End Sub

    Private Sub EmissaoFaltaCaixaGeral_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    ''' <summary>
    ''' Writes an audit entry on close, with a different action code from the one written on load.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Name, 11, "")
    End Sub

    ''' <summary>
    ''' Draws the 20 mm header box and sets lLinha to 20, so the column header starts right below
    ''' it. Text bottoms sit 5, 10, 15 and 20 mm below the top margin, the last on the box's lower
    ''' edge.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 20)
            lLinha = 20
        End With

        ' The counter is 0 after ZeraVariaveis, so the first page prints as 001.
        lPagina = lPagina + 1

        ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa + ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        ImprimeTexto("FALTA DE CAIXA GERAL", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        ImprimeTexto("PÁGINA: " + Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        ImprimeTexto("REFERÊNCIA: " + txtDataInicial.Text + " A " + txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        ImprimeTexto("PERÍODO: " + cboPeriodoInicial.Text + " A " + cboPeriodoFinal.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")
        ImprimeTexto("FUNCIONÁRIO: " + cboFuncionario.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 20, "E")
        ImprimeTexto("TIPO DO MOVIMENTO: " + cboTipoMovimento.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 20, "E")
    End Sub

    ''' <summary>
    ''' Draws one table row at lLinha. With pImpCab it draws the 10 mm two-line column header;
    ''' otherwise it draws a 5 mm data row for dataView row pI. A data row uses the group sums and
    ''' totals that LoopDados has just updated. Either way, lLinha grows by the row's height.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)
        Dim SomaAux As Decimal = 5
        If pImpCab Then SomaAux = 10

        Dim Aux As String
        Dim Saldo As Decimal

        With Rel.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, SomaAux)

            ' Column dividers sit at 67, 89, 113, 137, 161 and 171 mm from the left margin. The
            ' header and data cells use these same bounds.
            .DrawLine(lPenaDesenho, lMargemE + 67, lMargemS + lLinha, lMargemE + 67, lMargemS + lLinha + SomaAux)
            .DrawLine(lPenaDesenho, lMargemE + 89, lMargemS + lLinha, lMargemE + 89, lMargemS + lLinha + SomaAux)
            .DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + SomaAux)
            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + SomaAux)
            .DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + SomaAux)
            .DrawLine(lPenaDesenho, lMargemE + 171, lMargemS + lLinha, lMargemE + 171, lMargemS + lLinha + SomaAux)

            If pImpCab Then
                ImprimeTexto("NOME DO FUNCIONÁRIO", FontDados, lMargemE, lMargemE + 67, lMargemS + lLinha + 5, "E")
                ImprimeTexto("DATA DO", FontDados, lMargemE + 67, lMargemE + 89, lMargemS + lLinha + 5, "C")
                ImprimeTexto("FALTA", FontDados, lMargemE + 89, lMargemE + 113, lMargemS + lLinha + 5, "C")
                ImprimeTexto("SOBRA", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")
                ImprimeTexto("SALDO", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
                ImprimeTexto("PER.", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
                ImprimeTexto("TIPO DO", FontDados, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                ' Moves down to the header's second text line. The increment at the end of the
                ' method adds the other 5 mm, making 10 in all.
                lLinha = lLinha + 5

                ImprimeTexto("", FontDados, lMargemE, lMargemE + 67, lMargemS + lLinha + 5, "E")
                ImprimeTexto("CAIXA", FontDados, lMargemE + 67, lMargemE + 89, lMargemS + lLinha + 5, "C")
                ImprimeTexto("", FontDados, lMargemE + 89, lMargemE + 113, lMargemS + lLinha + 5, "C")
                ImprimeTexto("", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")
                ImprimeTexto("", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
                ImprimeTexto("", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
                ImprimeTexto("MOVIMENTO", FontDados, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            Else
				' This placeholder stays when either the cash opening lookup or the employee
				' lookup fails.
				Aux = "** NÃO CADASTRADO **"
                If AberturaCaixa.LocalizarDataTipoPer(gEmpresa, CDate(dataView.Item(pI).Item("Data")), "NF", CShort(dataView.Item(pI).Item("Periodo")), 1, CShort(dataView.Item(pI).Item("Tipo do Movimento"))) Then
                    If Funcionario.LocalizarCodigo(gEmpresa, AberturaCaixa.CodigoFuncionario) Then Aux = Funcionario.Nome
                End If
                ImprimeTexto(Aux, FontDados, lMargemE, lMargemE + 67, lMargemS + lLinha + 5, "E")
                ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data")), FontDados, lMargemE + 67, lMargemE + 89, lMargemS + lLinha + 5, "C")

                ' Group balance from the sums LoopDados has not yet cleared. A negative value goes
                ' under FALTA, a positive one under SOBRA, and zero prints in neither. Example:
                ' entries 100 and exits 150 give -50,00 under FALTA.
                Saldo = lSubEntrada - lSubSaida
                If Saldo < 0 Then
                    ImprimeTexto(FormatNumber(Saldo, 2), FontDados, lMargemE + 89, lMargemE + 113, lMargemS + lLinha + 5, "D")
                ElseIf Saldo > 0 Then
                    ImprimeTexto(FormatNumber(Saldo, 2), FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
                End If

                ' Running balance after this group. lTotalSaida is zero or negative, so
                ' multiplying it by -1 and subtracting adds it. Example: totals 30 and -50 give 30
                ' - 50 = -20,00.
                Saldo = lTotalEntrada - (lTotalSaida * (-1))
                ImprimeTexto(FormatNumber(Saldo, 2), FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")

                ImprimeTexto(dataView.Item(pI).Item("Periodo"), FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
                ' The type name prints only when its code is found; otherwise the cell stays
                ' empty.
                If TipoMovimentoCaixa.LocalizarCodigo(CShort(dataView.Item(pI).Item("Tipo do Movimento"))) Then
                    ImprimeTexto(TipoMovimentoCaixa.Nome, FontDados, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
                End If
            End If


            lLinha = lLinha + 5

        End With
    End Sub

    ''' <summary>
    ''' Draws pString in the column from pXI to pXF, with its bottom near pYF, all in millimetres.
    ''' 'C' centres, 'E' aligns left and 'D' aligns right; any other code keeps StringFormat's
    ''' default near alignment.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim lFormato As New StringFormat
        Dim lRetangulo As New RectangleF

        lRetangulo.X = pXI
        ' The box is one font height plus 0.5 mm tall. It runs from 0.3 mm above a font height
        ' over pYF down to 0.2 mm below pYF, and the text is centred vertically in it.
        lRetangulo.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lRetangulo.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lRetangulo.Width = pXF - pXI

        Select Case pPosicao
            Case "C"
                lFormato.Alignment = StringAlignment.Center
            Case "E"
                lFormato.Alignment = StringAlignment.Near
            Case "D"
                lFormato.Alignment = StringAlignment.Far
        End Select

        lFormato.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lRetangulo, lFormato)

    End Sub

    ''' <summary>
    ''' Draws the grand total row: the sum of negative group balances under FALTA, the sum of
    ''' positive ones under SOBRA, and their net under SALDO. Clearing lMaisPagina makes this the
    ''' last page.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        With Rel.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)

            .DrawLine(lPenaDesenho, lMargemE + 89, lMargemS + lLinha, lMargemE + 89, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + 5)

            ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, lMargemE + 89, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalSaida, 2), FontDadosNegrito, lMargemE + 89, lMargemE + 113, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalEntrada, 2), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")

            ' lTotalEntrada now holds the net; for example, 120 and -45 give 75. ZeraVariaveis
            ' resets it once the last page is done.
            lTotalEntrada = lTotalEntrada - (lTotalSaida * (-1))
            ImprimeTexto(FormatNumber(lTotalEntrada, 2), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")

            lLinha = lLinha + 5
        End With

        lMaisPagina = False
    End Sub

    ''' <summary>
    ''' Fills the rest of the page with rows, starting after lIndexDados so each page resumes where
    ''' the previous one stopped. Every page starts with the column header. Each row then passes the
    ''' employee filter, is added to its group, and the group prints when it ends.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        If lImprimeDados Then
            ImprimeDados(Rel, True, 0)
            Dim I As Short
            Dim lOK As Boolean
            Dim lSaldo As Decimal
            ' After ZeraVariaveis, lIndexDados is -1, so the first page starts at row 0.
            ' lIndexDados is updated before any early exit so the next page knows where to resume.
            For I = lIndexDados + 1 To dataView.Count - 1
                lIndexDados = I
                lOK = True
                ' With a specific employee chosen, a row is dropped only when the cash opening
                ' lookup succeeds and names another employee; a failed lookup keeps the row. The
                ' lookup uses only date, period and type, so all rows of one group are kept or
                ' dropped together.
                If cboFuncionario.SelectedIndex > 0 Then
                    If AberturaCaixa.LocalizarDataTipoPer(gEmpresa, CDate(dataView.Item(I).Item("Data")), "NF", CShort(dataView.Item(I).Item("Periodo")), 1, CShort(dataView.Item(I).Item("Tipo do Movimento"))) Then
                        If AberturaCaixa.CodigoFuncionario <> VB6.GetItemData(cboFuncionario, cboFuncionario.SelectedIndex) Then lOK = False
                    End If
                End If
                If lOK Then
                    ' A change in date, period or movement type starts a new group with zero
                    ' sums. Each row's sums are added, and the group prints at its last row.
                    If lData <> dataView.Item(I).Item("Data") Or lPeriodo <> dataView.Item(I).Item("Periodo") Or lTipoMovimento <> dataView.Item(I).Item("Tipo do Movimento") Then
                        lData = CDate(dataView.Item(I).Item("Data"))
                        lPeriodo = CShort(dataView.Item(I).Item("Periodo"))
                        lTipoMovimento = CShort(dataView.Item(I).Item("Tipo do Movimento"))
                        lSubEntrada = 0
                        lSubSaida = 0
                    End If
                    lSubEntrada = lSubEntrada + dataView.Item(I).Item("TotalEntrada")
                    lSubSaida = lSubSaida + dataView.Item(I).Item("TotalSaida")
                    If FimGrupo(I) Then
                        ' Groups rely on the query's ORDER BY Data, Periodo and [Tipo do
                        ' Movimento] keeping same-key rows adjacent. A positive balance goes to
                        ' lTotalEntrada, and a zero or negative one to lTotalSaida.
                        lSaldo = lSubEntrada - lSubSaida
                        If lSaldo > 0 Then
                            lTotalEntrada = lTotalEntrada + lSaldo
                        Else
                            lTotalSaida = lTotalSaida + lSaldo
                        End If
                        ImprimeDados(Rel, False, I)
                        lSubEntrada = 0
                        lSubSaida = 0
                    End If
                    ' Once lLinha passes 255 mm (275 mm from the page top) and rows remain, the
                    ' page ends here. The next PrintPage call resumes after lIndexDados and keeps
                    ' the partial group sums.
                    If lLinha > 255 Then
                        If lIndexDados < dataView.Count - 1 Then
                            lMaisPagina = True
                            Exit Sub
                        End If
                    End If
                End If
            Next
            ' lImprimeDados is cleared only when the last row has been consumed. If a page filled
            ' exactly on the last row, the total below is deferred to the next page.
            If lIndexDados = dataView.Count - 1 Then lImprimeDados = False
        End If

        ' The total row needs 5 mm. If the page is already past 255 mm, the total is deferred and
        ' LoopRelatorio prints it on the next page right after the header.
        If lLinha > 255 Then
            lMaisPagina = True
            lImprimeTotal = True
        Else
            ImprimeTotal(Rel)
        End If
    End Sub

    ''' <summary>
    ''' True when row pI ends its group: either it is the last row or the next row differs in date,
    ''' period or movement type. Example: two rows with the same date, period 1 and type 3 give
    ''' False for the first and True for the second.
    ''' </summary>
    Private Function FimGrupo(ByVal pI As Short) As Boolean
        If pI >= dataView.Count - 1 Then Return True
        Return CDate(dataView.Item(pI + 1).Item("Data")) <> CDate(dataView.Item(pI).Item("Data")) OrElse CShort(dataView.Item(pI + 1).Item("Periodo")) <> CShort(dataView.Item(pI).Item("Periodo")) OrElse CShort(dataView.Item(pI + 1).Item("Tipo do Movimento")) <> CShort(dataView.Item(pI).Item("Tipo do Movimento"))
    End Function

    ''' <summary>
    ''' PrintPage handler. Each call draws one page in millimetres: first the header, then a
    ''' deferred total if one is pending, then rows while any remain.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        ' Set before anything else, because ImprimeTexto draws through lE.
        lE = Rel

        Dim yPos As Single
        Dim leftMargin As Single = Rel.MarginBounds.Left
        Dim lineHeight As Single = FontTitulo.GetHeight(Rel.Graphics)
        Dim pY As Single
        Dim pX As Single

        With Rel.Graphics
            .PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3
            pY = lMargemS + 3
            pX = lMargemE + 3

            ImprimeCabecalho(Rel)

            If lImprimeTotal Then
                ImprimeTotal(Rel)
            End If

            If lImprimeDados Then LoopDados(Rel)

            Rel.HasMorePages = False
            If lFimImpDados And Not lContinuaDados Then ZeraVariaveis()

            ' After the last page the state is reset. Rendering the document again, as the preview
            ' dialog does when it prints, then starts from the first row and page 1.
            Rel.HasMorePages = lMaisPagina
            If lMaisPagina = False Then
                ZeraVariaveis()
            End If

            lE = Rel
        End With

    End Sub

    ''' <summary>
    ''' Item 0 means all employees and has value 0, so SelectedIndex &gt; 0 means a specific
    ''' employee. That item's data is the employee's Codigo, and the list is sorted by name.
    ''' </summary>
    Private Sub PreencheCboFuncionario()

        cboFuncionario.Items.Clear()
        cboFuncionario.Items.Add(New VB6.ListBoxItem("Todos os Funcionários", 0))

        dsTabela = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " + CStr(gEmpresa) + " ORDER BY Nome")
        dataView = dsTabela.Tables(0).DefaultView
        Dim I As Short
        For I = 0 To dataView.Count - 1
            cboFuncionario.Items.Add(New VB6.ListBoxItem(dataView.Item(I).Item("Nome"), dataView.Item(I).Item("Codigo")))
        Next

        cboFuncionario.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Periods 1 to 5, each with item data equal to its number, so index order matches period
    ''' order. The default range covers all five.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Dim I As Short

        cboPeriodoInicial.Items.Clear()
        cboPeriodoFinal.Items.Clear()
        For I = 1 To 5
            cboPeriodoInicial.Items.Add(New VB6.ListBoxItem(CStr(I), I))
            cboPeriodoFinal.Items.Add(New VB6.ListBoxItem(CStr(I), I))
        Next

        cboPeriodoInicial.SelectedIndex = 0
        cboPeriodoFinal.SelectedIndex = 4
    End Sub

    ''' <summary>
    ''' Item 0 means all movement types. btnImprimir_Click filters by type only when a later item is
    ''' chosen.
    ''' </summary>
    Private Sub PreencheCboTipoMovimento()

        cboTipoMovimento.Items.Clear()
        cboTipoMovimento.Items.Add(New VB6.ListBoxItem("Todos os Movimentos", 0))

        dsTabela = TipoMovimentoCaixa.MontaDS("SELECT Codigo, Nome FROM TipoMovimentoCaixa ORDER BY Nome")
        dataView = dsTabela.Tables(0).DefaultView
        Dim I As Short
        For I = 0 To dataView.Count - 1
            cboTipoMovimento.Items.Add(New VB6.ListBoxItem(dataView.Item(I).Item("Nome"), dataView.Item(I).Item("Codigo")))
        Next

        cboTipoMovimento.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Opens a maximised preview at 100% zoom, and LoopRelatorio runs once per page as it renders.
    ''' The dialog is modal, so both objects are disposed only after it closes.
    ''' </summary>
    Private Sub Relatorio()
        Dim lDialog As System.Windows.Forms.PrintPreviewDialog
        Dim Doc As New System.Drawing.Printing.PrintDocument

        AddHandler Doc.PrintPage, AddressOf LoopRelatorio

        lDialog = New PrintPreviewDialog
        With lDialog
            .Document = Doc
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "FALTA DE CAIXA GERAL"
            .ShowDialog()
        End With
        lDialog.Dispose()
        Doc.Dispose()


    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, showing a message and focusing
    ''' that field. Returns True only when every check passes. Periods are compared by index, which
    ''' follows period order.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim Retorno As Boolean = False

        If Not (IsDate(txtDataEmissao.Text)) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        ElseIf Not (IsDate(txtDataInicial.Text)) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf Not (IsDate(txtDataFinal.Text)) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um funcionário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()
        ElseIf cboTipoMovimento.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de movimento.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoMovimento.Focus()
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
            Retorno = True
        End If

        Return Retorno
    End Function

    ''' <summary>
    ''' Resets paging state, group keys and sums. It runs before each report and again after its
    ''' last page.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lInicioImpDados = False
        lFimImpDados = False
        ' -1 makes LoopDados begin at row 0.
        lIndexDados = -1
        lContinuaDados = False
        lMaisPagina = False
        lImprimeDados = True
        lImprimeTotal = False
        lPagina = 0

        ' Start key for the first group. With the listed periods 1 to 5, period 0 matches no row,
        ' so the first row opens a new group.
        lData = "00:00:00"
        lPeriodo = 0
        lTipoMovimento = 0

        lSubEntrada = 0
        lSubSaida = 0
        lTotalEntrada = 0
        lTotalSaida = 0
    End Sub

    ''' <summary>
    ''' Validates the filters, writes an audit entry with the dates and the employee combo text,
    ''' builds and runs the query, then resets state and opens the preview, or reports that no rows
    ''' were found.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() Then

            GravaAuditoria(1, Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text & " Cartão: " & cboFuncionario.Text)

            lInicioImpDados = True

            lSQl = ""
            ' The two halves are joined by UNION, giving one row per date, period and type in each
            ' half. The first half sums values credited to account 111010001 as TotalEntrada; the
            ' second sums values debited to it as TotalSaida. A key with both kinds of value
            ' yields two rows, and LoopDados adds them into one group.
            lSQl += "SELECT Data, Periodo, [Tipo do Movimento], SUM(Valor) AS TotalEntrada, 0 AS TotalSaida"
			lSQl += "  FROM MovimentoCaixaPista"
			lSQl += " WHERE Empresa = " & gEmpresa
            lSQl += "   AND Data >= " & preparaData(CDate(txtDataInicial.Text))
            lSQl += "   AND Data <= " & preparaData(CDate(txtDataFinal.Text))
            ' The type filter uses the code found from the combo's text. If that name lookup
            ' fails, the query keeps all types. The employee filter is not in the SQL; LoopDados
            ' applies it row by row.
            If cboTipoMovimento.SelectedIndex > 0 Then
                If TipoMovimentoCaixa.LocalizarNome(cboTipoMovimento.Text) Then
                    lSQl += "   AND [Tipo do Movimento] = " & TipoMovimentoCaixa.Codigo
                End If
            End If
            ' Period bounds come from the combo text through Val.
            lSQl += "   AND Periodo >= " & Val(cboPeriodoInicial.Text)
            lSQl += "   AND Periodo <= " & Val(cboPeriodoFinal.Text)
            lSQl += "   AND [Numero da Conta Credito] = " & preparaTexto("111010001")
			lSQl += " GROUP BY Data, Periodo, [Tipo do Movimento]"
			lSQl += " "
			lSQl += " UNION"
			lSQl += " "
			lSQl += "SELECT Data, Periodo, [Tipo do Movimento], 0 As TotalEntrada, SUM(Valor) AS TotalSaida"
			lSQl += "  FROM MovimentoCaixaPista"
			lSQl += " WHERE Empresa = " & gEmpresa
			lSQl += "   AND Data >= " & preparaData(CDate(txtDataInicial.Text))
			lSQl += "   AND Data <= " & preparaData(CDate(txtDataFinal.Text))
			If cboTipoMovimento.SelectedIndex > 0 Then
				If TipoMovimentoCaixa.LocalizarNome(cboTipoMovimento.Text) Then
					lSQl += "   AND [Tipo do Movimento] = " & TipoMovimentoCaixa.Codigo
				End If
			End If
			lSQl += "   AND Periodo >= " & Val(cboPeriodoInicial.Text)
			lSQl += "   AND Periodo <= " & Val(cboPeriodoFinal.Text)
			lSQl += "   AND [Numero da Conta Debito] = " & preparaTexto("111010001")
			lSQl += " GROUP BY Data, Periodo, [Tipo do Movimento]"
			lSQl += " ORDER BY Data, Periodo, [Tipo do Movimento], [TotalSaida]"

            ' The result replaces the combo data held in dsTabela and dataView.
            dsTabela = Funcionario.MontaDS(lSQl)
            dataView = dsTabela.Tables(0).DefaultView

            If dataView.Count > 0 Then
                ZeraVariaveis()
                Relatorio()
            Else
                MessageBox.Show("Não existe movimento de caixa no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along a chain: emission date, initial date, final date, employee, movement
    ''' type, initial period, final period, then the print button. Setting KeyAscii to 0 marks the
    ''' key as handled.
    ''' </summary>
    Private Sub cboFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoMovimento.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Last link of the chain: Enter here focuses the print button.
    ''' </summary>
    Private Sub cboPeriodoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub cboPeriodoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoInicial.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoFinal.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub cboTipoMovimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoMovimento.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoInicial.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' On entry the date is unmasked and its first four characters are selected. Leave masks it
    ''' again, so editing happens on the unmasked text.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        ' The keystroke is dropped whenever KeyAscii is 0 after this call.
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True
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
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If

        ' Same digit check and discard rule as the emission date field.
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True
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
    ''' Enter here moves on to the employee combo. The digit check and discard rule match the other
    ''' date fields.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFuncionario.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Masks the date again on leaving, as the other date fields do.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

End Class
