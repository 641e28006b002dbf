' Builds and previews a paginated inventory-difference report. For each active product it shows
' the inventory count at the initial date, the entries and exits in the period, the resulting
' balance, the count at the final date and the difference between that count and the balance. The
' print button validates the inputs and calls Relatorio, which resets the paging state and opens a
' print preview whose PrintPage event is LoopRelatorio. LoopRelatorio draws the page header and
' runs the product query on the first page only. It then hands off to LoopProduto, which prints
' rows through ImprimeProduto and ImprimeTexto until the page fills. Form-level fields carry the
' current row, line position, page number and running total between PrintPage calls, so
' ZeraVariaveis must run before each new print run.
Imports Microsoft.VisualBasic.Compatibility

Public Class EmissaoDiferencaInventario
    Inherits System.Windows.Forms.Form
    Dim lFlagCadastro As Short 'Indica se vou fazer inclusão, alteração ou exclusão
    Dim lSQl As String
    ''' <summary>
    ''' Event arguments of the page being drawn; ImprimeTexto draws through them, so LoopRelatorio
    ''' assigns this before any text is printed.
    ''' </summary>
    Dim lE As Drawing.Printing.PrintPageEventArgs
    ''' <summary>
    ''' Title, body, grid-data and group-heading fonts; ImprimeTexto sizes each text box from the
    ''' font height.
    ''' </summary>
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 8)
    Dim FontGrupo As New Font("Verdana", 12, FontStyle.Bold)
    ''' <summary>
    ''' Layout values in millimeters once LoopRelatorio sets the page unit: top margin, left margin
    ''' and the width shared by every box on the page.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 5
    Dim lAltura As Single = 285
    Dim lLargura As Single = 195
    ''' <summary>
    ''' Vertical position, relative to lMargemS, where the next row starts; ImprimeCabecalho sets it
    ''' to 15 and each row adds its own height.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)

    ''' <summary>
    ''' Paging state kept between PrintPage calls: page number, whether the query has run, whether
    ''' the total row is printed, the last data row handled and whether another page is needed.
    ''' </summary>
    Dim lPagina As Short
    Dim lInicioImpProduto As Boolean
    Dim lFimImpProduto As Boolean
    Dim lIndexProduto As Short
    Dim lContinuaProduto As Boolean
    Dim lTotalDiferenca As Decimal
    Dim lTotalValor As Decimal
    ''' <summary>
    ''' Group of the last product row; a change triggers a group heading row.
    ''' </summary>
    Dim lCodigoGrupo As Short

    ''' <summary>
    ''' Shared by PreencheCboGrupo and the report query; the query replaces the group list after the
    ''' combo has already been filled from it.
    ''' </summary>
    Dim dsTabela As New DataSet
    Dim dataView As New DataView

    Dim Grupo As New CadastroDLL.cGrupo
    Dim EntradaProduto As New CadastroDLL.cEntradaProduto
    Dim MovimentoLubrificante As New CadastroDLL.cMovimentoLubrificante
    ''' <summary>
    ''' Records the form opening in the audit trail, defaults the emission date to today, fills the
    ''' group list and starts with only the posto filter checked.
    ''' </summary>
    Private Sub EmissaoDiferencaInventario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")

        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(Now)

        PreencheCboGrupo()

        chkExclusivoPosto.Checked = True
        chkExclusivoConveniencia.Checked = False

        btnImprimir.Focus()
    End Sub

    Private Sub EmissaoDiferencaInventario_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub PreencheCboGrupo()
        Dim lIndex As Short

        cboGrupo.Items.Clear()
        ' Index 0 means all groups; LoopRelatorio adds a group filter only when SelectedIndex is
        ' above 0.
        cboGrupo.Items.Add(New VB6.ListBoxItem("Todos os Grupos", 0))

        dsTabela = Grupo.MontaDS("SELECT Codigo, Nome FROM Grupo ORDER BY Nome")
        dataView = dsTabela.Tables(0).DefaultView

        For lIndex = 0 To dataView.Count - 1
            cboGrupo.Items.Add(New VB6.ListBoxItem(CStr(dataView(lIndex).Item("Nome")), CInt(dataView(lIndex).Item("Codigo"))))
        Next
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure, showing a message and
    ''' focusing that field. It returns True only when all three dates parse, a group is selected
    ''' and at least one exclusivity box is checked.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        If cboGrupo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um grupo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboGrupo.Focus()
            Exit Function
        End If

        If chkExclusivoPosto.Checked = False And chkExclusivoConveniencia.Checked = False Then
            MessageBox.Show("Exclusivo posto ou Exclusivo conveniência deve ser selecionado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            chkExclusivoPosto.Focus()
            Exit Function
        End If

        ValidaCampos = True
    End Function

    Private Sub Finaliza()
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' Draws one string in the box from pXI to pXF whose bottom sits at pYF. The box height works
    ''' out to the font height plus 0.5, so with a 4 mm font and pYF 25 the box runs from 20.7 to
    ''' 25.2. "C", "E" and "D" choose center, left and right alignment; any other value keeps the
    ''' StringFormat default.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim lR As RectangleF
        Dim lFS As New StringFormat

        lR.X = pXI
        lR.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lR.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lR.Width = pXF - pXI

        Select Case pPosicao
            Case "C"
                lFS.Alignment = StringAlignment.Center
            Case "E"
                lFS.Alignment = StringAlignment.Near
            Case "D"
                lFS.Alignment = StringAlignment.Far
        End Select

        lFS.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lR, lFS)
    End Sub

    ''' <summary>
    ''' Draws the 15 mm frame with company, city, emission date, title, zero-padded page number
    ''' (page 3 prints 003) and the selected group name, then starts the body just below it.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim lGraphics As Graphics
        lGraphics = e.Graphics

        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
        lLinha = 15

        lGraphics = Nothing

        Call ImprimeTexto(sgp_variaveis_globais.gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        Call ImprimeTexto(sgp_variaveis_globais.gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        Call ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        Call ImprimeTexto("DIFERENÇA DE INVENTÁRIO", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        lPagina = lPagina + 1
        Call ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        Call ImprimeTexto("GRUPO.: " & Trim(cboGrupo.Text), FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        ' Forces a group change, so the first product on every page repeats its group heading.
        lCodigoGrupo = 0
    End Sub

    ''' <summary>
    ''' Prints rows starting after lIndexProduto until the row position passes 255 mm or the data
    ''' ends. On a full page it sets lContinuaProduto and returns, and the next page resumes at the
    ''' following row. After the last row it draws the total box and sets lFimImpProduto.
    ''' </summary>
    Private Sub LoopProduto(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lIndex As Short
        Dim lQtdInicial As Decimal
        Dim lEntrada As Decimal
        Dim lSaida As Decimal
        Dim lSaldo As Decimal
        Dim lQtdFinal As Decimal
        Dim lDiferenca As Decimal
        Dim lGraphics As Graphics

        'Imprime Cabeçalho
        Call ImprimeProduto(Rel, "Código", "Nome do Produto", "Qtd.Inicial", "Entrada", "Saída", "Saldo", "Qtd.Final", "Diferença")

        ' Starts one past the last row handled; ZeraVariaveis sets -1, so the first page begins at
        ' row 0.
        For lIndex = lIndexProduto + 1 To dataView.Count - 1
            lIndexProduto = lIndex

            'Se mudou o grupo
            If lCodigoGrupo <> dataView(lIndex).Item("Codigo do Grupo") Then
                lCodigoGrupo = CShort(dataView(lIndex).Item("Codigo do Grupo"))

                ' When the group is not found, a message is shown and no heading row is drawn, but
                ' lCodigoGrupo is already updated, so later rows of that group do not repeat the
                ' message on the same page.
                If Grupo.LocalizarCodigo(CShort(dataView(lIndex).Item("Codigo do Grupo"))) Then
                    Call ImprimeProduto(Rel, CStr(Grupo.Codigo), Grupo.Nome, "", "", "", "", "", "")
                Else
                    MessageBox.Show("Não foi possível encontrar o grupo: " & dataView(lIndex).Item("Codigo do Grupo"), "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' Entries and exits are summed from the initial date up to the day before the final
            ' date, because the final date has its own inventory count. For an initial date D1 and
            ' a final date D2, movements cover D1 through D2 minus one day.
            lQtdInicial = EntradaProduto.TotalQtdInventario(sgp_variaveis_globais.gEmpresa, CDate(txtDataInicial.Text), CInt(dataView(lIndex).Item("Codigo")))
            lEntrada = EntradaProduto.TotalQtdData(sgp_variaveis_globais.gEmpresa, CDate(txtDataInicial.Text), CDate(txtDataFinal.Text).AddDays(-1), CInt(dataView(lIndex).Item("Codigo")), "", 0)
            lSaida = MovimentoLubrificante.TotalQtdProduto(sgp_variaveis_globais.gEmpresa, CDate(txtDataInicial.Text), CDate(txtDataFinal.Text).AddDays(-1), CInt(dataView(lIndex).Item("Codigo")), 1, 9)

            ' Expected stock from the books: initial 10, entries 5 and exits 3 give 12, and a
            ' final count of 11 then gives a difference of -1.
            lSaldo = lQtdInicial + lEntrada - lSaida
            lQtdFinal = EntradaProduto.TotalQtdInventario(sgp_variaveis_globais.gEmpresa, CDate(txtDataFinal.Text), CInt(dataView(lIndex).Item("Codigo")))

            lDiferenca = lQtdFinal - lSaldo

            ' Products whose four quantities add up to zero or less get no row and are left out of
            ' the total, so an item with no stock and no movement does not appear.
            If lQtdInicial + lEntrada + lSaida + lQtdFinal > 0 Then

                Call ImprimeProduto(Rel, CStr(dataView(lIndex).Item("Codigo")), CStr(dataView(lIndex).Item("Nome")), FormatNumber(lQtdInicial, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(lEntrada, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(lSaida, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(lSaldo, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(lQtdFinal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FormatNumber(lDiferenca, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))

                lTotalDiferenca = lTotalDiferenca + lDiferenca
            End If

            'Se estourou uma página
            If lLinha > 255 Then
                ' Inside the loop the index is always below dataView.Count, so a full page always
                ' pauses here and LoopRelatorio asks for another page.
                If lIndexProduto < dataView.Count Then
                    lContinuaProduto = True
                    Exit Sub
                End If
            End If
        Next

        lGraphics = Rel.Graphics
        ' Total row: a 5 mm box split at the Diferença column, with the label right-aligned before
        ' the split and the summed difference in the last cell.
        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 175, lMargemS + lLinha, lMargemE + 175, lMargemS + lLinha + 5)
        Call ImprimeTexto("TOTAL DA DIFERENÇA", FontNormal, lMargemE + 50, lMargemE + 175, lMargemS + lLinha + 5, "D")
        Call ImprimeTexto(FormatNumber(lTotalDiferenca, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault), FontDados, lMargemE + 175, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5
        lGraphics = Nothing

        ' Marks the data as done, so LoopRelatorio stops calling LoopProduto and resets the state.
        lFimImpProduto = True

        If lContinuaProduto = True Then
            lContinuaProduto = False
            lLinha = lLinha + 5
        End If

    End Sub

    ''' <summary>
    ''' Draws one 5 mm row of the eight-column grid, with borders at 15, 77, 96, 116, 136, 156 and
    ''' 175 mm from the left margin, and advances lLinha. The text "Código" as pCodigo selects the
    ''' 10 mm column-header layout. An empty pQtdInicial selects a group heading in the larger bold
    ''' font, and anything else is a product row.
    ''' </summary>
    Private Sub ImprimeProduto(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pCodigo As String, ByVal pNome As String, ByVal pQtdInicial As String, ByVal pEntrada As String, ByVal pSaida As String, ByVal pSaldo As String, ByVal pQtdFinal As String, ByVal pDiferenca As String)
        Dim vAlturaLinha As Decimal = 5
        Dim lGraphics As Graphics

        If pCodigo = "Código" Then
            vAlturaLinha = 10
        End If

        lGraphics = Rel.Graphics

        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, vAlturaLinha)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 15, lMargemS + lLinha, lMargemE + 15, lMargemS + lLinha + vAlturaLinha)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 77, lMargemS + lLinha, lMargemE + 77, lMargemS + lLinha + vAlturaLinha)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 96, lMargemS + lLinha, lMargemE + 96, lMargemS + lLinha + vAlturaLinha)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + vAlturaLinha)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 136, lMargemS + lLinha, lMargemE + 136, lMargemS + lLinha + vAlturaLinha)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 156, lMargemS + lLinha, lMargemE + 156, lMargemS + lLinha + vAlturaLinha)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 175, lMargemS + lLinha, lMargemE + 175, lMargemS + lLinha + vAlturaLinha)

        If pCodigo = "Código" Then
            Call ImprimeTexto("Código", FontDados, lMargemE + 1, lMargemE + 15, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Nome do Produto", FontDados, lMargemE + 15, lMargemE + 77, lMargemS + lLinha + 5, "E")
            Call ImprimeTexto("Qtd.Inicial", FontDados, lMargemE + 77, lMargemE + 96, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Entrada", FontDados, lMargemE + 96, lMargemE + 116, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Saída", FontDados, lMargemE + 116, lMargemE + 136, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Saldo", FontDados, lMargemE + 136, lMargemE + 156, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Qtd.Final", FontDados, lMargemE + 156, lMargemE + 175, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto("Diferença", FontDados, lMargemE + 175, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

            ' Moves to the lower half of the header so the initial and final dates print under
            ' Qtd.Inicial and Qtd.Final; together with the final step the header advances 10 mm.
            lLinha = lLinha + 5

            Call ImprimeTexto(txtDataInicial.Text, FontDados, lMargemE + 77, lMargemE + 96, lMargemS + lLinha + 5, "C")
            Call ImprimeTexto(txtDataFinal.Text, FontDados, lMargemE + 156, lMargemE + 175, lMargemS + lLinha + 5, "C")
        Else

            If pQtdInicial = "" Then
                ' Group headings use only the code and name cells, in FontGrupo.
                Call ImprimeTexto(pCodigo, FontGrupo, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, "D")
                Call ImprimeTexto(pNome, FontGrupo, lMargemE + 15, lMargemE + 77, lMargemS + lLinha + 5, "E")
            Else
                Call ImprimeTexto(pCodigo, FontDados, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, "D")
                Call ImprimeTexto(pNome, FontDados, lMargemE + 15, lMargemE + 77, lMargemS + lLinha + 5, "E")
                ' A zero quantity leaves its cell blank; matching "0,00" depends on FormatNumber
                ' producing a comma decimal separator in the current culture.
                If pQtdInicial <> "0,00" Then Call ImprimeTexto(pQtdInicial, FontDados, lMargemE + 77, lMargemE + 96, lMargemS + lLinha + 5, "D")
                If pEntrada <> "0,00" Then Call ImprimeTexto(pEntrada, FontDados, lMargemE + 96, lMargemE + 116, lMargemS + lLinha + 5, "D")
                If pSaida <> "0,00" Then Call ImprimeTexto(pSaida, FontDados, lMargemE + 116, lMargemE + 136, lMargemS + lLinha + 5, "D")
                If pSaldo <> "0,00" Then Call ImprimeTexto(pSaldo, FontDados, lMargemE + 136, lMargemE + 156, lMargemS + lLinha + 5, "D")
                If pQtdFinal <> "0,00" Then Call ImprimeTexto(pQtdFinal, FontDados, lMargemE + 156, lMargemE + 175, lMargemS + lLinha + 5, "D")
                If pDiferenca <> "0,00" Then Call ImprimeTexto(pDiferenca, FontDados, lMargemE + 175, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
            End If
        End If


        lLinha = lLinha + 5
        lGraphics = Nothing
    End Sub

    Private Sub ImprimeDiferenca(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lGraphics As Graphics
        lGraphics = Rel.Graphics

        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 25)
        lGraphics.DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 15, lMargemE + lLargura, lMargemS + lLinha + 15)

        lGraphics = Nothing
    End Sub

    ''' <summary>
    ''' Resets the paging state, attaches LoopRelatorio to the document's PrintPage event and shows
    ''' a maximized modal preview at 100% zoom. The dialog and the document are disposed only after
    ''' the preview closes.
    ''' </summary>
    Private Sub Relatorio()
        Dim lPpv As PrintPreviewDialog
        Dim lPrintDoc As New Drawing.Printing.PrintDocument

        ZeraVariaveis()

        AddHandler lPrintDoc.PrintPage, AddressOf LoopRelatorio

        lPpv = New PrintPreviewDialog
        With lPpv
            .Document = lPrintDoc
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1.0
            .Text = "Diferença de Inventário"
            .ShowDialog()
        End With

        lPpv.Dispose()
        lPrintDoc.Dispose()

    End Sub

    ''' <summary>
    ''' Handles one page. It stores the event arguments for ImprimeTexto, switches to millimeters
    ''' and draws the header. It builds and runs the product query on the first page, prints rows,
    ''' and sets HasMorePages while LoopProduto leaves rows pending.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lLarguraTexto As Single
        Dim lAlturaTexto As Single
        Dim lX As Single
        Dim lY As Single
        Dim lSQL As String

        lE = Rel
        lLarguraTexto = Rel.MarginBounds.Left
        lAlturaTexto = FontTitulo.GetHeight(Rel.Graphics)

        With Rel.Graphics
            ' Every layout number in this form is in millimeters, so this must be set before
            ' anything is drawn.
            .PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3

            lY = lMargemS + 3
            lX = lMargemE + 3

            'Imprime Cabeçalho
            Call ImprimeCabecalho(Rel)

            'Imprime os Dados
            If lInicioImpProduto = False Then
                lInicioImpProduto = True

                'Monta a Consulta
                lSQL = ""
                ' Selects active products outside group 4, ordered by group then name, so each
                ' group's products are contiguous and the group-change test in LoopProduto prints
                ' one heading per group per page.
                lSQL = lSQL & "SELECT Codigo, Nome, Unidade, [Codigo do Grupo] "
                lSQL = lSQL & "  FROM Produto"
                lSQL = lSQL & " WHERE Inativo = " & sgp_variaveis_globais.preparaBooleano(False)
                lSQL = lSQL & "   AND Produto.[Codigo do Grupo] <> 4"

                ' With exactly one box checked, only products of that kind are listed; with both
                ' checked, no exclusivity filter is added.
                If chkExclusivoPosto.Checked = True And chkExclusivoConveniencia.Checked = False Then
                    lSQL = lSQL & "   AND Produto.[Exclusivo Posto] = " & sgp_variaveis_globais.preparaBooleano(True)
                End If

                If chkExclusivoPosto.Checked = False And chkExclusivoConveniencia.Checked = True Then
                    lSQL = lSQL & "   AND Produto.[Exclusivo Loja] = " & sgp_variaveis_globais.preparaBooleano(True)
                End If

                'Se a consulta é de um grupo específico, coloca o grupo na clausula
                If cboGrupo.SelectedIndex > 0 Then
                    ' The filter uses the code looked up from the combo text; if the lookup fails,
                    ' the state is reset and printing is cancelled.
                    If Grupo.LocalizarNome(cboGrupo.Text) Then
                        lSQL = lSQL & "   AND Produto.[Codigo do Grupo] = " & CStr(Grupo.Codigo)
                    Else
                        MessageBox.Show("Não foi possível encontrar o grupo: " & cboGrupo.Text & ".", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Call ZeraVariaveis()
                        Rel.Cancel = True
                        Exit Sub
                    End If
                End If

                ' Group must stay the first sort key for the group headings in LoopProduto to stay
                ' in one block.
                lSQL = lSQL & " ORDER BY [Codigo do Grupo], Nome"

                dsTabela = Grupo.MontaDS(lSQL)
                dataView = dsTabela.Tables(0).DefaultView
            End If

            If lFimImpProduto = False Then
                LoopProduto(Rel)
            End If

            Rel.HasMorePages = False

            ' Resetting after the last page lets a later print run started from the preview begin
            ' again at the first product and page 1.
            If lFimImpProduto = True And lContinuaProduto = False Then
                Call ZeraVariaveis()
            End If

            If lContinuaProduto = True Then
                Rel.HasMorePages = True
            End If

            lE = Rel
        End With

    End Sub

    ''' <summary>
    ''' Puts the paging state back to a fresh report; lLinha and lCodigoGrupo are reset by
    ''' ImprimeCabecalho on every page instead.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lInicioImpProduto = False
        lFimImpProduto = False
        ' -1 so LoopProduto's loop, which starts at lIndexProduto + 1, begins at row 0.
        lIndexProduto = -1
        lContinuaProduto = False

        lPagina = 0
        lTotalDiferenca = 0
        lTotalValor = 0

    End Sub

    ''' <summary>
    ''' Prints only after validation, and records the chosen period in the audit trail first.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() = True Then
            Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text)
            Call Relatorio()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along the chain of emission date, initial date, final date, group, posto,
    ''' conveniência and print button; a key reduced to 0 is swallowed.
    ''' </summary>
    Private Sub cboGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrupo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoPosto.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On entry the date mask is removed and the first four characters are selected for retyping;
    ''' Leave puts the mask back, so ValidaCampos normally sees masked text.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = sgp_variaveis_globais.fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        ' The key goes through ValidaInteiro, and whenever KeyAscii ends as 0 the keystroke is
        ' discarded, so Enter never reaches the text box.
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(txtDataEmissao.Text)
    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        ' Same unmask-and-select step as the emission date, restored by txtDataFinal_Leave.
        txtDataFinal.Text = sgp_variaveis_globais.fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboGrupo.Focus()
        End If

        ' Enter here jumps to the group combo; a key left at 0 is discarded.
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(txtDataFinal.Text)
    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        ' Same unmask-and-select step as the other date fields, restored by txtDataInicial_Leave.
        txtDataInicial.Text = sgp_variaveis_globais.fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If

        ' Enter here moves on to the final date; a key left at 0 is discarded.
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(txtDataInicial.Text)
    End Sub

    ''' <summary>
    ''' Enter moves on to the conveniência box and is swallowed, so it does not toggle or submit
    ''' anything.
    ''' </summary>
    Private Sub chkExclusivoPosto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoPosto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoConveniencia.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on to the print button, the end of the keyboard chain.
    ''' </summary>
    Private Sub chkExclusivoConveniencia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoConveniencia.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkImprimeBomba_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkImprimeSemEstoque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
