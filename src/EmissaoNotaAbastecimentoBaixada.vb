' Builds, previews and prints a paginated list of settled supply notes, read from
' Baixa_Nota_Abastecimento for one company. The list is filtered by a chosen date column, an
' optional client and a period range, and rows are either detailed or summed per date and client.
' btnImprimir_Click validates the inputs, builds the query into dsTabela and dataView, resets the
' print state with ZeraVariaveis and opens the preview. Each PrintPage event then runs
' LoopRelatorio, which prints the header, any deferred total, and the next run of rows through
' LoopDados. The class-level fields carry the row index, the running subtotals and totals, and the
' page flags from one page event to the next.
Imports System.Drawing.Printing    'Para utilizar disparar a impressão
Imports Microsoft.VisualBasic.Compatibility

Public Class EmissaoNotaAbastecimentoBaixada
    Inherits System.Windows.Forms.Form

    Dim lFlagCadastro As Short
    Dim lSQl As String

    ''' <summary>
    ''' Holds the current page's event args so ImprimeTexto can reach Graphics without a parameter.
    ''' LoopRelatorio sets it before any drawing, so ImprimeTexto only works while a page is being
    ''' rendered.
    ''' </summary>
    Dim lE As PrintPageEventArgs               'Para imprimir o relatório
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 8)
    Dim FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)
    ''' <summary>
    ''' Page geometry is in millimetres because LoopRelatorio sets PageUnit to Millimeter. lMargemS
    ''' is the top offset, lMargemE the left offset, and lLargura the width of every drawn row.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 5
    Dim lAltura As Single = 285
    Dim lLargura As Single = 197
    ''' <summary>
    ''' Vertical offset below lMargemS for the next row. ImprimeCabecalho resets it to 20, and each
    ''' printed row adds 5; past 255 the page is treated as full.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    Dim lPagina As Short
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Index of the last row printed, with -1 meaning none yet. LoopDados resumes from lIndexDados
    ''' + 1 on the next page.
    ''' </summary>
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    Dim lMaisPagina As Boolean
    Dim lImprimeDados As Boolean
    Dim lImprimeTotal As Boolean
    Dim lTipoData As String
    ''' <summary>
    ''' Date of the group being subtotalled. It is kept across pages, so a date group can continue
    ''' onto the next page before its subtotal is printed.
    ''' </summary>
    Dim lData As Date
    Dim lCodigoCliente As Short
    Dim lSubTotalQuantidade As Integer
    Dim lSubTotal As Decimal
    Dim lSubTotalAdm As Decimal
    Dim lTotalQuantidade As Integer
    Dim lTotal As Decimal
    Dim lTotalAdm As Decimal

    ''' <summary>
    ''' After btnImprimir_Click, these two fields hold the report rows that LoopDados and
    ''' ImprimeDados index by position. Before that, they hold the client list used by
    ''' PreencheCboCliente.
    ''' </summary>
    Dim dsTabela As New DataSet
    Dim dataView As New DataView

    ''' <summary>
    ''' Runs every query through MontaDS and does the name and code lookups. ImprimeDados calls
    ''' LocalizarCodigo once per printed row and reads RazaoSocial from it.
    ''' </summary>
    Dim Cliente As New CadastroDLL.cCliente

    ''' <summary>
    ''' Logs the opening, fills both combo boxes, and defaults the emission date and the date range
    ''' to today.
    ''' </summary>
    Private Sub EmissaoNotaAbastecimentoBaixada_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Me.Name, 1, "")

        PreencheCboCliente()
        PreencheCboPeriodo()

        txtDataEmissao.Text = fMascaraData(Now)
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        btnImprimir.Focus()
    End Sub

    Private Sub EmissaoNotaAbastecimentoBaixada_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Writes the closing audit entry when the form closes.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' Draws the 20 mm title box and sets lLinha to 20 so the table starts just below it. Each call
    ''' adds one to lPagina, so page numbers depend on ZeraVariaveis setting it back to 0 before a
    ''' new print run.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        With e.Graphics
            Dim TituloReferencia As String

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 20)
            lLinha = 20
            Call ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
            Call ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D") '12
            Call ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D") '12

            Call ImprimeTexto("RELAÇÃO DE NOTAS DE ABASTECIMENTO BAIXADA", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E") '20

            lPagina = lPagina + 1
            Call ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D") '30
            Call ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E") '12
            Call ImprimeTexto("CLIENTE: " & cboCliente.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E") '12

            ' The subtitle comes from two radio groups, giving four combinations. For example,
            ' "conferida" with "detalhado" prints "DETALHADO POR CONFERÊNCIA".
            If rbtNotaConferida.Checked Then
                If rbtDetalhado.Checked Then
                    TituloReferencia = "DETALHADO POR CONFERÊNCIA"
                Else
                    TituloReferencia = "RESUMIDO POR CONFERÊNCIA"
                End If
            Else
                If rbtDetalhado.Checked Then
                    TituloReferencia = "DETALHADO POR NOTA DE ABASTECIMENTO"
                Else
                    TituloReferencia = "RESUMIDO POR CLIENTE"
                End If
            End If
            Call ImprimeTexto(TituloReferencia, FontNormal, lMargemE + 1, lMargemE + 95, lMargemS + 20, "E") '12

            If rbtDataAbastecimento.Checked Then
                TituloReferencia = "DATA DE ABASTECIMENTO"
            Else
                TituloReferencia = "DATA DA BAIXA"
            End If
            Call ImprimeTexto(TituloReferencia, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 20, "E") '12

        End With
    End Sub

    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)

        Dim lAlturaLinha As Decimal

        lAlturaLinha = 5

        If pImpCab Then
            lAlturaLinha = 10
        End If

        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAlturaLinha)
            .DrawLine(lPenaDesenho, lMargemE + 80, lMargemS + lLinha, lMargemE + 80, lMargemS + lLinha + lAlturaLinha)
            .DrawLine(lPenaDesenho, lMargemE + 105, lMargemS + lLinha, lMargemE + 105, lMargemS + lLinha + lAlturaLinha)
            .DrawLine(lPenaDesenho, lMargemE + 130, lMargemS + lLinha, lMargemE + 130, lMargemS + lLinha + lAlturaLinha)
            .DrawLine(lPenaDesenho, lMargemE + 155, lMargemS + lLinha, lMargemE + 155, lMargemS + lLinha + lAlturaLinha)
            .DrawLine(lPenaDesenho, lMargemE + 165, lMargemS + lLinha, lMargemE + 165, lMargemS + lLinha + lAlturaLinha)

            If pImpCab Then
                ImprimeTexto("CLIENTE", FontDados, lMargemE, lMargemE + 80, lMargemS + lLinha + 5, "E")
                ImprimeTexto("DATA", FontDados, lMargemE + 80, lMargemE + 105, lMargemS + lLinha + 5, "C")
                ImprimeTexto("VALOR", FontDados, lMargemE + 105, lMargemE + 130, lMargemS + lLinha + 5, "C")
                ImprimeTexto("NÚMERO", FontDados, lMargemE + 130, lMargemE + 155, lMargemS + lLinha + 5, "C")
                ImprimeTexto("PER.", FontDados, lMargemE + 155, lMargemE + 165, lMargemS + lLinha + 5, "C")

                ' The second header line sits 5 mm lower inside the same 10 mm box. With the final
                ' step of 5, the header advances lLinha by 10 in total.
                lLinha = lLinha + 5

                ImprimeTexto("", FontDados, lMargemE, lMargemE + 80, lMargemS + lLinha + 5, "E")
                ImprimeTexto(lTipoData, FontDados, lMargemE + 80, lMargemE + 105, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Abastecimento", FontDados, lMargemE + 105, lMargemE + 130, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Nota", FontDados, lMargemE + 130, lMargemE + 155, lMargemS + lLinha + 5, "C")
                ImprimeTexto("", FontDados, lMargemE + 155, lMargemE + 165, lMargemS + lLinha + 5, "C")
            Else
                If pI = -1 Then
                    ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE, lMargemE + 80, lMargemS + lLinha + 5, "D")
                    ImprimeTexto(fMascaraData(lData), FontDadosNegrito, lMargemE + 80, lMargemE + 105, lMargemS + lLinha + 5, "C")
                    ImprimeTexto(FormatNumber(lSubTotal, 2), FontDadosNegrito, lMargemE + 105, lMargemE + 130, lMargemS + lLinha + 5, "D")
                    ' "QTD" is left-aligned and the count right-aligned in the same cell, so both
                    ' share the NÚMERO column.
                    ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 130, lMargemE + 155, lMargemS + lLinha + 5, "E")
                    ImprimeTexto(FormatNumber(lSubTotalQuantidade, 0), FontDadosNegrito, lMargemE + 130, lMargemE + 155, lMargemS + lLinha + 5, "D")
                Else
                    Dim lRazaoSocial As String
                    Dim lConta As Decimal

                    ' If the client code is not found, a placeholder name is printed instead of
                    ' stopping the report.
                    If Cliente.LocalizarCodigo(dataView.Item(pI).Item("Codigo do Cliente")) Then
                        lRazaoSocial = Cliente.RazaoSocial
                        lConta = 0
                    Else
                        lRazaoSocial = "** NÃO CADASTRADO **"
                        lConta = 0
                    End If

                    ImprimeTexto(lRazaoSocial, FontDados, lMargemE, lMargemE + 80, lMargemS + lLinha + 5, "E")
                    ImprimeTexto(fMascaraData(dataView.Item(pI).Item("Data")), FontDados, lMargemE + 80, lMargemE + 105, lMargemS + lLinha + 5, "C")
                    ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Total"), 2), FontDados, lMargemE + 105, lMargemE + 130, lMargemS + lLinha + 5, "D")
                    ' Only the detailed query selects Numero da Nota and Periodo. The summary rows
                    ' lack those columns, so these two cells must stay blank in that mode.
                    If rbtDetalhado.Checked Then
                        ImprimeTexto(dataView.Item(pI).Item("Numero da Nota"), FontDados, lMargemE + 130, lMargemE + 155, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(dataView.Item(pI).Item("Periodo"), FontDados, lMargemE + 155, lMargemE + 165, lMargemS + lLinha + 5, "C")
                    End If
                End If
            End If

            lLinha = lLinha + 5
        End With
    End Sub
    ''' <summary>
    ''' Turns a bottom coordinate pYF into a text box. The top is pYF minus the font height minus
    ''' 0.3, and the height works out to the font height plus 0.5. For a 3.5 mm font at pYF = 25,
    ''' the box starts at 21.2 and is 4.0 tall. Font height is measured on lE.Graphics, so it is in
    ''' millimetres once the page unit is set.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim lFormato As New StringFormat()          'Para Impressão do Objeto StringFormat()
        Dim lRetangulo As New RectangleF()          'para Aramzenar as Coordenadas do Objeto StringFormat()

        lRetangulo.X = pXI
        lRetangulo.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lRetangulo.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lRetangulo.Width = pXF - pXI

        ' C centres the text, E aligns it left and D aligns it right. Any other code keeps the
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

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lRetangulo, lFormato)
    End Sub
    ''' <summary>
    ''' Draws the grand total row using the same column borders as the data rows. Clearing
    ''' lMaisPagina here is what ends the document after the page that carries the total.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 80, lMargemS + lLinha, lMargemE + 80, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 105, lMargemS + lLinha, lMargemE + 105, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 130, lMargemS + lLinha, lMargemE + 130, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 155, lMargemS + lLinha, lMargemE + 155, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 165, lMargemS + lLinha, lMargemE + 165, lMargemS + lLinha + 5)

            ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, lMargemE + 80, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotal, 2), FontDadosNegrito, lMargemE + 105, lMargemE + 130, lMargemS + lLinha + 5, "D")
            ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 130, lMargemE + 155, lMargemS + lLinha + 5, "E")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontDadosNegrito, lMargemE + 130, lMargemE + 155, lMargemS + lLinha + 5, "D")

            lLinha = lLinha + 5

        End With

        lMaisPagina = False
    End Sub

    ''' <summary>
    ''' Prints the column header, then walks dataView from lIndexDados + 1. A subtotal row is
    ''' printed when the date changes, and the subtotal and grand totals are accumulated row by row.
    ''' For dates D1, D1, D2: row 0 finds lSubTotal at 0, so no subtotal prints and lData becomes
    ''' D1. Row 2 differs from D1, so the D1 subtotal prints, the counters reset, and lData becomes
    ''' D2. The D2 subtotal then prints after the loop.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        If lImprimeDados Then
            'Imprime o cabeçalho da tabela de Documentos
            Call ImprimeDados(Rel, True, 0)

            Dim I As Short
            For I = lIndexDados + 1 To dataView.Count - 1
                lIndexDados = I

                If lData <> dataView.Item(I).Item("Data") Then
                    ' A subtotal row is only printed when the group's summed Total is positive.
                    ' This also stops an empty subtotal line before the first row.
                    If lSubTotal > 0 Then
                        Call ImprimeDados(Rel, False, -1)
                        lSubTotalQuantidade = 0
                        lSubTotal = 0
                        lSubTotalAdm = 0
                    End If

                    lData = dataView.Item(I).Item("Data")
                End If

                Call ImprimeDados(Rel, False, I)

                ' Qtd is 1 per note in detailed mode and the note count in summary mode, so the
                ' same sums serve both layouts.
                lSubTotalQuantidade = lSubTotalQuantidade + dataView.Item(I).Item("Qtd")
                lSubTotal = lSubTotal + dataView.Item(I).Item("Total")
                lTotalQuantidade = lTotalQuantidade + dataView.Item(I).Item("Qtd")
                lTotal = lTotal + dataView.Item(I).Item("Total")

                ' A page only breaks when rows remain. lMaisPagina asks for another page, and the
                ' saved index, date and subtotals let that page continue the same group.
                If lLinha > 255 Then
                    If lIndexDados < dataView.Count - 1 Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next

            ' Data printing stops only once the last row has been printed. A page that fills on
            ' the final row still passes here, and a total with no room left is deferred below.
            If lIndexDados = dataView.Count - 1 Then
                lImprimeDados = False
            End If
        End If

        ' Closes the last date group on the page where the rows ran out.
        If lSubTotal > 0 Then
            Call ImprimeDados(Rel, False, -1)
        End If

        ' If the final subtotal filled the page, the total moves to the next page. That page
        ' prints only the header and the total, because lImprimeDados is already False.
        If lLinha > 255 Then
            lMaisPagina = True
            lImprimeTotal = True
            Exit Sub
        End If

        Call ImprimeTotal(Rel)
    End Sub

    ''' <summary>
    ''' PrintPage handler that runs once per page, both when building the preview and again when
    ''' printing from the preview. lE must be set first, and the millimetre unit must be set before
    ''' anything is measured or drawn. The page is then printed as header, deferred total, then
    ''' rows. lMaisPagina becomes HasMorePages. When no page follows, ZeraVariaveis restores the
    ''' start state so the next run through the same document begins again at page 1 and row 0.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        lE = Rel

        Dim X As Single = Rel.MarginBounds.Left
        Dim TamFont As Single
        Dim YData As Single

        TamFont = FontTitulo.GetHeight(Rel.Graphics)

        With Rel.Graphics
            .PageUnit = GraphicsUnit.Millimeter

            ' The pen width is read in the current page unit, so it is applied after switching to
            ' millimetres to get a 0.3 mm line.
            lPenaDesenho.Width = 0.3

            'Define o inicio do Cabeçalho
            YData = lMargemS + 3
            X = lMargemE + 3

            Call ImprimeCabecalho(Rel)

            ' Só imprime o total, já que o cabeçalho vai na próxima página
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

            Rel.HasMorePages = lMaisPagina
            If Not lMaisPagina Then
                Call ZeraVariaveis()
            End If

            lE = Rel
        End With
    End Sub

    Private Sub PreencheCboCliente()
        cboCliente.Items.Clear()

        cboCliente.Items.Add(New VB6.ListBoxItem("Todos os Clientes", 0))

        dsTabela = Cliente.MontaDS("SELECT Codigo, [Razao Social] AS Nome FROM Cliente ORDER BY [Razao Social]")
        dataView = dsTabela.Tables(0).DefaultView

        Dim I As Short

        For I = 0 To dataView.Count - 1
            cboCliente.Items.Add(New VB6.ListBoxItem(dataView(I).Item("Nome"), dataView(I).Item("Codigo")))
        Next I
    End Sub
    ''' <summary>
    ''' Periods 1 to 5 are added in ascending order. The defaults, 1 to 5, cover every period, and
    ''' ValidaCampos relies on the index order matching the numeric order.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Dim I As Short

        cboPeriodoInicial.Items.Clear()
        cboPeriodoFinal.Items.Clear()
        For I = 1 To 5
            cboPeriodoInicial.Items.Add(New VB6.ListBoxItem(I, I))
            cboPeriodoFinal.Items.Add(New VB6.ListBoxItem(I, I))
        Next

        cboPeriodoInicial.SelectedIndex = 0
        cboPeriodoFinal.SelectedIndex = 4
    End Sub

    ''' <summary>
    ''' Attaches LoopRelatorio to a new PrintDocument and shows it in a maximized preview at 100%
    ''' zoom. ShowDialog is modal, so both objects are disposed only after the preview is closed.
    ''' </summary>
    Private Sub Relatorio()
        Dim lPreview As PrintPreviewDialog
        Dim Rel As New PrintDocument

        AddHandler Rel.PrintPage, AddressOf LoopRelatorio

        lPreview = New PrintPreviewDialog
        With lPreview
            .Document = Rel
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "RELAÇÃO DE NOTAS DE ABASTECIMENTO BAIXADA"
            .ShowDialog() 'Trecho que mostra a tela com Print Preview
        End With

        lPreview.Dispose()
        Rel.Dispose()
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order. The first failure shows a message, moves focus to that
    ''' field and returns False. The date-range check only runs after all three dates are known to
    ''' parse.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function
        End If
        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If
        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If
        If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If
        If cboCliente.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um cliente.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCliente.Focus()
            Exit Function
        End If
        If cboPeriodoInicial.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoInicial.Focus()
            Exit Function
        End If
        If cboPeriodoFinal.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período final.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
            Exit Function
        End If
        ' Comparing indexes works as a numeric comparison because PreencheCboPeriodo adds the
        ' periods 1 to 5 in order.
        If cboPeriodoFinal.SelectedIndex < cboPeriodoInicial.SelectedIndex Then
            MessageBox.Show("O período final não pode ser menor que o inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
            Exit Function
        End If

        ValidaCampos = True
    End Function
    ''' <summary>
    ''' Resets the pagination and totals before a print run and after the last page. lIndexDados =
    ''' -1 makes LoopDados start at row 0, and lImprimeDados = True makes the first page print rows.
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
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Dim lCampoData As String

        If ValidaCampos() Then
            GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text & " Cliente: " & cboCliente.Text)

            lCodigoCliente = 0
            If Cliente.LocalizarNome(cboCliente.Text) Then
                lCodigoCliente = Cliente.Codigo
            End If

            ' Selects which date column is filtered, grouped and sorted, together with the label
            ' printed under DATA in the column header.
            If rbtNotaConferida.Checked Then
                lCampoData = "[Data da Conferencia]"
                lTipoData = "CONFERÊNCIA"
            Else
                If rbtDataAbastecimento.Checked Then
                    lCampoData = "[Data do Abastecimento]"
                    lTipoData = "EMISSÃO"
                Else
                    lCampoData = "[Data do Pagamento]"
                    lTipoData = "PAGAMENTO"
                End If
            End If

            lInicioImpDados = True
            ' Summary mode groups by date and client, adding up Valor Pago and counting notes with
            ' SUM(1) as Qtd. Detailed mode returns one row per note with Qtd fixed at 1. Both
            ' queries sort by the date column first, which LoopDados needs because it starts a new
            ' subtotal whenever the date changes.
            If rbtResumido.Checked Then
                lSQl = "SELECT " & lCampoData & " AS Data, [Codigo do Cliente], SUM([Valor Pago]) AS Total, SUM(1) AS Qtd"
                lSQl = lSQl & "  FROM Baixa_Nota_Abastecimento"
                lSQl = lSQl & " WHERE Empresa = " & gEmpresa
                lSQl = lSQl & "   AND " & lCampoData & " >= " & preparaData(txtDataInicial.Text)
                lSQl = lSQl & "   AND " & lCampoData & " <= " & preparaData(txtDataFinal.Text)

                If lCodigoCliente > 0 Then
                    lSQl = lSQl & "   AND [Codigo do Cliente] = " & lCodigoCliente
                End If

                ' Periods are compared as text. With single-digit values from 1 to 5, text order
                ' matches numeric order.
                lSQl = lSQl & "   AND Periodo >= " & preparaTexto(cboPeriodoInicial.Text)
                lSQl = lSQl & "   AND Periodo <= " & preparaTexto(cboPeriodoFinal.Text)

                lSQl = lSQl & " GROUP BY " & lCampoData & ", [Codigo do Cliente]"
                lSQl = lSQl & " ORDER BY " & lCampoData & ", [Codigo do Cliente]"
            Else
                lSQl = "SELECT " & lCampoData & " AS Data, [Codigo do Cliente], [Valor Pago] AS Total, 1 AS Qtd, "
                lSQl = lSQl & "Periodo, [Numero da Nota]"
                lSQl = lSQl & "  FROM Baixa_Nota_Abastecimento"
                lSQl = lSQl & " WHERE Empresa = " & gEmpresa
                lSQl = lSQl & "   AND " & lCampoData & " >= " & preparaData(txtDataInicial.Text)
                lSQl = lSQl & "   AND " & lCampoData & " <= " & preparaData(txtDataFinal.Text)

                If lCodigoCliente > 0 Then
                    lSQl = lSQl & "   AND [Codigo do Cliente] = " & lCodigoCliente
                End If

                lSQl = lSQl & "   AND Periodo >= " & preparaTexto(cboPeriodoInicial.Text)
                lSQl = lSQl & "   AND Periodo <= " & preparaTexto(cboPeriodoFinal.Text)

                lSQl = lSQl & " ORDER BY " & lCampoData & ", [Codigo do Cliente], [Numero da Nota]"
            End If

            dsTabela = Cliente.MontaDS(lSQl)
            dataView = dsTabela.Tables(0).DefaultView

            ' With no rows, only a message is shown. Otherwise the state is reset before the
            ' preview starts raising PrintPage.
            If dataView.Count > 0 Then
                Call ZeraVariaveis()

                Relatorio()
            Else
                MessageBox.Show("Não existe notas de abastecimento baixada no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the print button and swallows the key; other keys reach the combo box
    ''' unchanged.
    ''' </summary>
    Private Sub cboCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCliente.KeyPress
        Dim lTecla As Short
        lTecla = Asc(e.KeyChar)
        If lTecla = 13 Then
            lTecla = 0
            btnImprimir.Focus()
        End If
        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the final period and swallows the key, continuing the keyboard path
    ''' through the form.
    ''' </summary>
    Private Sub cboPeriodoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoInicial.KeyPress
        Dim lTecla As Short
        lTecla = Asc(e.KeyChar)
        If lTecla = 13 Then
            lTecla = 0
            cboPeriodoFinal.Focus()
        End If
        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the print button and swallows the key, ending the keyboard path through
    ''' the form.
    ''' </summary>
    Private Sub cboPeriodoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoFinal.KeyPress
        Dim lTecla As Short
        lTecla = Asc(e.KeyChar)
        If lTecla = 13 Then
            lTecla = 0
            btnImprimir.Focus()
        End If
        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Switches to the unmasked text while editing and selects the first four characters so typing
    ''' replaces them. On Leave the mask is applied again.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)

        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves focus to the initial date. Any key whose code ends up 0 after ValidaInteiro is
    ''' discarded.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim lTecla As Short
        lTecla = Asc(e.KeyChar)
        If lTecla = 13 Then
            lTecla = 0
            txtDataInicial.Focus()
        End If
        ValidaInteiro(lTecla)
        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Applies the date mask again when focus leaves, so ValidaCampos and the header always see the
    ''' masked text.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub

    ''' <summary>
    ''' Shows the unmasked date for editing and selects its first four characters, as in the
    ''' emission date field.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)

        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter moves focus to the final date. Any key whose code ends up 0 after ValidaInteiro is
    ''' discarded.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim lTecla As Short
        lTecla = Asc(e.KeyChar)
        If lTecla = 13 Then
            lTecla = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(lTecla)
        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Masks the initial date again on leaving, so the query and the header receive the formatted
    ''' value.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    ''' <summary>
    ''' Shows the unmasked date for editing and selects its first four characters.
    ''' </summary>
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)

        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Enter jumps to the initial period combo. Any key whose code ends up 0 after ValidaInteiro is
    ''' discarded.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim lTecla As Short
        lTecla = Asc(e.KeyChar)
        If lTecla = 13 Then
            lTecla = 0
            cboPeriodoInicial.Focus()
        End If
        ValidaInteiro(lTecla)
        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Masks the final date again on leaving, so the query and the header receive the formatted
    ''' value.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub
End Class
