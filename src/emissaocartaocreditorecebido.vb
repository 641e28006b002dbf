' Builds and previews a printed report of credit-card receipts for a date range and either one
' card or all cards, summarized per date and card or listed per settlement. The print button
' validates the inputs, builds a SQL query, loads the rows into the shared dataView and opens a
' print preview. Each page is then drawn by LoopRelatorio, which calls the header, data and total
' routines in turn. The paging state (row index, running subtotals and totals, pending-total and
' more-pages flags) lives in form fields that persist between PrintPage calls. For that reason
' ZeraVariaveis must run before the first page, and it runs again after the last one; all drawing
' is in millimetres, with lLinha as the vertical cursor below the top margin.
Imports CadastroDLL

Public Class EmissaoCartaoCreditoRecebido
	Inherits System.Windows.Forms.Form
	Dim lFlagCadastro As Short
	Dim lSQl As String
	''' <summary>
	''' Event args of the page being drawn. ImprimeTexto measures and draws through its Graphics, so
	''' it must be set before any text is printed on a page.
	''' </summary>
	Dim lE As System.Drawing.Printing.PrintPageEventArgs
	''' <summary>
	''' Titles use the 10 pt fonts and table cells the 8 pt ones; the bold 8 pt font marks subtotal
	''' and total rows.
	''' </summary>
	Dim FontTitulo As New System.Drawing.Font("Verdana", 10, FontStyle.Bold)
	Dim FontNormal As New System.Drawing.Font("Verdana", 10, FontStyle.Regular)
	Dim FontDados As New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
	Dim FontDadosNegrito As New System.Drawing.Font("Verdana", 8, FontStyle.Bold)
	''' <summary>
	''' Page geometry in millimetres, since LoopRelatorio switches PageUnit: lMargemS is the top
	''' offset, lMargemE the left offset and lLargura the width of every box.
	''' </summary>
	Dim lMargemS As Single = 20
	Dim lMargemE As Single = 5
	Dim lAltura As Single = 285
	Dim lLargura As Single = 197
	''' <summary>
	''' Vertical cursor measured from lMargemS; ImprimeCabecalho sets it to 15 and each row adds 5.
	''' </summary>
	Dim lLinha As Single
	Dim lPenaDesenho As New System.Drawing.Pen(System.Drawing.Color.FromArgb(0, 0, 0), 0.3)
	Dim lPagina As Short
	Dim lInicioImpDados As Boolean
	Dim lFimImpDados As Boolean
	''' <summary>
	''' Index of the last row printed. LoopDados resumes at lIndexDados + 1 on the next page, and
	''' ZeraVariaveis sets it to -1 so the first page starts at row 0.
	''' </summary>
	Dim lIndexDados As Short
	Dim lContinuaDados As Boolean
	''' <summary>
	''' lMaisPagina becomes HasMorePages; lImprimeDados stays True while rows remain; lImprimeTotal
	''' marks a grand total deferred to the next page.
	''' </summary>
	Dim lMaisPagina As Boolean
	Dim lImprimeDados As Boolean
	Dim lImprimeTotal As Boolean
	Dim lTipoData As String
	''' <summary>
	''' Date of the current group; a change in the Data column closes the running subtotal.
	''' </summary>
	Dim lData As Date
	Dim lCodigoCartao As Short
	''' <summary>
	''' Subtotals cover one date and are reset when it changes; the totals below run across the
	''' whole report.
	''' </summary>
	Dim lSubTotalQuantidade As Integer
	Dim lSubTotal As Decimal
	Dim lSubTotalAdm As Decimal
	Dim lSubTotalAntecipacao As Decimal
	Dim lTotalQuantidade As Integer
	Dim lTotal As Decimal
	Dim lTotalAdm As Decimal
	Dim lTotalAntecipacao As Decimal
	''' <summary>
	''' Shared by PreencheCboCartao and the report; btnImprimir reloads both before printing.
	''' </summary>
	Dim dsTabela As New DataSet
	Dim dataView As New DataView
	Dim Cartao As New CadastroDLL.cCartaoCredito

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Private Sub EmissaoCartaoCreditoRecebido_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		GravaAuditoria(1, Me.Name, 1, "")

		' The emission date is printed in the header of every page; both range dates default to
		' today.
		txtDataEmissao.Text = fMascaraData(Now)
		txtDataInicial.Text = fMascaraData(Today.Date)
		txtDataFinal.Text = fMascaraData(Today.Date)
		PreencheCboCartao()
		' Index 0 is the 'all cards' entry that PreencheCboCartao always adds first.
		cboCartao.SelectedIndex = 0
		btnImprimir.Focus()

	End Sub

	Private Sub EmissaoCartaoCreditoRecebido_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub

	Private Sub Finaliza()

		GravaAuditoria(1, Me.Name, 11, "")

	End Sub

	''' <summary>
	''' Draws the 15 mm title box, resets lLinha to just below it and advances the page number, so
	''' it must be the first drawing call of each page.
	''' </summary>
	Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

		With e.Graphics
			.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
			lLinha = 15
		End With

		ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
		ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
		ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
		ImprimeTexto("RECEBIMENTO DE CARTÃO DE CRÉDITO", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

		' lPagina is zeroed by ZeraVariaveis, so numbering restarts at 001 on each run of the
		' document.
		lPagina += 1
		ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
		ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
		ImprimeTexto("CARTÃO: " & cboCartao.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")

	End Sub

	''' <summary>
	''' Draws one table line at lLinha: the two-line column header (10 mm tall) when pImpCab is
	''' True, a date subtotal when pI is -1, or else the data row at dataView index pI. Column
	''' borders sit at offsets 57, 79, 103, 113, 137, 161 and 171 mm. The detailed layout adds a
	''' border at 181, splitting the summary's last column into movement type and authorization.
	''' </summary>
	Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)

		Dim lAlturaLinha As Decimal = 5
		If pImpCab Then lAlturaLinha = 10

		With Rel.Graphics
			.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAlturaLinha)
			.DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + lAlturaLinha)
			.DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + lAlturaLinha)
			.DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + lAlturaLinha)
			.DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + lAlturaLinha)
			.DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + lAlturaLinha)
			.DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + lAlturaLinha)
			.DrawLine(lPenaDesenho, lMargemE + 171, lMargemS + lLinha, lMargemE + 171, lMargemS + lLinha + lAlturaLinha)
			If Not rbtResumido.Checked Then .DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, lMargemE + 181, lMargemS + lLinha + lAlturaLinha)

			If pImpCab Then

				ImprimeTexto("CARTÃO", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
				ImprimeTexto("DATA", FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
				ImprimeTexto("VALOR", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")
				ImprimeTexto("TAXA", FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "C")
				ImprimeTexto("VALOR", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")
				ImprimeTexto("VALOR", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
				If rbtResumido.Checked Then
					ImprimeTexto("QTD", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
					ImprimeTexto("VALOR", FontDados, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				Else
					ImprimeTexto("PER.", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
					ImprimeTexto("TIPO", FontDados, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "C")
					ImprimeTexto("NÚMERO", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				End If

				' Moves to the second header line; with the step at the end, the header consumes
				' 10 mm.
				lLinha += 5

				ImprimeTexto("", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
				ImprimeTexto(lTipoData, FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
				ImprimeTexto("VENCIMENTO", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")
				ImprimeTexto("ADM", FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "C")
				ImprimeTexto("ADM", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")

				If rbtResumido.Checked Then
					ImprimeTexto("ANTECIPACAO", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
					ImprimeTexto("", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
					ImprimeTexto("RECEBIDO", FontDados, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				Else
					ImprimeTexto("RECEBIDO", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
					ImprimeTexto("", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
					ImprimeTexto("MOV.", FontDados, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "C")
					ImprimeTexto("AUTORIZ.", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				End If
			Else

				If pI = -1 Then
					' Value received in the subtotal. In summary, fee and advance are subtracted,
					' e.g. 1000.00 - 30.00 - 20.00 = 950.00; in the detailed layout, only the fee
					' is subtracted.
					ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
					ImprimeTexto(fMascaraData(lData), FontDadosNegrito, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
					ImprimeTexto(FormatNumber(lSubTotal, 2), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
					ImprimeTexto(FormatNumber(lSubTotalAdm, 2), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
					' The quantity subtotal is printed in the 161–171 column in both layouts; in
					' the detailed layout that column sits under the PER. header.
					ImprimeTexto(FormatNumber(lSubTotalQuantidade, 0), FontDadosNegrito, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "D")
					If rbtResumido.Checked Then
						ImprimeTexto(FormatNumber(lSubTotalAntecipacao, 2), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
						ImprimeTexto(FormatNumber(lSubTotal - lSubTotalAdm - lSubTotalAntecipacao, 2), FontDadosNegrito, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
					Else
						ImprimeTexto(FormatNumber(lSubTotal - lSubTotalAdm, 2), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
					End If

				Else
					Dim lDesCartao As String
					Dim lTaxa As Decimal

					' Name and rate come from the card register. A code that is not found prints a
					' placeholder name and a 0.00 rate, while the row's amounts are still printed.
					If Cartao.LocalizarCodigo(dataView.Item(pI).Item("Codigo do Cartao")) Then
						lDesCartao = Cartao.Nome
						lTaxa = Cartao.TaxaCusto
					Else
						lDesCartao = "** NÃO CADASTRADO **"
						lTaxa = 0
					End If

					ImprimeTexto(lDesCartao, FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
					ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data")), FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
					ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total"), 2), FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
					ImprimeTexto(FormatNumber(lTaxa, 2), FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "D")
					ImprimeTexto(FormatNumber(dataView.Item(pI).Item("TotalAdm"), 2), FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")

					If rbtResumido.Checked Then
						ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Antecipacao"), 2), FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
						ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Qtd"), 0), FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "D")
						ImprimeTexto(FormatNumber(dataView.Item(pI).Item("TotalRecebido"), 2), FontDados, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
					Else
						' In the detailed layout, the value received is computed per row as Total
						' minus TotalAdm rather than read from a column.
						ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total") - dataView.Item(pI).Item("TotalAdm"), 2), FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
						ImprimeTexto(dataView.Item(pI).Item("Periodo"), FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
						ImprimeTexto(dataView.Item(pI).Item("Tipo do Movimento"), FontDados, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "C")
						ImprimeTexto(dataView.Item(pI).Item("Autorizacao"), FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
					End If

				End If
			End If

			' Every call ends by advancing the cursor 5 mm, which is the value LoopDados compares
			' against its 255 mm limit.
			lLinha += 5
		End With

	End Sub

	''' <summary>
	''' Draws pString in the horizontal band pXI..pXF. The rectangle is one font height h plus 0.5
	''' tall, spanning from pYF - h - 0.3 to pYF + 0.2, with text centred vertically in it. Callers
	''' pass lMargemS + lLinha + 5, so a row drawn at lLinha = 15 (box from 35 to 40) gets its text
	''' just above y = 40. pPosicao 'E', 'C' and 'D' give near, centre and far alignment; any other
	''' value leaves the default.
	''' </summary>
	Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As System.Drawing.Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
		Dim newFormat As New System.Drawing.StringFormat
		Dim lRect As New System.Drawing.RectangleF

		lRect.X = pXI
		lRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
		lRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
		lRect.Width = pXF - pXI

		Select Case pPosicao

			Case "C"
				newFormat.Alignment = StringAlignment.Center

			Case "E"
				newFormat.Alignment = StringAlignment.Near

			Case "D"
				newFormat.Alignment = StringAlignment.Far

		End Select

		newFormat.LineAlignment = StringAlignment.Center

		DesenhaTexto(lE.Graphics, pString, pFont, System.Drawing.Brushes.Black, lRect, newFormat)

	End Sub

	''' <summary>
	''' Draws the grand-total row with the same column borders as ImprimeDados. It clears
	''' lMaisPagina, which ends the document once LoopRelatorio copies that flag to HasMorePages.
	''' </summary>
	Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

		With Rel.Graphics

			.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
			.DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 171, lMargemS + lLinha, lMargemE + 171, lMargemS + lLinha + 5)
			If Not rbtResumido.Checked Then .DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, lMargemE + 181, lMargemS + lLinha + 5)

		End With

		ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
		ImprimeTexto(FormatNumber(lTotal, 2), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
		ImprimeTexto(FormatNumber(lTotalAdm, 2), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
		ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontDadosNegrito, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "D")
		If rbtResumido.Checked Then
			ImprimeTexto(FormatNumber(lTotalAntecipacao, 2), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
			ImprimeTexto(FormatNumber(lTotal - lTotalAdm - lTotalAntecipacao, 2), FontDadosNegrito, lMargemE + 171, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
		Else
			ImprimeTexto(FormatNumber(lTotal - lTotalAdm, 2), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
		End If
		lLinha += 5

		lMaisPagina = False

	End Sub

	''' <summary>
	''' Prints the column header, then rows from lIndexDados + 1 onward, closing a subtotal whenever
	''' the date changes and adding each row to both subtotal and total. When lLinha passes 255 it
	''' sets lMaisPagina and returns, keeping the open subtotal for the next page. Example: the
	''' header leaves lLinha at 25, so 46 lines (rows or subtotals) reach exactly 255 and the 47th
	''' (260) triggers the break.
	''' </summary>
	Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
		If lImprimeDados Then
			ImprimeDados(Rel, True, 0)

			Dim iCont As Short
			For iCont = lIndexDados + 1 To dataView.Count - 1
				lIndexDados = iCont

				If lData <> dataView.Item(lIndexDados).Item("Data") Then
					' A subtotal is printed only when lSubTotal is positive. The first group
					' (subtotal still 0) prints none, and neither does a date whose amounts sum to
					' zero or less.
					If lSubTotal > 0 Then
						ImprimeDados(Rel, False, -1)
						lSubTotalQuantidade = 0
						lSubTotal = 0
						lSubTotalAdm = 0
						lSubTotalAntecipacao = 0
					End If

					lData = dataView.Item(lIndexDados).Item("Data")
				End If

				ImprimeDados(Rel, False, lIndexDados)

				lSubTotalQuantidade += dataView.Item(lIndexDados).Item("Qtd")
				lSubTotal += dataView.Item(lIndexDados).Item("Total")
				lSubTotalAdm += dataView.Item(lIndexDados).Item("TotalAdm")

				lTotalQuantidade += dataView.Item(lIndexDados).Item("Qtd")
				lTotal += dataView.Item(lIndexDados).Item("Total")
				lTotalAdm += dataView.Item(lIndexDados).Item("TotalAdm")

				If rbtResumido.Checked Then
					lSubTotalAntecipacao += dataView.Item(lIndexDados).Item("Antecipacao")
					lTotalAntecipacao += dataView.Item(lIndexDados).Item("Antecipacao")
				End If

				If lLinha > 255 Then
					If lIndexDados < dataView.Count Then
						lMaisPagina = True
						Exit Sub
					End If
				End If
			Next

			' After the rows run out, the data phase ends and later pages skip LoopDados.
			If lIndexDados = dataView.Count - 1 Then lImprimeDados = False

		End If

		' Closes the last date's subtotal; on a page break the Exit Sub above skips this.
		If lSubTotal > 0 Then
			ImprimeDados(Rel, False, -1)
		End If

		' Without room for the total line, the total is deferred, and the next page prints only
		' the header and ImprimeTotal.
		If lLinha > 255 Then
			lMaisPagina = True
			lImprimeTotal = True
		Else
			ImprimeTotal(Rel)
		End If

	End Sub

	''' <summary>
	''' Handler for each PrintPage event. It sets lE, switches to millimetres and prints the header,
	''' then either a deferred total or the next slice of data. It reports through HasMorePages
	''' whether another page follows.
	''' </summary>
	Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
		Dim lWidth, lLeft, lHeight As Single

		lE = Rel

		lLeft = Rel.MarginBounds.Left
		lHeight = FontTitulo.GetHeight(Rel.Graphics)

		With Rel.Graphics
			' Every coordinate used by this form is in millimetres from here on, and the pen width
			' is reapplied in the same unit.
			.PageUnit = GraphicsUnit.Millimeter

			lPenaDesenho.Width = 0.3

			lWidth = lMargemS + 3
			lLeft = lMargemE + 3

		End With

		ImprimeCabecalho(Rel)

		If lImprimeTotal Then ImprimeTotal(Rel)

		If lImprimeDados Then LoopDados(Rel)

		Rel.HasMorePages = False
		If lFimImpDados And Not lContinuaDados Then ZeraVariaveis()
		Rel.HasMorePages = lMaisPagina
		' After the last page the state is reset. Printing from the preview dialog runs the
		' document again, so this makes that run start from row 0 and page 1.
		If Not lMaisPagina Then ZeraVariaveis()

		lE = Rel
	End Sub

	''' <summary>
	''' Fills the combo with an 'all cards' entry carrying value 0, followed by every registered
	''' card ordered by name. This overwrites the shared dsTabela and dataView.
	''' </summary>
	Private Sub PreencheCboCartao()

		cboCartao.Items.Clear()
		cboCartao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os Cartões", 0))

		dsTabela = Cartao.MontaDS("SELECT Codigo, Nome FROM Cartao_Credito ORDER BY Nome")
		dataView = dsTabela.Tables(0).DefaultView

		For iCont As Short = 0 To dataView.Count - 1
			cboCartao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(dataView.Item(iCont).Item("Nome"), dataView.Item(iCont).Item("Codigo")))
		Next

	End Sub
	''' <summary>
	''' Attaches LoopRelatorio to a new document and shows it modally in a maximized preview at 100%
	''' zoom. Both objects are disposed once the dialog closes.
	''' </summary>
	Private Sub Relatorio()
		Dim Preview As System.Windows.Forms.PrintPreviewDialog
		Dim PrintDoc As New System.Drawing.Printing.PrintDocument

		AddHandler PrintDoc.PrintPage, AddressOf Me.LoopRelatorio
		Preview = New PrintPreviewDialog

		With Preview
			.Document = PrintDoc
			.WindowState = FormWindowState.Maximized
			.PrintPreviewControl.Zoom = 1
			.Text = "RECEBIMENTO DE CARTÃO DE CRÉDITO"
			.ShowDialog()
		End With
		Preview.Dispose()
		PrintDoc.Dispose()
	End Sub
	''' <summary>
	''' Checks the inputs in order and stops at the first failure, showing a message and focusing
	''' the relevant control. Returns True only when every check passes.
	''' </summary>
	Private Function ValidaCampos() As Boolean
		ValidaCampos = False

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
		ElseIf rbtResumido.Checked And rbtDataVencimento.Checked Then
			MessageBox.Show("Quando selecionar Resumido por Data, deverá ser por Data da Baixa.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboCartao.Focus()
		Else
			ValidaCampos = True
		End If
	End Function
	Private Sub ZeraVariaveis()
		lInicioImpDados = False
		lFimImpDados = False
		lIndexDados = -1
		lContinuaDados = False
		lMaisPagina = False
		lImprimeDados = True
		lImprimeTotal = False
		lPagina = 0

		' A time-only value, so the first row normally differs from it and opens its date group
		' without printing a subtotal.
		lData = "00:00:00"
		lSubTotalQuantidade = 0
		lSubTotal = 0
		lSubTotalAdm = 0
		lSubTotalAntecipacao = 0
		lTotalQuantidade = 0
		lTotal = 0
		lTotalAdm = 0
		lTotalAntecipacao = 0
	End Sub
	Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
		Dim lCampo As String

		If ValidaCampos() Then

			GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text & " Cartão: " & cboCartao.Text)

			' The card filter comes from looking up the combo text by name. When the lookup fails,
			' lCodigoCartao stays 0 and no card condition is added to the query.
			lCodigoCartao = 0
			If Cartao.LocalizarNome(cboCartao.Text) Then lCodigoCartao = Cartao.Codigo

			' lCampo picks the date column for the detailed query; lTipoData is the label printed
			' under the DATA header.
			If rbtDataBaixa.Checked Then
				lCampo = "[Data da Baixa]"
				lTipoData = "BAIXA"
			Else
				lCampo = "[Data do Vencimento]"
				lTipoData = "VENCIMENTO"
			End If

			lInicioImpDados = True
			' Summary returns one row per date and card from MovimentoRecebimento with summed
			' amounts. Detailed returns one row per settlement from Baixa_Cartao_Credito, with Qtd
			' fixed at 1 so quantity totals count rows. Both order by date first, which the
			' subtotal logic in LoopDados depends on.
			If rbtResumido.Checked Then
				lSQl = "SELECT Data, [Codigo do Cartao], SUM([Valor Bruto]) AS Total, SUM(Quantidade) AS Qtd,"
				lSQl = lSQl & " SUM([Valor ADM]) AS TotalAdm, SUM([Valor Antecipacao]) AS Antecipacao,"
				lSQl = lSQl & " SUM([Valor Recebido]) AS TotalRecebido"
				lSQl = lSQl & "  FROM MovimentoRecebimento"
				' Filter values are concatenated into the text: the company code from gEmpresa,
				' and dates formatted by preparaData.
				lSQl = lSQl & " WHERE Empresa = " & gEmpresa
				lSQl = lSQl & "   AND Data >= " & preparaData(txtDataInicial.Text)
				lSQl = lSQl & "   AND Data <= " & preparaData(txtDataFinal.Text)
				If lCodigoCartao > 0 Then lSQl = lSQl & "   AND [Codigo do Cartao] = " & lCodigoCartao
				lSQl = lSQl & " GROUP BY Data, [Codigo do Cartao]"
				lSQl = lSQl & " ORDER BY Data, [Codigo do Cartao]"
			Else
				lSQl = "SELECT " & lCampo & " AS Data, [Codigo do Cartao], Valor AS Total, 1 AS Qtd,"
				lSQl = lSQl & " [Valor Administrativo] AS TotalAdm,"
				lSQl = lSQl & " Periodo, [Tipo do Movimento], Autorizacao, [Numero do Cartao]"
				lSQl = lSQl & "  FROM Baixa_Cartao_Credito"
				lSQl = lSQl & " WHERE Empresa = " & gEmpresa
				lSQl = lSQl & "   AND " & lCampo & " >= " & preparaData(txtDataInicial.Text)
				lSQl = lSQl & "   AND " & lCampo & " <= " & preparaData(txtDataFinal.Text)
				If lCodigoCartao > 0 Then lSQl = lSQl & "   AND [Codigo do Cartao] = " & lCodigoCartao
				lSQl = lSQl & " ORDER BY " & lCampo & ", [Codigo do Cartao], Autorizacao"
			End If

			dsTabela = Cartao.MontaDS(lSQl)
			dataView = dsTabela.Tables(0).DefaultView
			' The paging state is reset only when there is data to print; an empty result shows a
			' message instead.
			If dataView.Count > 0 Then
				ZeraVariaveis()
				Relatorio()
			Else
				MessageBox.Show("Não existe cartões baixados no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		End If
	End Sub
	''' <summary>
	''' Enter moves focus to the print button and the key is swallowed.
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
	''' On entry the mask is removed with fDesmascaraData and the first four characters are
	''' selected; the Leave handler reapplies the mask with fMascaraData.
	''' </summary>
	Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
		txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
		txtDataEmissao.SelectionStart = 0
		txtDataEmissao.SelectionLength = 4
	End Sub
	''' <summary>
	''' Enter moves focus to the next date field. After ValidaInteiro, a KeyAscii of 0 discards the
	''' key.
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
	''' <summary>
	''' Same handling as the emission date, with Enter moving focus to the final date.
	''' </summary>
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
	''' <summary>
	''' Enter moves focus to the card combo, completing the field order used by the form.
	''' </summary>
	Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)

		If KeyAscii = 13 Then
			KeyAscii = 0
			cboCartao.Focus()
		End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
		txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
	End Sub

End Class
