' Shows a print preview listing settled credit card records from Baixa_Cartao_Credito, filtered by
' company, date range (by issue or due date), card and period range, in one of three layouts.
' btnImprimir_Click validates the inputs and builds the query for the chosen layout into dataView.
' It then calls ZeraVariaveis before Relatorio opens the preview. The PrintDocument raises
' LoopRelatorio once per page: it draws the header, then LoopDados resumes rows after lIndexDados,
' accumulating subtotals and totals and setting lMaisPagina when the page fills. All text goes
' through ImprimeTexto, which draws on the Graphics held in lE, so lE must be set for the current
' page before anything is written.
Option Strict Off
Option Explicit On

Imports OleDb
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports CadastroDLL
Imports System.Drawing.Printing

Public Class EmissaoCartaoCreditoBaixado
	Inherits System.Windows.Forms.Form
	
	
#Region "Variaveis"
	
    Private lFlagCadastro As Short
    ''' <summary>
    ''' SQL text built in btnImprimir_Click for the selected layout and passed to MontaDS there.
    ''' </summary>
    Private lSQl As String
	''' <summary>
	''' Event args of the page being drawn; LoopRelatorio stores them so ImprimeTexto can reach that
	''' page's Graphics without a parameter.
	''' </summary>
	Private lE As PrintPageEventArgs
	
	''' <summary>
	''' Header fonts; the data fonts below are used for table rows, with bold for subtotal and total
	''' lines and the per-card quantity column.
	''' </summary>
	Private FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
	Private FontNormal As New Font("Verdana", 10)
	
	Private FontDados As New Font("Verdana", 8)
	Private FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)
	
	''' <summary>
	''' Page geometry in millimetres, because LoopRelatorio sets PageUnit to Millimeter: top margin
	''' 20, left margin 5, table width 197.
	''' </summary>
	Private lMargemS As Single = 20
	Private lMargemE As Single = 5
	Private lAltura As Single = 285
	Private lLargura As Single = 197
	''' <summary>
	''' Vertical offset of the next row below lMargemS; the header leaves it at 20, each row adds 5,
	''' and LoopDados breaks the page once it passes 255.
	''' </summary>
	Private lLinha As Single
    ''' <summary>
    ''' Black 0.3 mm pen used for every box and column line; its width is set again on each page.
    ''' </summary>
    Private lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3!)
	
	''' <summary>
	''' Page counter, incremented by each header and reset to 0 by ZeraVariaveis.
	''' </summary>
	Private lPagina As Short
	
	''' <summary>
	''' Pagination flags: lImprimeDados stays True while rows remain, lMaisPagina feeds
	''' HasMorePages, and lImprimeTotal marks a grand total pushed to the next page.
	''' </summary>
	Private lInicioImpDados As Boolean
	Private lFimImpDados As Boolean
	''' <summary>
	''' Index of the last row printed; ZeraVariaveis sets -1 so the first page starts at row 0, and
	''' each later page resumes at lIndexDados + 1.
	''' </summary>
	Private lIndexDados As Short
	Private lContinuaDados As Boolean
	Private lMaisPagina As Boolean
	Private lImprimeDados As Boolean
	Private lImprimeTotal As Boolean
	
	''' <summary>
	''' "EMISSÃO" or "VENCIMENTO", printed under the DATA column heading to show which date the
	''' report uses.
	''' </summary>
	Private lTipoData As String
	''' <summary>
	''' Date of the group being subtotalled in the date layouts; it is printed on the subtotal line.
	''' </summary>
	Private lData As Date
	''' <summary>
	''' Card filter for the query; 0 means all cards, so no card condition is added.
	''' </summary>
	Private lCodigoCartao As Short
	''' <summary>
	''' Card code of the current group in the per-card summary layout.
	''' </summary>
	Private lTotCodigoCartao As Short
	''' <summary>
	''' Subtotals cover the current group and are reset when its key changes; the totals below cover
	''' the whole report. The Adm values are administrative fees, and the amount to receive is
	''' always printed as Total minus Adm.
	''' </summary>
	Private lSubTotalQuantidade As Integer
	Private lSubTotal As Decimal
	Private lSubTotalAdm As Decimal
	Private lTotalQuantidade As Integer
	Private lTotal As Decimal
	Private lTotalAdm As Decimal
	
    ''' <summary>
    ''' Reused: first filled with the card list for the combo, then replaced in btnImprimir_Click by
    ''' the report query, whose rows the print routines read by index.
    ''' </summary>
    Private dsTabela As New DataSet
    Private dataView As New DataView

    ''' <summary>
    ''' Card record used to run queries (MontaDS) and to look cards up by name or code; after a
    ''' successful LocalizarCodigo, Nome and TaxaCusto describe the found card.
    ''' </summary>
    Private Cartao As New CadastroDLL.cCartaoCredito

#End Region
	
#Region "Forms - Eventos"
	
	''' <summary>
	''' Records an audit entry, fills both combos, and defaults the emission date to now and the
	''' range to today.
	''' </summary>
	Private Sub EmissaoCartaoCreditoBaixado_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		'Grava Auditoria
		Call GravaAuditoria(CInt(1), Me.Name, 1, "")
		
		Call PreencheCboCartao()
		Call PreencheCboPeriodo()

		txtDataEmissao.Text = fMascaraData(Now)
		txtDataInicial.Text = fMascaraData(Today.Date)
		txtDataFinal.Text = fMascaraData(Today.Date)

		btnImprimir.Focus()
	End Sub
	
	''' <summary>
	''' Closing the form records the closing audit entry through Finaliza.
	''' </summary>
	Private Sub EmissaoCartaoCreditoBaixado_Closed(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		Call Finaliza()
	End Sub
	
	Private Sub Finaliza()
		'Grava Auditoria
		Call GravaAuditoria(CInt(1), Me.Name, 11, "")
	End Sub
	
#End Region

#Region "Relatório"
	
	''' <summary>
	''' Draws a 20 mm box at the top margin. Inside it goes the company, city, emission date, title,
	''' page number, range, date basis, card filter and layout name, on text rows ending at lMargemS
	''' +5, +10, +15 and +20. It sets lLinha to 20 so the table starts right below the box.
	''' </summary>
	Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
		Dim lTexto As String
		With e.Graphics
			'Escreve Cabeçalho
			.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 20)
			lLinha = 20
		End With
		Call ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
		Call ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
		Call ImprimeTexto(CStr(txtDataEmissao.Text), FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
		Call ImprimeTexto("RELAÇÃO DE CARTÃO DE CRÉDITO BAIXADO", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
		' Incremented here, so the page number counts header calls, one per page.
		lPagina = lPagina + 1
		Call ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
		
		'Dados
		Call ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
		If rbtDataEmissao.Checked Then
			lTexto = "DATA DE EMISSÃO"
		Else
			lTexto = "DATA DE VENCIMENTO"
		End If
		Call ImprimeTexto("POR: " & lTexto, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")
		Call ImprimeTexto("CARTÃO: " & cboCartao.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 20, "E")
		If rbtResumidoCartao.Checked Then
			lTexto = "RESUMIDO POR CARTÃO"
		ElseIf rbtResumidoData.Checked Then 
			lTexto = "RESUMIDO POR DATA"
		Else
			lTexto = "DETALHADO POR CARTÃO"
		End If
		Call ImprimeTexto(lTexto, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 20, "E")
		
	End Sub
	
	''' <summary>
	''' Draws one 197 mm table row at lLinha. It draws the two-line column heading when pImpCab is
	''' True, a subtotal line when pI is -1, and otherwise data row pI of dataView. Vertical lines
	''' at 57, 79, 103, 113, 137, 161, 171 and 181 mm split the row into nine columns. Every text
	''' call uses the same column bounds.
	''' </summary>
	Private Sub ImprimeDados(ByVal Rel As PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)
		Dim lTamanho As Decimal = 5
		Dim lNome As String
		Dim lTaxaCusto As Decimal
		Dim lQtd As Integer
		
		' The heading holds two text lines, so its box is 10 mm instead of 5.
		If pImpCab Then
			lTamanho = 10
		End If
		
		
		With Rel.Graphics
			
			'Colunas
			.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 171, lMargemS + lLinha, lMargemE + 171, lMargemS + lLinha + lTamanho)
			.DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, lMargemE + 181, lMargemS + lLinha + lTamanho)
			
			If pImpCab Then
				Call ImprimeTexto("CARTÃO", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                ' The per-card summary has no date, so its DATA heading cell stays empty.
                If rbtResumidoCartao.Checked Then
                Else
                    Call ImprimeTexto("DATA", FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                End If
                
				Call ImprimeTexto("VALOR", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")
				Call ImprimeTexto("TAXA", FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "C")
				Call ImprimeTexto("VALOR", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")
				Call ImprimeTexto("VALOR", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
				If rbtResumidoCartao.Checked Then
					Call ImprimeTexto("QTD.", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				Else
					Call ImprimeTexto("PER.", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
					Call ImprimeTexto("TIPO", FontDados, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "C")
					Call ImprimeTexto("NÚMERO", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				End If
				' Moves down one line for the second heading row; together with the 5 added at the
				' end, the heading uses 10 mm.
				lLinha = lLinha + 5				
				Call ImprimeTexto("", FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
                If rbtResumidoCartao.Checked Then
                Else
                    Call ImprimeTexto(lTipoData, FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                End If
				Call ImprimeTexto("VENCIMENTO", FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "C")
				Call ImprimeTexto("ADM", FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "C")
				Call ImprimeTexto("ADM", FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "C")
				Call ImprimeTexto("À RECEBER", FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "C")
				If rbtResumidoCartao.Checked Then
					Call ImprimeTexto("CARTÃO", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				Else
					Call ImprimeTexto("", FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
					Call ImprimeTexto("MOV.", FontDados, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "C")
					Call ImprimeTexto("NSU", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
				End If				
			Else
				
				' Only the date layouts ask for this line (see LoopDados), so lData holds the date
				' of the group being closed.
				If pI = -1 Then
					Call ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
					Call ImprimeTexto(fMascaraData(lData), FontDadosNegrito, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
                    Call ImprimeTexto(FormatNumber(lSubTotal, 2), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubTotalAdm, 2), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    ' Net to receive, e.g. a subtotal of 100.00 with 3.50 in fees prints 96.50.
                    Call ImprimeTexto(FormatNumber(lSubTotal - lSubTotalAdm, 2), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
					Call ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(lSubTotalQuantidade, 0), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
				Else
					' Looks up the row's card for its name and fee rate; an unknown code prints a
					' placeholder name with rate 0, and the row is still printed.
					If Cartao.LocalizarCodigo(dataView.Item(pI).Item("Codigo do Cartao")) Then
						lNome = Cartao.Nome
						lTaxaCusto = Cartao.TaxaCusto
					Else
						lNome = "** NÃO CADASTRADO **"
						lTaxaCusto = 0
					End If
					
					Call ImprimeTexto(lNome, FontDados, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "E")
					' The per-card summary shows the quantity in the last column, where the date
					' layouts show the date in the second.
					If rbtResumidoCartao.Checked Then
						Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Qtd"), 0), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                    Else
						Call ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data")), FontDados, lMargemE + 57, lMargemE + 79, lMargemS + lLinha + 5, "C")
					End If
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total"), 2), FontDados, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
					Call ImprimeTexto(FormatNumber(lTaxaCusto, 2), FontDados, lMargemE + 103, lMargemE + 113, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("TotalAdm"), 2), FontDados, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total") - dataView.Item(pI).Item("TotalAdm"), 2), FontDados, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
					' Period, movement type and NSU exist only in the detailed query; the summary
					' queries do not select them.
					If rbtDetalhado.Checked Then
						Call ImprimeTexto(dataView.Item(pI).Item("Periodo"), FontDados, lMargemE + 161, lMargemE + 171, lMargemS + lLinha + 5, "C")
						Call ImprimeTexto(dataView.Item(pI).Item("Tipo do Movimento"), FontDados, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "C")
						Call ImprimeTexto(dataView.Item(pI).Item("NSU"), FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
					End If
				End If
				
			End If
			
			' Each row, heading or not, ends 5 mm lower.
			lLinha = lLinha + 5
		End With
	End Sub
	
	''' <summary>
	''' Writes pString inside a box from pXI to pXF whose bottom lies about at pYF, centred
	''' vertically. pPosicao "C" centres, "E" aligns left and "D" aligns right; any other value
	''' keeps the default near alignment. It draws on lE.Graphics, so it only works while a page is
	''' being printed.
	''' </summary>
	Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
		Dim lFormato As New StringFormat
		Dim lRect As RectangleF
		
		lRect = New RectangleF
		lRect.X = pXI
		' With font height h and pYF 45, the box starts at 44.7 - h.
		lRect.Y = CSng(pYF - pFont.GetHeight(lE.Graphics) - 0.3)
		' The expression reduces to h + 0.5, so the box ends 0.2 below pYF.
		lRect.Height = CSng(pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5)
		lRect.Width = pXF - pXI
		
		Select Case pPosicao
			Case "C"
				lFormato.Alignment = StringAlignment.Center
			Case "E"
				lFormato.Alignment = StringAlignment.Near
			Case "D"
				lFormato.Alignment = StringAlignment.Far
		End Select
		
		lFormato.LineAlignment = StringAlignment.Center
		DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lRect, lFormato)
	End Sub
	
	''' <summary>
	''' Draws the grand total row with the same column grid and text positions as the subtotal line.
	''' It then clears lMaisPagina, so the page holding the total is the last.
	''' </summary>
	Private Sub ImprimeTotal(ByVal Rel As PrintPageEventArgs)
		
		With Rel.Graphics
			
			'Colunas
			.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
			.DrawLine(lPenaDesenho, lMargemE + 57, lMargemS + lLinha, lMargemE + 57, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 79, lMargemS + lLinha, lMargemE + 79, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + lLinha, lMargemE + 103, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 137, lMargemS + lLinha, lMargemE + 137, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 171, lMargemS + lLinha, lMargemE + 171, lMargemS + lLinha + 5)
			.DrawLine(lPenaDesenho, lMargemE + 181, lMargemS + lLinha, lMargemE + 181, lMargemS + lLinha + 5)
			
			Call ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotal, 2), FontDadosNegrito, lMargemE + 79, lMargemE + 103, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotalAdm, 2), FontDadosNegrito, lMargemE + 113, lMargemE + 137, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotal - lTotalAdm, 2), FontDadosNegrito, lMargemE + 137, lMargemE + 161, lMargemS + lLinha + 5, "D")
            ' In the per-card summary the QTD label is left out; the figure still goes in the last
            ' column, under the QTD. heading.
            If rbtResumidoCartao.Checked Then
            Else
				Call ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 171, lMargemE + 181, lMargemS + lLinha + 5, "D")
			End If
            Call ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontDadosNegrito, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
			lLinha = lLinha + 5
		End With
		
		lMaisPagina = False
		
	End Sub
	
	''' <summary>
	''' Prints the column heading, then rows from lIndexDados + 1. For each row it checks for a
	''' group change, prints the row and adds its Qtd, Total and TotalAdm to both subtotal and
	''' total. When a row leaves lLinha past 255 it sets lMaisPagina and returns, and the next page
	''' resumes after that row. After the last row it prints the final date subtotal and the grand
	''' total.
	''' </summary>
	Private Sub LoopDados(ByVal Rel As PrintPageEventArgs)
		Dim I As Short
		Dim X As Short
		
		If lImprimeDados Then
			
			Call ImprimeDados(Rel, True, 0)
			
			' E.g. if the previous page stopped at row 44, this page starts at 45.
			X = lIndexDados + 1
			For I = X To dataView.Count - 1
				
				lIndexDados = I
				
				' Per-card summary rows are one per card, ordered by code; here a key change only
				' resets the subtotals, and no subtotal line is printed in this layout.
				If rbtResumidoCartao.Checked Then
					If lTotCodigoCartao <> dataView.Item(I).Item("Codigo do Cartao") Then
						If lSubTotal > 0 Then
							lSubTotalQuantidade = 0
							lSubTotal = 0
                            lSubTotalAdm = 0
						End If
                        lTotCodigoCartao = dataView.Item(I).Item("Codigo do Cartao")
					End If
				Else
					' Rows arrive ordered by date first, so a change of Data closes the previous
					' date's group. Its subtotal is printed for the old lData before the new row.
					' On the first row lSubTotalQuantidade is still 0, so only the key is set.
					If lData <> dataView.Item(I).Item("Data") Then
						If lSubTotalQuantidade > 0 Then
							Call ImprimeDados(Rel, False, -1)
							lSubTotalQuantidade = 0
							lSubTotal = 0
                            lSubTotalAdm = 0
						End If
						lData = dataView.Item(I).Item("Data")
					End If
				End If
				
				' The row is printed before its values are added, so a subtotal printed above
				' covers only the rows before it.
				Call ImprimeDados(Rel, False, I)
				lSubTotalQuantidade = lSubTotalQuantidade + dataView.Item(I).Item("Qtd")
				lSubTotal = lSubTotal + dataView.Item(I).Item("Total")
                lSubTotalAdm = lSubTotalAdm + dataView.Item(I).Item("TotalAdm")
				lTotalQuantidade = lTotalQuantidade + dataView.Item(I).Item("Qtd")
				lTotal = lTotal + dataView.Item(I).Item("Total")
                lTotalAdm = lTotalAdm + dataView.Item(I).Item("TotalAdm")
				
				' With no subtotal lines a page takes 46 rows: lLinha is 30 after the heading and
				' passes 255 only after the 46th row raises it to 260.
				If lLinha > 255 Then
					If lIndexDados < dataView.Count Then
						lMaisPagina = True
						Exit Sub
					End If
				End If
				
			Next 
			
			' Cleared only when the loop reached the last row; after a page break it stays True,
			' so the next page calls LoopDados again.
			If lIndexDados = dataView.Count - 1 Then
				lImprimeDados = False
			End If
			
		End If
		
		' The loop prints a date group's subtotal only when the next group starts, so the last
		' group is closed here.
		If rbtResumidoCartao.Checked Then
		Else
			If lSubTotalQuantidade > 0 Then
				Call ImprimeDados(Rel, False, -1)
			End If
		End If
		
		' If the final subtotal filled the page, lImprimeTotal makes LoopRelatorio print the total
		' right after the next page's header.
		If lLinha > 255 Then
			lMaisPagina = True
			lImprimeTotal = True
		Else
			Call ImprimeTotal(Rel)
		End If
		
	End Sub
	
	''' <summary>
	''' PrintPage handler, called once per page. It stores the page in lE, switches to millimetres,
	''' draws the header, any deferred total, then the remaining rows. HasMorePages comes from
	''' lMaisPagina. When no page follows, ZeraVariaveis runs so a later run of the same document
	''' starts again at row 0 and page 1.
	''' </summary>
	Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As PrintPageEventArgs)
		' This local lLargura hides the field only inside this method; the drawing routines called
		' from here still use the field.
		Dim lLargura As Single
		Dim lHeight As Single
		Dim lX As Single
		Dim lY As Single
		
		lE = Rel
		lX = Rel.MarginBounds.Left
		lHeight = FontTitulo.GetHeight(Rel.Graphics)
		
		With Rel.Graphics
			
			' Must be set before the header, since every layout number is in millimetres.
			.PageUnit = GraphicsUnit.Millimeter
			lPenaDesenho.Width = 0.3
			
			lY = lMargemS + 3
			lX = lMargemE + 3
			
			Call ImprimeCabecalho(Rel)
			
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
		
		' Only this assignment decides whether the preview asks for another page.
		Rel.HasMorePages = lMaisPagina
		
		If Not lMaisPagina Then
			Call ZeraVariaveis()
		End If
		
		lE = Rel
	End Sub
	
