' Prints an accounting inventory of stock for one company and date as a paged print preview,
' grouped by product group and rate code and priced at either cost or sale price. The form
' collects the date, price type, group and exclusivity filters, and validates them. On print it
' resets the paging state and opens a preview whose PrintPage handler runs once per page. The
' first page loads the product rows and each page draws a header and then resumes the row loop
' where the last page stopped. The shared fields carry the page counter, row index, vertical
' cursor and running totals between pages, so ZeraVariaveis must run before each new report.
Option Strict Off
Option Explicit On

Imports CadastroDLL
Imports Microsoft.VisualBasic.Compatibility

Public Class EmissaoInventarioContabil
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page event arguments for the page being drawn; ImprimeTexto draws through this Graphics, so
    ''' it must be set before any text is printed.
    ''' </summary>
    Private lFlagCadastro As Short
    Private lSQl As String
    Private lE As System.Drawing.Printing.PrintPageEventArgs

    Dim FontTitulo As New Font("Verdana", 15)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 10)
    Dim FontGrupo As New Font("Verdana", 12, FontStyle.Bold)
    ''' <summary>
    ''' Layout values are in millimetres because LoopRelatorio sets PageUnit to Millimeter; lMargemS
    ''' is the top offset, lMargemE the left offset and lLargura the width of every box.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 10
    Dim lAltura As Single = 285
    Dim lLargura As Single = 185

    ''' <summary>
    ''' Vertical cursor in millimetres below the top margin; each table row adds 5 and the header
    ''' resets it to 15.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)

    Dim lPagina As Short

    ''' <summary>
    ''' Paging state kept across PrintPage calls: whether the product query has run, whether the
    ''' grand totals were printed, the last row printed, and whether another page is needed.
    ''' </summary>
    Dim lInicioImpProduto As Boolean
    Dim lFimImpProduto As Boolean
    Dim lIndexProduto As Short
    Dim lContinuaProduto As Boolean
    Dim lTotalQuantidade As Decimal
    Dim lTotalValor As Decimal
    ''' <summary>
    ''' Running totals per rate code, indexed directly by the code read from each row; slots 1 to 10
    ''' are printed at the end.
    ''' </summary>
    Dim lTotalAliquota(10) As Decimal
    ''' <summary>
    ''' Group and rate code of the last heading printed; a change in either starts a new heading
    ''' row.
    ''' </summary>
    Dim lCodigoGrupo As Short
    Dim lCodigoAliquota As Short

    ''' <summary>
    ''' Holds the group list while the combo is filled and is later replaced by the product rows of
    ''' the report.
    ''' </summary>
    Dim dsTabela As New DataSet
    Dim dvTabela As New DataView
    Dim Aliquota As New CadastroDLL.cAliquota
    Dim Grupo As New CadastroDLL.cGrupo

    ''' <summary>
    ''' Records an audit entry, fills the date with today's date and loads both combos; only the
    ''' fuel-station filter starts checked.
    ''' </summary>
    Private Sub EmissaoInventarioContabil_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Me.Name, 1, "")

        txtDataEmissao.Text = fMascaraData(CStr(Now))

        PreencheCboTipoPreco()
        PreencheCboGrupo()

        chkExclusivoPosto.Checked = True
        chkExclusivoConveniencia.Checked = False

        btnImprimir.Focus()
    End Sub

    ''' <summary>
    ''' Records a closing audit entry when the form closes.
    ''' </summary>
    Private Sub EmissaoInventarioContabil_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

    ''' <summary>
    ''' The item data (1 or 2) is not read back; the report uses Val on the text, so "2 - Venda"
    ''' gives 2.
    ''' </summary>
    Private Sub PreencheCboTipoPreco()

        cboTipoPreco.Items.Clear()
        cboTipoPreco.Items.Add(New VB6.ListBoxItem("1 - Custo", 1))
        cboTipoPreco.Items.Add(New VB6.ListBoxItem("2 - Venda", 2))

    End Sub

    ''' <summary>
    ''' Item 0 means every group; the report treats any index above 0 as a single group and finds
    ''' its code by name.
    ''' </summary>
    Private Sub PreencheCboGrupo()

        cboGrupo.Items.Clear()
        cboGrupo.Items.Add(New VB6.ListBoxItem("Todos os Grupos", 0))

        dsTabela = Grupo.MontaDS("SELECT Codigo, Nome FROM Grupo ORDER BY Nome")
        dvTabela = dsTabela.Tables(0).DefaultView

        For i As Short = 0 To dvTabela.Count - 1
            cboGrupo.Items.Add(New VB6.ListBoxItem(dvTabela(i)("Nome"), dvTabela(i)("Codigo")))
        Next

    End Sub

    ''' <summary>
    ''' Returns True only when all checks pass; on the first failure it shows a message, focuses the
    ''' field and returns False. At least one of the two exclusivity boxes must be checked, because
    ''' the query filters on whichever one is checked alone.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then

            MessageBox.Show("Informe uma data de emissão que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function

        ElseIf cboTipoPreco.SelectedIndex = -1 Then

            MessageBox.Show("Selecione o tipo de preço a imprimir.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoPreco.Focus()
            Exit Function

        ElseIf cboGrupo.SelectedIndex = -1 Then

            MessageBox.Show("Selecione o grupo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboGrupo.Focus()
            Exit Function

        ElseIf chkExclusivoPosto.Checked = False And chkExclusivoConveniencia.Checked = False Then

            MessageBox.Show("Exclusivo posto ou Exclusivo conveniência deve ser selecionado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            chkExclusivoPosto.Focus()
            Exit Function

        End If

        ValidaCampos = True

    End Function

    Private Sub Finaliza()

        GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    ''' <summary>
    ''' Draws one string in the column from pXI to pXF with pYF as its baseline row. The box spans
    ''' from font height plus 0.3 above pYF to 0.2 below it, and the text is centred vertically in
    ''' it. The position code picks the alignment: "C" centre, "E" left, "D" right; any other code
    ''' keeps the default alignment.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)

        Dim rStringFmt As New StringFormat
        Dim rDrawRect As New RectangleF

        rDrawRect.X = pXI
        rDrawRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        rDrawRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        rDrawRect.Width = pXF - pXI

        Select Case pPosicao
            Case "C"
                rStringFmt.Alignment = StringAlignment.Center
            Case "E"
                rStringFmt.Alignment = StringAlignment.Near
            Case "D"
                rStringFmt.Alignment = StringAlignment.Far
        End Select

        rStringFmt.LineAlignment = StringAlignment.Center
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, rDrawRect, rStringFmt)

    End Sub

    ''' <summary>
    ''' Draws the 15 mm title box with company, city, date, title, page number and selected group,
    ''' then leaves the cursor below it. It advances the page counter, so it must run exactly once
    ''' per page.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)

            lLinha = 15
        End With

        ImprimeTexto(gNomeEmpresa, FontNormal, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa + ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        ImprimeTexto("INVENTÁRIO CONTÁBIL DE PRODUTOS", FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        ' Format with "000" shows page 1 as 001.
        lPagina += 1
        ImprimeTexto("PÁGINA: " + Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        ImprimeTexto("GRUPO.: " + Trim(cboGrupo.Text), FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")

        ' Clearing the last codes forces LoopProduto to repeat the group heading on the first row
        ' of each page.
        lCodigoGrupo = 0
        lCodigoAliquota = 0

    End Sub

    ''' <summary>
    ''' Prints the column titles and then product rows from the row after lIndexProduto. Rows are
    ''' sorted by group, rate and name, so a change in group or rate code prints a bold heading with
    ''' the group code and "group - rate" name. When the cursor passes 255 mm it sets
    ''' lContinuaProduto and returns for a new page. After the last row it prints one subtotal per
    ''' rate code with a positive total, then the grand total, and sets lFimImpProduto.
    ''' </summary>
    Private Sub LoopProduto(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        Dim i As Short
        Dim Nome As String
        Dim Unidade As String
        Dim Valor As String

        ' Val reads the leading number of the combo text, e.g. "1 - Custo" gives 1, and picks the
        ' title of the price column.
        Select Case Val(cboTipoPreco.Text)
            Case 1
                Valor = "Custo Unit."
            Case 2
                Valor = "Venda Unit."
        End Select

        ImprimeProduto(Rel, "Código", "Nome do Produto", "Un", Valor, "Quantidade", "Valor Total")

        For i = lIndexProduto + 1 To dvTabela.Count - 1
            ' Saved before anything else so the next page resumes at the row after this one.
            lIndexProduto = i

            If lCodigoGrupo <> dvTabela(i)("Codigo do Grupo") Or lCodigoAliquota <> dvTabela(i)("Codigo da Aliquota") Then
                lCodigoGrupo = dvTabela(i)("Codigo do Grupo")
                lCodigoAliquota = dvTabela(i)("Codigo da Aliquota")

                ' A missing group is still printed, with a placeholder name, after an integrity
                ' message.
                If Grupo.LocalizarCodigo(dvTabela(i)("Codigo do Grupo")) Then
                    Nome = Grupo.Nome
                Else
                    Nome = "** Não Cadastrado **"
                    MessageBox.Show("Não foi possível encontrar o grupo: " & dvTabela(i)("Codigo do Grupo"), "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                If Aliquota.LocalizarCodigoAliquota(lCodigoAliquota) Then
                    Nome = Nome + " - " + Aliquota.Nome
                Else
                    Nome = Nome + " - " + "** Não Cadastrada **"
                End If

                ImprimeProduto(Rel, dvTabela(i)("Codigo do Grupo"), Nome, "", "", "", "")
            End If

            ' The line total multiplies the unit price by the quantity formatted to two decimals
            ' and formats the product with the default decimals; with two decimals, 1.2345 × 3 =
            ' 3.7035 prints as 3.70.
            ImprimeProduto(Rel, dvTabela(i)("Codigo"), dvTabela(i)("Nome"), dvTabela(i)("Unidade"), FormatNumber(dvTabela(i)("Valor Unitario"), 4), FormatNumber(dvTabela(i)("Quantidade"), 0), FormatNumber(dvTabela(i)("Valor Unitario") * FormatNumber(dvTabela(i)("Quantidade"), 2)))
            lTotalQuantidade = lTotalQuantidade + dvTabela(i)("Quantidade")
            ' Totals add the formatted line value converted back with CDbl, so they match the
            ' printed rows rather than the unrounded products.
            lTotalValor = lTotalValor + CDbl(FormatNumber(dvTabela(i)("Valor Unitario") * FormatNumber(dvTabela(i)("Quantidade"), 2)))
            lTotalAliquota(dvTabela(i)("Codigo da Aliquota")) = lTotalAliquota(dvTabela(i)("Codigo da Aliquota")) + CDbl(FormatNumber(dvTabela(i)("Valor Unitario") * FormatNumber(dvTabela(i)("Quantidade"), 2)))

            ' Rows start at 35 mm (margin 20 plus header 15) and take 5 mm each, so the break
            ' comes once a row ends past 275 mm, after the row that lifts the cursor to 260.
            If lLinha > 255 Then
                If lIndexProduto < dvTabela.Count Then
                    lContinuaProduto = True
                    Exit Sub
                End If
            End If
        Next

        With Rel.Graphics
            ' Subtotals are looked up for rate codes 1 to 10; a code with no entry in the rate
            ' table is left out even if it has a total.
            For i = 1 To 10
                If lTotalAliquota(i) > 0 Then
                    If Aliquota.LocalizarCodigoAliquota(i) Then
                        .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
                        .DrawLine(lPenaDesenho, lMargemE + 110, lMargemS + lLinha, lMargemE + 110, lMargemS + lLinha + 5)
                        .DrawLine(lPenaDesenho, lMargemE + 135, lMargemS + lLinha, lMargemE + 135, lMargemS + lLinha + 5)
                        .DrawLine(lPenaDesenho, lMargemE + 160, lMargemS + lLinha, lMargemE + 160, lMargemS + lLinha + 5)
                        ImprimeTexto(Aliquota.Nome, FontNormal, lMargemE + 50, lMargemE + 110, lMargemS + lLinha + 5, "D")
                        ImprimeTexto(FormatNumber(lTotalAliquota(i), 2), FontDados, lMargemE + 160, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                        lLinha = lLinha + 5
                    End If
                End If
            Next

            ' The grand total row shows the summed quantity with no decimals and the summed value
            ' with two.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 110, lMargemS + lLinha, lMargemE + 110, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 135, lMargemS + lLinha, lMargemE + 135, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 160, lMargemS + lLinha, lMargemE + 160, lMargemS + lLinha + 5)
            ImprimeTexto("TOTAL GERAL", FontNormal, lMargemE + 50, lMargemE + 110, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontDados, lMargemE + 135, lMargemE + 160, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalValor, 2), FontDados, lMargemE + 160, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
            lLinha = lLinha + 5
        End With

        lFimImpProduto = True

        If lContinuaProduto Then
            lContinuaProduto = False
            lLinha = lLinha + 5
        End If

    End Sub

    ''' <summary>
    ''' Draws one 5 mm row with column edges at 15, 100, 110, 135 and 160 mm from the left margin
    ''' and advances the cursor. Passing "Código" as the code marks the title row, whose text is
    ''' centred; other rows right-align numbers and left-align names. An empty unit marks a group
    ''' heading, printed in bold with only code and name.
    ''' </summary>
    Private Sub ImprimeProduto(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pCodigo As String, ByVal pNome As String, ByVal pUnidade As String, ByVal pValorUnitario As String, ByVal pQuantidade As String, ByVal pValorTotal As String)
        Dim lAlinhaCod As String = "C"
        Dim lAlinhaNome As String = "C"
        Dim lAlinhaNum As String = "C"

        If pCodigo <> "Código" Then
            lAlinhaCod = "D"
            lAlinhaNome = "E"
        End If

        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 15, lMargemS + lLinha, lMargemE + 15, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 100, lMargemS + lLinha, lMargemE + 100, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 110, lMargemS + lLinha, lMargemE + 110, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 135, lMargemS + lLinha, lMargemE + 135, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 160, lMargemS + lLinha, lMargemE + 160, lMargemS + lLinha + 5)
            If pUnidade = "" Then
                ImprimeTexto(pCodigo, FontGrupo, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, lAlinhaCod)
                ImprimeTexto(pNome, FontGrupo, lMargemE + 15, lMargemE + 100, lMargemS + lLinha + 5, lAlinhaNome)
            Else
                ImprimeTexto(pCodigo, FontDados, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, lAlinhaCod)
                ImprimeTexto(pNome, FontDados, lMargemE + 15, lMargemE + 100, lMargemS + lLinha + 5, lAlinhaNome)
                ImprimeTexto(pUnidade, FontDados, lMargemE + 100, lMargemE + 110, lMargemS + lLinha + 5, lAlinhaNome)
                ImprimeTexto(pValorUnitario, FontDados, lMargemE + 110, lMargemE + 135, lMargemS + lLinha + 5, lAlinhaCod)
                ImprimeTexto(pQuantidade, FontDados, lMargemE + 135, lMargemE + 160, lMargemS + lLinha + 5, lAlinhaCod)
                ImprimeTexto(pValorTotal, FontDados, lMargemE + 160, lMargemE + lLargura, lMargemS + lLinha + 5, lAlinhaCod)
            End If

            lLinha = lLinha + 5
        End With
    End Sub

    ''' <summary>
    ''' Resets the paging state, wires LoopRelatorio to the document and shows a maximised preview
    ''' at zoom 1. ShowDialog blocks until the preview closes, and the pages are rendered through
    ''' LoopRelatorio while it is open; both objects are disposed afterwards.
    ''' </summary>
    Private Sub Relatorio()

        Dim lPrintPreviewDialog1 As PrintPreviewDialog
        Dim lPrintDocument1 As New Printing.PrintDocument

        ZeraVariaveis()

        AddHandler lPrintDocument1.PrintPage, AddressOf LoopRelatorio    'Procedimento de impressao

        lPrintPreviewDialog1 = New PrintPreviewDialog
        With lPrintPreviewDialog1
            .Document = lPrintDocument1    'Indica qual documento sera impresso

            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Inventário Contábil de Produtos"
            .ShowDialog()
            .Dispose()

        End With
        lPrintDocument1.Dispose()
    End Sub

    ''' <summary>
    ''' Handles one page: it stores the page arguments, switches to millimetres, prints the header,
    ''' builds and runs the product query on the first page only, then prints rows until the page
    ''' fills.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As System.Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lLeft As Single
        Dim pWidth As Single
        Dim lTop As Single
        Dim pHeight As Single
        Dim Rodape As String
        Dim lLargura As Single

        Dim dsTemp As New DataSet
        Dim dvTemp As New DataView

        Dim lSqlProduto As String

        ' Must come before ImprimeCabecalho, which draws text through lE.
        lE = Rel

        lLeft = Rel.MarginBounds.Left

        pHeight = FontTitulo.GetHeight(Rel.Graphics)

        With Rel.Graphics
            .PageUnit = GraphicsUnit.Millimeter
        End With


        lPenaDesenho.Width = 0.3
        lTop = lMargemS + 3
        lLeft = lMargemE + 3

        ImprimeCabecalho(Rel)

        ' The query runs once per print run; later pages reuse dvTabela and continue from
        ' lIndexProduto.
        If Not lInicioImpProduto Then
            lInicioImpProduto = True

            lSqlProduto = ""
            lSqlProduto = lSqlProduto + "SELECT Codigo, Nome, Estoque2.Quantidade, Unidade, [Codigo do Grupo], [Codigo da Aliquota], "
            Select Case Val(cboTipoPreco.Text)
                Case 1
                    lSqlProduto = lSqlProduto + "Estoque2.[Preco de Custo] AS [Valor Unitario]"
                Case 2
                    lSqlProduto = lSqlProduto + "Estoque2.[Preco de Venda] AS [Valor Unitario]"
            End Select

            lSqlProduto = lSqlProduto + "  FROM Produto, Estoque2"
            lSqlProduto = lSqlProduto + " WHERE Inativo = " & preparaBooleano(False)

            ' With both boxes checked no exclusivity filter is added, so products of both kinds
            ' are listed.
            If chkExclusivoPosto.Checked And chkExclusivoConveniencia.Checked = False Then
                lSqlProduto = lSqlProduto + "   AND Produto.[Exclusivo Posto] = " & preparaBooleano(True)
            End If
            If chkExclusivoPosto.Checked = False And chkExclusivoConveniencia.Checked Then
                lSqlProduto = lSqlProduto + "   AND Produto.[Exclusivo Loja] = " & preparaBooleano(True)
            End If

            lSqlProduto = lSqlProduto + "   AND Estoque2.Empresa = " & CStr(gEmpresa)
            lSqlProduto = lSqlProduto + "   AND Estoque2.Data = " & preparaData(txtDataEmissao.Text)
            lSqlProduto = lSqlProduto + "   AND Estoque2.[Codigo do Produto2] = Produto.Codigo"
            ' Without "print without stock" only positive quantities are included.
            If chkImprimeSemEstoque.Checked = False Then
                lSqlProduto = lSqlProduto + "   AND Estoque2.Quantidade > 0"
            End If

            ' If the selected group name is not found, only a message is shown and the query lists
            ' all groups.
            If cboGrupo.SelectedIndex > 0 Then
                If Grupo.LocalizarNome(cboGrupo.Text) Then
                    lSqlProduto = lSqlProduto + "   AND Produto.[Codigo do Grupo] = " & CStr(Grupo.Codigo)
                Else
                    MessageBox.Show("Não foi possível encontrar o grupo: " + cboGrupo.Text + ".", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' This order is what lets LoopProduto detect heading changes by comparing with the
            ' previous row.
            lSqlProduto = lSqlProduto + " ORDER BY [Codigo do Grupo], [Codigo da Aliquota], Nome"

            dsTabela = Grupo.MontaDS(lSqlProduto)
            dvTabela = dsTabela.Tables(0).DefaultView
        End If

        If Not lFimImpProduto Then
            LoopProduto(Rel)
        End If

        ' HasMorePages stays False unless LoopProduto stopped at a page break.
        Rel.HasMorePages = False
        ' Resetting after the last page lets a second run of the same document, such as printing
        ' from the preview, start again from page 1 and rerun the query.
        If lFimImpProduto And Not lContinuaProduto Then
            ZeraVariaveis()
        End If

        If lContinuaProduto Then
            Rel.HasMorePages = True
        End If

        lE = Rel

    End Sub

    ''' <summary>
    ''' Puts every paging field back to its start; the row index is -1 so the product loop begins at
    ''' row 0.
    ''' </summary>
    Private Sub ZeraVariaveis()

        lInicioImpProduto = False
        lFimImpProduto = False
        lIndexProduto = -1
        lContinuaProduto = False
        lPagina = 0
        lTotalQuantidade = 0
        lTotalValor = 0
        lCodigoGrupo = 0
        lCodigoAliquota = 0

        Dim i As Short
        For i = 0 To 10
            lTotalAliquota(i) = 0
        Next

    End Sub

    ''' <summary>
    ''' Runs the report only after validation passes, recording an audit entry with the chosen date
    ''' and group.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnImprimir.Click

        If ValidaCampos() Then

            GravaAuditoria(1, Me.Name, 6, "Data: " + txtDataEmissao.Text + " Grupo: " + cboGrupo.Text)

            Relatorio()
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the group combo and is swallowed so it is not passed on to the combo.
    ''' </summary>
    Private Sub cboTipoPreco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoPreco.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboGrupo.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cboTipoPreco_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTipoPreco.Leave

        If cboTipoPreco.SelectedIndex <> -1 Then
        End If
    End Sub

    ''' <summary>
    ''' Enter moves from the group combo to the first exclusivity box and is swallowed.
    ''' </summary>
    Private Sub cboTipoSubEstoque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboGrupo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoPosto.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the date without its mask while editing and selects the first four characters.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves on to the price combo; other keys go through ValidaInteiro, and any key code
    ''' that ends as zero is marked handled so it is not typed.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoPreco.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the date mask when the field loses focus.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub

    ''' <summary>
    ''' Enter moves to the convenience-store box and is swallowed.
    ''' </summary>
    Private Sub chkExclusivoPosto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoPosto.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoConveniencia.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the print button and is swallowed.
    ''' </summary>
    Private Sub chkExclusivoConveniencia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoConveniencia.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub chkImprimeBomba_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkImprimeSemEstoque.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the print button and is swallowed.
    ''' </summary>
    Private Sub chkImprimeSemEstoque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkImprimeSemEstoque.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
