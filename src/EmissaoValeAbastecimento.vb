' Builds a paged print-preview report of Movimento_Vale_Abastecimento_Emitido rows for the current
' company, filtered by a date range, a period range and optionally one employee. btnImprimir_Click
' validates the inputs, runs the query into the shared dataView, resets the paging state with
' ZeraVariaveis and opens the preview through Relatorio. The PrintDocument then raises
' LoopRelatorio once per page. LoopRelatorio draws the page header and hands off to LoopDados and
' ImprimeTotal, which advance lLinha in millimetres and use lIndexDados, lImprimeDados,
' lImprimeTotal and lMaisPagina to resume on the next page. ImprimeTexto reads the current page
' from lE, so it only works while a page is being printed.
Imports Microsoft.VisualBasic.Compatibility

Public Class EmissaoValeAbastecimento
    Inherits System.Windows.Forms.Form

    Private lFlagCadastro As Short
    Private lSQl As String
    ''' <summary>
    ''' Holds the page event of the page being drawn. LoopRelatorio sets it and ImprimeTexto reads
    ''' it, because ImprimeTexto has no Graphics parameter of its own.
    ''' </summary>
    Private lE As Printing.PrintPageEventArgs
    Private FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Private FontNormal As New Font("Verdana", 10)
    Private FontDados As New Font("Verdana", 8)
    Private FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)
    ''' <summary>
    ''' Page geometry is in millimetres, since LoopRelatorio switches PageUnit. lMargemS is the top
    ''' offset, lMargemE the left offset and lLargura the width of every boxed row, so rows end at 5
    ''' + 197 = 202 mm.
    ''' </summary>
    Private lMargemS As Single = 20
    Private lMargemE As Single = 5
    Private lAltura As Single = 285
    Private lLargura As Single = 197
    ''' <summary>
    ''' Vertical position of the next row, in millimetres below lMargemS. ImprimeCabecalho sets it
    ''' to 15 on each page and every printed row adds 5.
    ''' </summary>
    Private lLinha As Single
    Private lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Page counter shown in the header. It is incremented before it is printed, so the first page
    ''' shows 001.
    ''' </summary>
    Private lPagina As Short
    Private lInicioImpDados As Boolean
    Private lFimImpDados As Boolean
    ''' <summary>
    ''' Index in dataView of the last printed row. ZeraVariaveis sets it to -1, so LoopDados starts
    ''' at row 0, and each later page resumes at lIndexDados + 1.
    ''' </summary>
    Private lIndexDados As Short
    Private lContinuaDados As Boolean
    ''' <summary>
    ''' Copied into HasMorePages at the end of each page. Only ImprimeTotal and ZeraVariaveis clear
    ''' it, so the document ends on the page that prints the grand total.
    ''' </summary>
    Private lMaisPagina As Boolean
    ''' <summary>
    ''' True while rows remain to be printed. LoopDados clears it once the last row has been drawn.
    ''' </summary>
    Private lImprimeDados As Boolean
    ''' <summary>
    ''' Set when the grand total no longer fits on a full page, so that the next page prints it
    ''' directly under the header.
    ''' </summary>
    Private lImprimeTotal As Boolean
    Private lCodigoFuncionario As Short
    Private lTotCodigoFuncionario As Short
    ''' <summary>
    ''' Running count of printed rows and sum of their Valor column. LoopDados accumulates them,
    ''' ImprimeTotal prints them and ZeraVariaveis zeroes them.
    ''' </summary>
    Private lTotalQuantidade As Integer
    Private lTotal As Decimal
    ''' <summary>
    ''' This view is shared. PreencheCboFuncionario fills it with employees, then btnImprimir_Click
    ''' replaces it with the report rows before any page is printed.
    ''' </summary>
    Private dataView As New DataView
    ''' <summary>
    ''' Serves as the query runner (MontaDS) for every SQL in the form. It also does the code and
    ''' name lookups, whose results are read back from its properties.
    ''' </summary>
    Private Funcionario As New CadastroDLL.cFuncionario
    Private MovValeAbastecimentoEmitido As New CadastroDLL.cMovValeAbastecimentoEmitido
    Private TipoDocumentoValeAbastecimento As New CadastroDLL.cTipoDocumentoValeAbastecimento

    ''' <summary>
    ''' Fills the combos and sets both dates to today. It then widens the range to the first and
    ''' last dates returned for the current company, keeping today wherever the returned value is
    ''' not a date.
    ''' </summary>
    Private Sub EmissaoValeAbastecimento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")
        Me.PreencheCboFuncionario()
        Me.PreencheCboPeriodo()
        Me.txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(CStr(Now))
        Me.txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(CStr(Today.Date))
        Me.txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(CStr(Today.Date))
        Dim lData As String = Me.MovValeAbastecimentoEmitido.PrimeiraData(sgp_variaveis_globais.gEmpresa)
        If IsDate(lData) = True Then Me.txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(lData)
        lData = Me.MovValeAbastecimentoEmitido.UltimaData(sgp_variaveis_globais.gEmpresa)
        If IsDate(lData) = True Then Me.txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(lData)
        Me.btnImprimir.Focus()
    End Sub
    Private Sub EmissaoValeAbastecimento_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Me.Finaliza()
    End Sub
    ''' <summary>
    ''' Writes the closing audit entry; it is reached from the Closed event.
    ''' </summary>
    Private Sub Finaliza()
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    ''' <summary>
    ''' Must run first on every page, because it resets lLinha to 15, just below its 15 mm box. The
    ''' text lines sit 5, 10 and 15 mm below the top margin, and the page counter is bumped before
    ''' being printed.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            .DrawRectangle(Me.lPenaDesenho, Me.lMargemE, Me.lMargemS, Me.lLargura, 15)

            Me.lLinha = 15
        End With

        Me.ImprimeTexto(sgp_variaveis_globais.gNomeEmpresa, Me.FontTitulo, Me.lMargemE + 1, Me.lMargemE + 110, Me.lMargemS + 5, "E")
        Me.ImprimeTexto(sgp_variaveis_globais.gCidadeEmpresa & ",", FontNormal, Me.lMargemE + 100, Me.lMargemE + Me.lLargura - 25, Me.lMargemS + 5, "D")
        Me.ImprimeTexto(Me.txtDataEmissao.Text, FontNormal, Me.lLargura - 25, Me.lMargemE + Me.lLargura, Me.lMargemS + 5, "D")
        Me.ImprimeTexto("RELAÇÃO DE VALE ABASTECIMENTO EMITIDO", Me.FontTitulo, Me.lMargemE + 1, Me.lMargemE + Me.lLargura, Me.lMargemS + 10, "E")
        Me.lPagina += 1
        Me.ImprimeTexto("PÁGINA: " & Format(Me.lPagina, "000"), FontNormal, Me.lMargemE + 100, Me.lMargemE + Me.lLargura, Me.lMargemS + 10, "D")
        Me.ImprimeTexto("REFERÊNCIA: " & Me.txtDataInicial.Text & " A " & Me.txtDataFinal.Text, FontNormal, Me.lMargemE + 1, Me.lMargemE + 80, Me.lMargemS + 15, "E")
        Me.ImprimeTexto("FUNCIONÁRIO: " & Me.cboFuncionario.Text, FontNormal, Me.lMargemE + 100, Me.lMargemE + Me.lLargura, Me.lMargemS + 15, "E")
    End Sub
    ''' <summary>
    ''' Draws one boxed row at lLinha. It draws the two-line column header when pImpCab is True (10
    ''' mm tall), a SUB-TOTAL label when pI is -1, and otherwise the dataView row at index pI. Each
    ''' call leaves lLinha just past the box it drew.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)
        Dim lAltura As Decimal = 5
        If pImpCab = True Then lAltura = 10
        Dim pNomeFuncionario As String
        Dim pTipoDocumentoOrig As String
        With Rel.Graphics
            ' The box spans the full width. The vertical lines below split it into columns at 20,
            ' 25, 40, 60, 75, 95, 110, 135, 160 and 180 mm from the left margin, matching the x
            ' ranges passed to ImprimeTexto.
            .DrawRectangle(Me.lPenaDesenho, Me.lMargemE, Me.lMargemS + Me.lLinha, Me.lLargura, Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 20, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 20, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 25, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 25, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 40, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 40, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 60, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 60, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 75, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 75, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 95, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 95, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 110, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 110, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))

            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 135, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 135, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 160, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 160, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 180, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 180, Me.lMargemS + Me.lLinha + Convert.ToSingle(lAltura))
            If pImpCab = True Then 'Imprime titulos
                Me.ImprimeTexto("DATA", FontDados, Me.lMargemE, Me.lMargemE + 20, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("P.", FontDados, Me.lMargemE + 20, Me.lMargemE + 25, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("NÚMERO", FontDados, Me.lMargemE + 25, Me.lMargemE + 40, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("VALOR", FontDados, Me.lMargemE + 40, Me.lMargemE + 60, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("NÚMERO", FontDados, Me.lMargemE + 60, Me.lMargemE + 75, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("VALOR", FontDados, Me.lMargemE + 75, Me.lMargemE + 95, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("TIP.DOC", FontDados, Me.lMargemE + 95, Me.lMargemE + 110, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("FUNCIONÁRIO", FontDados, Me.lMargemE + 110, Me.lMargemE + 135, Me.lMargemS + Me.lLinha + 5, "E")
                Me.ImprimeTexto("NOMINAL A", FontDados, Me.lMargemE + 135, Me.lMargemE + 160, Me.lMargemS + Me.lLinha + 5, "E")
                Me.ImprimeTexto("VEÍCULO", FontDados, Me.lMargemE + 160, Me.lMargemE + 180, Me.lMargemS + Me.lLinha + 5, "E")
                Me.ImprimeTexto("PLACA", FontDados, Me.lMargemE + 180, Me.lMargemE + Me.lLargura, Me.lMargemS + Me.lLinha + 5, "E")
                ' The second header line goes 5 mm lower. Together with the increment after the
                ' If, the header advances lLinha by 10, the box height chosen above.
                Me.lLinha += 5
                Me.ImprimeTexto("EMISSÃO", FontDados, Me.lMargemE, Me.lMargemE + 20, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto(" ", FontDados, Me.lMargemE + 20, Me.lMargemE + 25, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("DO VALE", FontDados, Me.lMargemE + 25, Me.lMargemE + 40, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("DO VALE", FontDados, Me.lMargemE + 40, Me.lMargemE + 60, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("DOC.OR.", FontDados, Me.lMargemE + 60, Me.lMargemE + 75, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("DOC.ORIG.", FontDados, Me.lMargemE + 75, Me.lMargemE + 95, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("ORIGEM", FontDados, Me.lMargemE + 95, Me.lMargemE + 110, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto("RESPONSÁVEL", FontDados, Me.lMargemE + 110, Me.lMargemE + 135, Me.lMargemS + Me.lLinha + 5, "E")
                Me.ImprimeTexto(" ", FontDados, Me.lMargemE + 135, Me.lMargemE + 160, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto(" ", FontDados, Me.lMargemE + 160, Me.lMargemE + 180, Me.lMargemS + Me.lLinha + 5, "C")
                Me.ImprimeTexto(" ", FontDados, Me.lMargemE + 180, Me.lMargemE + Me.lLargura, Me.lMargemS + Me.lLinha + 5, "C")
            Else
                If pI = -1 Then
                    ' The label is right-aligned within the first 57 mm, ending inside the VALOR
                    ' column.
                    Me.ImprimeTexto("SUB-TOTAL", FontDadosNegrito, Me.lMargemE, Me.lMargemE + 57, Me.lMargemS + Me.lLinha + 5, "D")
                Else
                    ' When an employee code or a document type code is not found, a placeholder
                    ' replaces the name, so the row still prints.
                    If Me.Funcionario.LocalizarCodigo(sgp_variaveis_globais.gEmpresa, _
                                                      CShort(Me.dataView(pI)("Codigo do Funcionario"))) = True Then
                        pNomeFuncionario = Me.Funcionario.Nome
                    Else
                        pNomeFuncionario = "** NÃO CADASTRADO **"
                    End If

                    If Me.TipoDocumentoValeAbastecimento.LocalizarCodigo(CShort(Me.dataView(pI)("Tipo do Documento de Origem"))) = True Then
                        pTipoDocumentoOrig = Me.TipoDocumentoValeAbastecimento.Nome
                    Else
                        pTipoDocumentoOrig = "** NÃO CADASTRADO **"
                    End If

                    ' Date and period are centred, numbers are right-aligned with 0 decimals for
                    ' the Numero columns and 2 for the Valor columns, and names are left-aligned.
                    Me.ImprimeTexto(sgp_variaveis_globais.fMascaraData(CStr(Me.dataView(pI)("Data"))), _
                                    FontDados, Me.lMargemE, Me.lMargemE + 20, Me.lMargemS + Me.lLinha + 5, "C") 'data 
                    Me.ImprimeTexto(CStr(Me.dataView(pI)("Periodo")), FontDados, Me.lMargemE + 20, _
                    Me.lMargemE + 25, Me.lMargemS + Me.lLinha + 5, "C")
                    Me.ImprimeTexto(FormatNumber(Me.dataView(pI)("Numero"), 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, Me.lMargemE + 25, _
                                    Me.lMargemE + 40, Me.lMargemS + Me.lLinha + 5, "D")

                    Me.ImprimeTexto(FormatNumber(Me.dataView(pI)("Valor"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, Me.lMargemE + 40, _
                                    Me.lMargemE + 60, Me.lMargemS + Me.lLinha + 5, "D")
                    Me.ImprimeTexto(FormatNumber(Me.dataView(pI)("Numero do Documento de Origem"), 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, Me.lMargemE + 60, _
                                    Me.lMargemE + 75, Me.lMargemS + Me.lLinha + 5, "D")
                    Me.ImprimeTexto(FormatNumber(Me.dataView(pI)("Valor do Documento de Origem"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, Me.lMargemE + 75, _
                                    Me.lMargemE + 95, Me.lMargemS + Me.lLinha + 5, "D")
                    Me.ImprimeTexto(pTipoDocumentoOrig, FontDados, Me.lMargemE + 95, _
                                     Me.lMargemE + 110, Me.lMargemS + Me.lLinha + 5, "E")
                    Me.ImprimeTexto(pNomeFuncionario, FontDados, Me.lMargemE + 110, Me.lMargemE + 135, Me.lMargemS + Me.lLinha + 5, "E")
                    ' CStr throws InvalidCastException if any of these three columns is DBNull for
                    ' the row.
                    Me.ImprimeTexto(CStr(Me.dataView(pI)("Nominal a")), FontDados, Me.lMargemE + 135, _
                                    Me.lMargemE + 160, Me.lMargemS + Me.lLinha + 5, "E")
                    Me.ImprimeTexto(CStr(Me.dataView(pI)("Veiculo da Origem")), FontDados, Me.lMargemE + 160, _
                                    Me.lMargemE + 180, Me.lMargemS + Me.lLinha + 5, "E")
                    Me.ImprimeTexto(CStr(Me.dataView(pI)("Placa da Origem")), FontDados, Me.lMargemE + 180, _
                                    Me.lMargemE + Me.lLargura, Me.lMargemS + Me.lLinha + 5, "E")
                End If
            End If
            ' Advances past the row just drawn. LoopDados compares the new value with 255 to
            ' decide on a page break.
            Me.lLinha += 5
        End With
    End Sub
    ''' <summary>
    ''' Draws pString in a one-line box from pXI to pXF whose bottom lies just below pYF. The top is
    ''' pYF minus the font height minus 0.3, and the height is the font height plus 0.5. For
    ''' example, with a 4 mm font and pYF 30, the box runs from 25.7 to 30.2. Callers pass row top +
    ''' 5 as pYF.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, _
       ByVal pXI As Single, ByVal pXF As Single, _
       ByVal pYF As Single, ByVal pPosicao As String)
        Dim lStringFormat As New StringFormat
        Dim RetLayout As New RectangleF
        RetLayout.X = pXI
        RetLayout.Y = CSng((pYF - pFont.GetHeight(Me.lE.Graphics)) - 0.3)
        RetLayout.Height = CSng((pYF - (pYF - pFont.GetHeight(Me.lE.Graphics))) + 0.5)
        RetLayout.Width = pXF - pXI
        ' C centres, E aligns left and D aligns right. Any other code leaves StringFormat's
        ' default near alignment.
        Select Case pPosicao
            Case "C"
                lStringFormat.Alignment = StringAlignment.Center
            Case "E"
                lStringFormat.Alignment = StringAlignment.Near
            Case "D"
                lStringFormat.Alignment = StringAlignment.Far
        End Select
        lStringFormat.LineAlignment = StringAlignment.Center
        DesenhaTexto(Me.lE.Graphics, pString, pFont, Brushes.Black, RetLayout, lStringFormat)
    End Sub

    ''' <summary>
    ''' Draws the 5 mm grand-total row with dividers at 25, 40 and 60 mm. This places the count
    ''' under the NÚMERO DO VALE column and the sum under VALOR DO VALE.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        With Rel.Graphics
            .DrawRectangle(Me.lPenaDesenho, Me.lMargemE, Me.lMargemS + Me.lLinha, Me.lLargura, 5)
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 25, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 25, Me.lMargemS + Me.lLinha + 5)
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 40, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 40, Me.lMargemS + Me.lLinha + 5)
            .DrawLine(Me.lPenaDesenho, Me.lMargemE + 60, Me.lMargemS + Me.lLinha, _
                      Me.lMargemE + 60, Me.lMargemS + Me.lLinha + 5)

            Me.ImprimeTexto("TOTAL GERAL", Me.FontDadosNegrito, Me.lMargemE, Me.lMargemE + 25, Me.lMargemS + Me.lLinha + 5, "D")
            Me.ImprimeTexto(FormatNumber(Me.lTotalQuantidade, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), Me.FontDadosNegrito, Me.lMargemE + 25, Me.lMargemE + 40, Me.lMargemS + Me.lLinha + 5, "D")
            Me.ImprimeTexto(FormatNumber(Me.lTotal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), Me.FontDadosNegrito, Me.lMargemE + 40, Me.lMargemE + 60, Me.lMargemS + Me.lLinha + 5, "D")
            Me.lLinha += 5
        End With
        ' Clearing this makes the current page the last. On every path the total is the final
        ' thing drawn, so nothing sets the flag again afterwards.
        Me.lMaisPagina = False
    End Sub

    ''' <summary>
    ''' Prints the column header, then rows from lIndexDados + 1 onward, adding each row to the
    ''' totals. The page header ends at 15 and the column header adds 10, so row k on a page
    ''' (counting from 1) leaves lLinha at 25 + 5k. That first exceeds 255 at k = 47, so a page
    ''' holds 47 rows.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        If Me.lImprimeDados = True Then

            Call ImprimeDados(Rel, True, 0)

            Dim X As Short
            ' Because the index is a Short, CShort overflows here if the view holds more than
            ' 32,768 rows.
            For X = CShort(Me.lIndexDados + 1) To CShort(dataView.Count - 1)
                Me.lIndexDados = X
                Call ImprimeDados(Rel, False, X)
                Me.lTotalQuantidade += 1
                Me.lTotal = CDec(Me.lTotal + Me.dataView(X)("Valor"))
                If Me.lLinha > 255 Then 'Se chegar no final da página finaliza até aqui.
                    ' The page breaks only if another row is left. When the row that fills the
                    ' page is the last one, the loop ends normally.
                    If Me.lIndexDados < dataView.Count - 1 Then
                        Me.lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next X
            ' When the last row fills a page, the loop still ends here, and the total below is
            ' deferred to the next page.
            If Me.lIndexDados = dataView.Count - 1 Then Me.lImprimeDados = False
        End If

        ' The page is full when its last row ends at 260, for example after exactly 47 rows. In
        ' that case the total is deferred to a page of its own.
        If Me.lLinha > 255 Then
            Me.lMaisPagina = True
            Me.lImprimeTotal = True
        Else
            ImprimeTotal(Rel)
        End If
    End Sub

    ''' <summary>
    ''' PrintPage handler, raised by the PrintDocument once per page. It saves the event for
    ''' ImprimeTexto, draws the header, prints a pending total, then continues the rows. It passes
    ''' lMaisPagina on as HasMorePages.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As System.Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Me.lE = Rel
        Dim XPos As Single = Rel.MarginBounds.Left
        Dim LineHeight As Single = Me.FontTitulo.GetHeight(Rel.Graphics)
        Dim MyGraphics As Graphics = Rel.Graphics
        ' Must be set before any drawing, since every coordinate and length in this form is in
        ' millimetres.
        MyGraphics.PageUnit = GraphicsUnit.Millimeter
        ' Pen width is measured in page units, so this means 0.3 mm once PageUnit is millimetres.
        Me.lPenaDesenho.Width = 0.3
        Dim yPos As Single = Me.lMargemS + 3
        XPos = Me.lMargemE + 3
        Call ImprimeCabecalho(Rel)
        If Me.lImprimeTotal = True Then
            Call ImprimeTotal(Rel)
        End If
        If Me.lImprimeDados = True Then
            Call LoopDados(Rel)
        End If
        Rel.HasMorePages = False
        If Me.lFimImpDados = True And Me.lContinuaDados = False Then Call ZeraVariaveis()
        Rel.HasMorePages = Me.lMaisPagina
        ' Resetting after the last page means a second run of the same document, such as printing
        ' from the preview window, starts again at row 0, page 1 and zero totals.
        If Me.lMaisPagina = False Then Call ZeraVariaveis()
        Me.lE = Rel
    End Sub
    ''' <summary>
    ''' Lists an "all" entry with value 0, followed by the current company's employees sorted by
    ''' name, each item carrying its code. It overwrites the shared dataView.
    ''' </summary>
    Private Sub PreencheCboFuncionario()
        Me.cboFuncionario.Items.Clear()
        cboFuncionario.Items.Add(New VB6.ListBoxItem("Todos os Funcionários", 0))
        Me.dataView = Me.Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario " & _
                                             "WHERE Empresa = " & CStr(sgp_variaveis_globais.gEmpresa) & " ORDER BY Nome").Tables(0).DefaultView
        Dim X As Short
        For X = 0 To CShort(Me.dataView.Count - 1)
            cboFuncionario.Items.Add(New VB6.ListBoxItem(CStr(Me.dataView(X)("Nome")), CInt(Me.dataView(X)("Codigo"))))
        Next X
        Me.cboFuncionario.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Both combos list periods 1 to 5 in order, so comparing their indexes in ValidaCampos equals
    ''' comparing the periods. The defaults select the whole range, 1 to 5.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Me.cboPeriodoInicial.Items.Clear()
        Me.cboPeriodoFinal.Items.Clear()
        Dim I As Short
        For I = 1 To 5
            Me.cboPeriodoInicial.Items.Add(New VB6.ListBoxItem(CStr(I), I))
            Me.cboPeriodoFinal.Items.Add(New VB6.ListBoxItem(CStr(I), I))
        Next I
        Me.cboPeriodoInicial.SelectedIndex = 0
        Me.cboPeriodoFinal.SelectedIndex = 4
    End Sub
    ''' <summary>
    ''' Opens a maximised, modal preview of a new PrintDocument wired to LoopRelatorio. The preview
    ''' raises the page events, and both objects are disposed once the dialog closes.
    ''' </summary>
    Private Sub Relatorio()
        Dim PrintDialog As PrintPreviewDialog
        Dim Rel As New Printing.PrintDocument
        AddHandler Rel.PrintPage, AddressOf LoopRelatorio
        PrintDialog = New PrintPreviewDialog
        With PrintDialog
            .Document = Rel
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1.0
            .Text = "RELAÇÃO DE VALE ABASTECIMENTO EMITIDO"
            .ShowDialog()
        End With
        PrintDialog.Dispose()
        Rel.Dispose()
    End Sub
    ''' <summary>
    ''' Checks the fields in order and stops at the first problem, showing a message and focusing
    ''' that field. It returns True only when every check passes.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim lFlagCampoValido As Boolean = False
        If Not IsDate(Me.txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataEmissao.Focus()
        ElseIf Not IsDate(Me.txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataInicial.Focus()
        ElseIf Not IsDate(Me.txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataFinal.Focus()
        ElseIf CDate(Me.txtDataInicial.Text) > CDate(Me.txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & Me.txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataFinal.Focus()
        ElseIf Me.cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um funcionário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboFuncionario.Focus()
        ElseIf Me.cboPeriodoInicial.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboPeriodoInicial.Focus()
        ElseIf Me.cboPeriodoFinal.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período final.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboPeriodoFinal.Focus()
        ElseIf Me.cboPeriodoFinal.SelectedIndex < Me.cboPeriodoInicial.SelectedIndex Then
            MessageBox.Show("O período final não pode ser menor que o inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboPeriodoFinal.Focus()
        Else
            lFlagCampoValido = True
        End If

        Return lFlagCampoValido

    End Function
    Private Sub ZeraVariaveis()
        Me.lInicioImpDados = False
        Me.lFimImpDados = False
        Me.lIndexDados = -1
        Me.lContinuaDados = False
        Me.lMaisPagina = False
        Me.lImprimeDados = True
        Me.lImprimeTotal = False
        Me.lPagina = 0
        Me.lTotalQuantidade = 0
        Me.lTotal = 0
        Me.lTotCodigoFuncionario = 0
    End Sub
    ''' <summary>
    ''' Validates, audits the chosen filters, builds the query and opens the preview only when the
    ''' query returns rows.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If Me.ValidaCampos() = True Then
            sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & _
                                                 Me.txtDataInicial.Text & " Dt.Final: " & Me.txtDataFinal.Text & _
                                                 " Func: " & Me.cboFuncionario.Text)
            ' The employee filter comes from a name lookup of the combo text, not from the item's
            ' stored code. When no employee matches the text, the code stays 0 and the query is
            ' not filtered by employee.
            Me.lCodigoFuncionario = 0
            If Me.Funcionario.LocalizarNome(sgp_variaveis_globais.gEmpresa, Me.cboFuncionario.Text) = True Then _
                Me.lCodigoFuncionario = Me.Funcionario.Codigo

            Me.lInicioImpDados = True
            lSQl = "SELECT Data, Periodo, [Numero], Valor, [Codigo do Funcionario], "
            lSQl += "[Valor do Documento de Origem], [Tipo do Documento de Origem], "
            lSQl += "[Numero do Documento de Origem], [Nominal a], [Veiculo da Origem], "
            lSQl += "[Placa da Origem]"
            lSQl += "  FROM Movimento_Vale_Abastecimento_Emitido"
            lSQl &= " WHERE Empresa = " & CStr(sgp_variaveis_globais.gEmpresa)
            ' The date bounds are inclusive and formatted by preparaData. The periods go through
            ' preparaTexto and are compared as text values.
            lSQl &= "   AND Data >= " & sgp_variaveis_globais.preparaData(CDate(Me.txtDataInicial.Text))
            lSQl &= "   AND Data <= " & sgp_variaveis_globais.preparaData(CDate(Me.txtDataFinal.Text))
            If Me.lCodigoFuncionario > 0 Then _
                   lSQl &= "   AND [Codigo do Funcionario] = " & CStr(Me.lCodigoFuncionario)
            lSQl &= "   AND Periodo >= " & sgp_variaveis_globais.preparaTexto(Me.cboPeriodoInicial.Text)
            lSQl &= "   AND Periodo <= " & sgp_variaveis_globais.preparaTexto(Me.cboPeriodoFinal.Text)
            ' Rows come sorted by date and then employee code, which is the order in which the
            ' pages print them.
            lSQl += " ORDER BY Data, [Codigo do Funcionario]"
            dataView = Me.Funcionario.MontaDS(lSQl).Tables(0).DefaultView
            If dataView.Count > 0 Then
                ' Reset just before the preview opens, so each report starts at row 0 and page 1
                ' with zero totals.
                Call Me.ZeraVariaveis()
                Me.Relatorio()
            Else
                MessageBox.Show("Não existe vale abastecimento no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to btnImprimir and is swallowed; other keys reach the combo unchanged.
    ''' </summary>
    Private Sub cboCartao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter jumps to the final period combo and is swallowed; other keys pass through.
    ''' </summary>
    Private Sub cboPeriodoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoInicial.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cboPeriodoFinal.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to btnImprimir and is swallowed.
    ''' </summary>
    Private Sub cboPeriodoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' On entry, the date is unmasked through fDesmascaraData and its first four characters are
    ''' selected, so typing replaces them. Leave masks the date again.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        Me.txtDataEmissao.Text = sgp_variaveis_globais.fDesmascaraData(Me.txtDataEmissao.Text)
        Me.txtDataEmissao.SelectionStart = 0
        Me.txtDataEmissao.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves focus to txtDataInicial. KeyAscii is then passed to ValidaInteiro, and the key
    ''' is discarded whenever it is 0 after that call, which always holds for Enter.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtDataInicial.Focus()
        End If
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        Me.txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(Me.txtDataEmissao.Text)
    End Sub
    ''' <summary>
    ''' Same unmask-and-select step as the emission date.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        Me.txtDataInicial.Text = sgp_variaveis_globais.fDesmascaraData(Me.txtDataInicial.Text)
        Me.txtDataInicial.SelectionStart = 0
        Me.txtDataInicial.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves focus to txtDataFinal. Keys left at 0 after ValidaInteiro are discarded.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtDataFinal.Focus()
        End If
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        Me.txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(Me.txtDataInicial.Text)
    End Sub
    ''' <summary>
    ''' Same unmask-and-select step as the other date boxes.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        Me.txtDataFinal.Text = sgp_variaveis_globais.fDesmascaraData(Me.txtDataFinal.Text)
        Me.txtDataFinal.SelectionStart = 0
        Me.txtDataFinal.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves focus to the initial period combo. Keys left at 0 after ValidaInteiro are
    ''' discarded.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cboPeriodoInicial.Focus()
        End If
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        Me.txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(Me.txtDataFinal.Text)
    End Sub
End Class