#End Region
	
#Region "Rotinas"

    Private Sub PreencheCboCartao()
        With cboCartao
            .Items.Clear()
            .Items.Add(New ListBoxItem("Todos os Cartões", 0))

            dsTabela = Cartao.MontaDS("SELECT Codigo, Nome FROM Cartao_Credito ORDER BY Nome")
            dataView = dsTabela.Tables(0).DefaultView()

            For I As Short = 0 To dataView.Count - 1
                .Items.Add(New ListBoxItem(CStr(dataView.Item(I).Item("Nome")), CInt(dataView.Item(I).Item("Codigo"))))
            Next

            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Both combos list periods 1 to 5, defaulting to the full range 1 to 5; the query compares
    ''' Periodo with the selected text.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Dim lI As Short
        cboPeriodoInicial.Items.Clear()
        cboPeriodoFinal.Items.Clear()
        For lI = 1 To 5
            cboPeriodoInicial.Items.Add(New ListBoxItem(CStr(lI), lI))
            cboPeriodoFinal.Items.Add(New ListBoxItem(CStr(lI), lI))
        Next
        cboPeriodoInicial.SelectedIndex = 0
        cboPeriodoFinal.SelectedIndex = 4
    End Sub

	''' <summary>
	''' Wires a new PrintDocument to LoopRelatorio and shows it in a maximised preview at 100% zoom.
	''' Pages are produced as the preview requests them, and both objects are disposed once the
	''' dialog closes.
	''' </summary>
	Private Sub Relatorio()
		Dim lPrintPreviewDialog As PrintPreviewDialog
		Dim lPoPrint As New PrintDocument
		AddHandler lPoPrint.PrintPage, AddressOf LoopRelatorio
		
		lPrintPreviewDialog = New PrintPreviewDialog
		With lPrintPreviewDialog
			.Document = lPoPrint
			.WindowState = FormWindowState.Maximized
			.PrintPreviewControl.Zoom = 1
			.Text = "RELAÇÃO DE CARTÃO DE CRÉDITO BAIXADO"
			.ShowDialog()
		End With
		lPrintPreviewDialog.Dispose()
		lPoPrint.Dispose()
	End Sub
	
	''' <summary>
	''' Checks fields in order; the first failure shows a message, focuses the field and returns
	''' False. The period check compares selected indexes, which follow the 1 to 5 order of the
	''' items.
	''' </summary>
	Private Function ValidaCampos() As Boolean
		
		ValidaCampos = False
		
		If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Call txtDataEmissao.Focus()
		ElseIf Not IsDate(txtDataInicial.Text) Then 
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Call txtDataInicial.Focus()
		ElseIf Not IsDate(txtDataFinal.Text) Then 
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Call txtDataFinal.Focus()
		ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then 
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Call txtDataFinal.Focus()
		ElseIf cboCartao.SelectedIndex = -1 Then 
            MessageBox.Show("Selecione um cartão de crédito.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Call cboCartao.Focus()
        ElseIf cboPeriodoInicial.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Call cboPeriodoInicial.Focus()
        ElseIf cboPeriodoFinal.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período final.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Call cboPeriodoFinal.Focus()
        ElseIf cboPeriodoFinal.SelectedIndex < cboPeriodoInicial.SelectedIndex Then
            MessageBox.Show("O período final não pode ser menor que o inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Call cboPeriodoFinal.Focus()
		Else
			ValidaCampos = True
		End If
	End Function
	
	''' <summary>
	''' Resets pagination and all accumulators. It must run before each report: lIndexDados -1
	''' starts at row 0, lImprimeDados True lets LoopDados run, and lData gets a time-only value so
	''' the first row's date starts a new group.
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
		lData = CDate("00:00:00")
		lSubTotalQuantidade = 0
		lSubTotal = 0
        lSubTotalAdm = 0
		lTotalQuantidade = 0
		lTotal = 0
		lTotalAdm = 0
		lTotCodigoCartao = 0
		
	End Sub

#End Region

#Region "Botões"


	''' <summary>
	''' Validates, records the audit entry, resolves the card filter, picks the date column, and
	''' builds one of three queries. Each query filters by gEmpresa, the date range, the optional
	''' card and the period range. The preview opens only when the query returns rows.
	''' </summary>
	Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

		Dim lDataCampo As String

		If Not ValidaCampos() Then Exit Sub

		Call GravaAuditoria(CInt(1), Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text & " Cartão: " & cboCartao.Text)

		lCodigoCartao = 0
		' If no card matches the combo text, lCodigoCartao stays 0 and all cards are listed.
		If Cartao.LocalizarNome(cboCartao.Text) Then
			lCodigoCartao = Cartao.Codigo
		End If

		If rbtDataEmissao.Checked Then
			lDataCampo = "[Data de Emissao]"
			lTipoData = "EMISSÃO"
		Else
			lDataCampo = "[Data do Vencimento]"
			lTipoData = "VENCIMENTO"
		End If

		lInicioImpDados = True

		' One row per date and card; SUM(1) counts records, and each record's fee is rounded to 2
		' decimals before summing, e.g. 150.00 at 2.5% adds 3.75.
		If rbtResumidoData.Checked Then
			lSQl = "SELECT " & lDataCampo & " AS Data, [Codigo do Cartao], SUM(Valor) AS Total, SUM(1) AS Qtd, "
            lSQl = lSQl & "SUM(Round(Valor * [Taxa Administrativa] / 100,2)) AS TotalAdm"
			lSQl = lSQl & "  FROM Baixa_Cartao_Credito"
            lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
            lSQl = lSQl & "   AND " & lDataCampo & " >= " & preparaData(CDate(txtDataInicial.Text))
            lSQl = lSQl & "   AND " & lDataCampo & " <= " & preparaData(CDate(txtDataFinal.Text))
			If lCodigoCartao > 0 Then
                lSQl = lSQl & "   AND [Codigo do Cartao] = " & CStr(lCodigoCartao)
			End If
            lSQl = lSQl & "   AND Periodo >= " & preparaTexto(cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & preparaTexto(cboPeriodoFinal.Text)
			lSQl = lSQl & " GROUP BY " & lDataCampo & ", [Codigo do Cartao]"
			lSQl = lSQl & " ORDER BY " & lDataCampo & ", [Codigo do Cartao]"
		ElseIf rbtResumidoCartao.Checked Then 
			lSQl = "SELECT [Codigo do Cartao], SUM(Valor) AS Total, SUM(1) AS Qtd, "
            lSQl = lSQl & "SUM(Round(Valor * [Taxa Administrativa] / 100,2)) AS TotalAdm"
			lSQl = lSQl & "  FROM Baixa_Cartao_Credito"
            lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
            lSQl = lSQl & "   AND " & lDataCampo & " >= " & preparaData(CDate(txtDataInicial.Text))
            lSQl = lSQl & "   AND " & lDataCampo & " <= " & preparaData(CDate(txtDataFinal.Text))
			If lCodigoCartao > 0 Then
                lSQl = lSQl & "   AND [Codigo do Cartao] = " & CStr(lCodigoCartao)
			End If
            lSQl = lSQl & "   AND Periodo >= " & preparaTexto(cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & preparaTexto(cboPeriodoFinal.Text)
			lSQl = lSQl & " GROUP BY [Codigo do Cartao]"
			lSQl = lSQl & " ORDER BY [Codigo do Cartao]"
		Else
			lSQl = "SELECT " & lDataCampo & " AS Data, [Codigo do Cartao], Valor AS Total, 1 AS Qtd, "
            lSQl = lSQl & "Round(Valor * [Taxa Administrativa] / 100,2) AS TotalAdm, "
			lSQl = lSQl & "Periodo, [Tipo do Movimento], [Numero do Lancamento], [Numero do Cartao], Nome, NSU"
			lSQl = lSQl & "  FROM Baixa_Cartao_Credito"
            lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
            lSQl = lSQl & "   AND " & lDataCampo & " >= " & preparaData(CDate(txtDataInicial.Text))
            lSQl = lSQl & "   AND " & lDataCampo & " <= " & preparaData(CDate(txtDataFinal.Text))
			If lCodigoCartao > 0 Then
                lSQl = lSQl & "   AND [Codigo do Cartao] = " & CStr(lCodigoCartao)
			End If
            lSQl = lSQl & "   AND Periodo >= " & preparaTexto(cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND Periodo <= " & preparaTexto(cboPeriodoFinal.Text)
			lSQl = lSQl & " ORDER BY " & lDataCampo & ", [Codigo do Cartao], [Numero do Lancamento]"
		End If

        dsTabela = Cartao.MontaDS(lSQl)
        dataView = dsTabela.Tables(0).DefaultView()

		' State is reset right before the preview so counters from an earlier report do not carry
		' over.
		If dataView.Count > 0 Then
			Call ZeraVariaveis()
			Call Relatorio()
		Else
            MessageBox.Show("Não existe cartões de crédito no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
#End Region

#Region "Outros"
	
	''' <summary>
	''' Enter moves focus to the print button; a KeyAscii of 0 marks the key handled so it is not
	''' processed further.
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
	''' Enter moves to the final period combo and the key is swallowed.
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

	''' <summary>
	''' Enter moves to the print button and the key is swallowed.
	''' </summary>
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
	''' On entry the mask is removed through fDesmascaraData and the first four characters are
	''' selected for overtyping.
	''' </summary>
	Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
		txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
		txtDataEmissao.SelectionStart = 0
		txtDataEmissao.SelectionLength = 4
	End Sub

	''' <summary>
	''' Enter moves to the initial date field; any key left at KeyAscii 0 after ValidaInteiro is
	''' swallowed.
	''' </summary>
	Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
	End Sub

	''' <summary>
	''' The mask is restored on leaving, which is the form ValidaCampos later tests with IsDate.
	''' </summary>
	Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
		txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
	End Sub

	Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
		txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
		txtDataInicial.SelectionStart = 0
		txtDataInicial.SelectionLength = 4
	End Sub

	''' <summary>
	''' Enter moves to the final date field; the same ValidaInteiro filter applies.
	''' </summary>
	Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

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
	''' Enter moves to the initial period combo, continuing the entry order toward the print button.
	''' </summary>
	Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoInicial.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
	End Sub

	''' <summary>
	''' Restores the mask when the field loses focus.
	''' </summary>
	Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
		txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
	End Sub
	
#End Region

End Class
