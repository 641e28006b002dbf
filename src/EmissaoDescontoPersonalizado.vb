''' <summary>
''' Windows Form that prints a report of per-client, per-product price adjustments inside a print
''' preview dialog. Clicking the print button validates the date, writes an audit record and calls
''' Relatorio, which resets the paging state and routes every PrintPage event to LoopRelatorio. On
''' each page, LoopRelatorio draws the header and loads the data on the first page only. It then
''' lets LoopTabelaPrincipal print rows until the page fills, and sets HasMorePages from the
''' continuation flag. The page event args (lE), the vertical offset (lLinha) and the row index
''' (lIndexDesconto) are form fields shared across calls, so that each page resumes where the
''' previous one stopped.
''' </summary>
Public Class EmissaoDescontoPersonalizado
    Inherits System.Windows.Forms.Form
    Dim lFlagCadastro As Short
    Dim lSQl As String
    ''' <summary>
    ''' Event args of the page being drawn; ImprimeTexto takes its Graphics from here, so this must
    ''' be assigned before any text is drawn.
    ''' </summary>
    Dim lE As System.Drawing.Printing.PrintPageEventArgs
    Dim FontTitulo As Font = New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As Font = New Font("Verdana", 10)
    Dim FontDados As Font = New Font("Verdana", 8)
    Dim FontGrupo As Font = New Font("Verdana", 12, FontStyle.Bold)
    ''' <summary>
    ''' Margins and box sizes are in millimetres, because LoopRelatorio sets PageUnit to Millimeter
    ''' before drawing.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 5
    Dim lAltura As Single = 285
    Dim lLargura As Single = 195
    ''' <summary>
    ''' Vertical offset, in mm below the top margin, where the next row box starts.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Incremented once per header, so it equals the number of pages drawn in the current run.
    ''' </summary>
    Dim lPagina As Short

    'Detalhes
    Dim lInicioImpDesconto As Boolean
    ''' <summary>
    ''' Set once the last row has been printed; it stops LoopTabelaPrincipal from being called again
    ''' on later pages.
    ''' </summary>
    Dim lFimImpDesconto As Boolean
    ''' <summary>
    ''' Index of the last printed row. It is -1 before the first page, so printing starts at row 0.
    ''' </summary>
    Dim lIndexDesconto As Short
    ''' <summary>
    ''' True when the row loop stopped at the bottom of a page with rows still left.
    ''' </summary>
    Dim lContinuaDesconto As Boolean
    Dim dsTabela As New DataSet
    Dim dvDescontos As New DataView

    Private Sub EmissaoDescontoPersonalizado_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Me.Name, 1, "")

        txtDataEmissao.Text = fMascaraData(Now)

        btnImprimir.Focus()
    End Sub
    Private Sub EmissaoDescontoPersonalizado_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    ''' <summary>
    ''' Returns True only when IsDate accepts the text; otherwise it warns the user and puts focus
    ''' back on the date box.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        Else
            ValidaCampos = True
        End If

    End Function
    Private Sub Finaliza()

        GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    ''' <summary>
    ''' Draws pString in a rectangle spanning pXI to pXF horizontally, positioned by its baseline
    ''' pYF. For a font of height h, Y = pYF - h - 0.3 and Height simplifies to h + 0.5, so the box
    ''' runs from 0.3 mm above the text height down to 0.2 mm below pYF. An unrecognised pPosicao
    ''' keeps the default Near alignment.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim lSF As New System.Drawing.StringFormat
        Dim lLayoutRectangle As New RectangleF
        lLayoutRectangle.X = pXI
        lLayoutRectangle.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lLayoutRectangle.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lLayoutRectangle.Width = pXF - pXI
        Select Case pPosicao
            Case "C"        'Centralizado
                lSF.Alignment = StringAlignment.Center
            Case "E"        'Esquerda
                lSF.Alignment = StringAlignment.Near
            Case "D"        'a Direita
                lSF.Alignment = StringAlignment.Far
        End Select
        lSF.LineAlignment = StringAlignment.Center
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lLayoutRectangle, lSF)
    End Sub
    ''' <summary>
    ''' Draws a 10 mm box at the top margin, with company name, city and date on the line ending at
    ''' 25 mm, and the title and page number at 30 mm. It resets lLinha to 10 so the rows begin
    ''' under the box; it must be called exactly once per page to keep the page count right.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 10)
            lLinha = 10
            ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
            ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, (lMargemE + lLargura) - 25, lMargemS + 5, "D")
            ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
            ImprimeTexto("DESCONTO PERSONALIZADO DE CLIENTES", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
            lPagina = lPagina + 1
            ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        End With
    End Sub
    ''' <summary>
    ''' Prints the column header row, then resumes at lIndexDesconto + 1. Because the loop variable
    ''' is the form field itself, leaving early keeps the position for the next page.
    ''' </summary>
    Private Sub LoopTabelaPrincipal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim mObs As String
        Dim mPrecoFixo As String

        ImprimeDetalhe(Rel, "Razão Social", "Nome do Produto", "Preço Fixo", "Outros")

        For lIndexDesconto = lIndexDesconto + 1 To dvDescontos.Count - 1
            mPrecoFixo = ""
            mObs = ""
            ' A positive fixed price goes into its own column and skips the percentage and value
            ' text. For example, fixed price 0, Desconto True, percentage 5 and value 0 yields
            ' "Desconto de " followed by 5 with two decimals and "% ".
            If dvDescontos.Item(lIndexDesconto).Item("Preco Fixo") > 0 Then
                mPrecoFixo = FormatNumber(dvDescontos.Item(lIndexDesconto).Item("Preco Fixo"), 4)
            Else
                mObs = ""
                If dvDescontos.Item(lIndexDesconto).Item("Desconto") = False Then
                    mObs = "Acréscimo de "
                Else
                    mObs = "Desconto de "
                End If
                If dvDescontos.Item(lIndexDesconto).Item("Percentual a Descontar") <> 0 Then
                    mObs = mObs & FormatNumber(dvDescontos.Item(lIndexDesconto).Item("Percentual a Descontar"), 2) & "% "
                End If
                If dvDescontos.Item(lIndexDesconto).Item("Valor a Descontar") <> 0 Then
                    mObs = mObs & "R$ " & FormatNumber(dvDescontos.Item(lIndexDesconto).Item("Valor a Descontar"), 4) & " "
                End If
            End If
            ' The ECF price is appended whatever the fixed-price case was.
            If dvDescontos.Item(lIndexDesconto).Item("Preco para ECF") <> 0 Then
                mObs = mObs & "ECF " & FormatNumber(dvDescontos.Item(lIndexDesconto).Item("Preco para ECF"), 4)
                End If
            ' When all four amounts are zero, any text built above is replaced by this notice.
            If dvDescontos.Item(lIndexDesconto).Item("Preco Fixo") = 0 And dvDescontos.Item(lIndexDesconto).Item("Percentual a Descontar") = 0 And dvDescontos.Item(lIndexDesconto).Item("Valor a Descontar") = 0 And dvDescontos.Item(lIndexDesconto).Item("Preco para ECF") = 0 Then
                mObs = "** Sem Preço Diferenciado **"
                End If
            ImprimeDetalhe(Rel, dvDescontos.Item(lIndexDesconto).Item("Razao Social"), dvDescontos.Item(lIndexDesconto).Item("Nome"), mPrecoFixo, mObs)

            ' The page breaks after a row once lLinha passes 255 mm. For example, at 260 the next
            ' box would start 280 mm from the top of the page. If that row was the last one, the
            ' loop ends normally instead.
            If lLinha > 255 Then
                If lIndexDesconto < dvDescontos.Count - 1 Then
                    lContinuaDesconto = True
                    Exit Sub
                    End If
                End If
            Next lIndexDesconto

        With Rel.Graphics

           End With

        ' Reached only when the loop ran to the end, so every row has been printed.
        lFimImpDesconto = True

        ' The flag may still be True from the previous page, since LoopRelatorio does not clear
        ' it. Clearing it here is what lets LoopRelatorio finish the job.
        If lContinuaDesconto = True Then
            lContinuaDesconto = False
            lLinha = lLinha + 5
            End If

    End Sub

    ''' <summary>
    ''' Draws a 5 mm row box at lLinha, with column dividers 70, 120 and 140 mm from the left
    ''' margin, and places the text on the row's bottom edge. A data row whose company name equals
    ''' the header text "Razão Social" is drawn with the header labels. Empty price or notes leave
    ''' their cells blank.
    ''' </summary>
    Private Sub ImprimeDetalhe(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pRazaoSocial As String, ByVal pNomeProduto As String, ByVal pPrecoFixo As String, ByVal pOutros As String)
        Dim mAltura As Decimal = 5
        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 70, lMargemS + lLinha, lMargemE + 70, lMargemS + lLinha + mAltura)
            .DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + mAltura)
            .DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + mAltura)
            If pRazaoSocial = "Razão Social" Then
                    ImprimeTexto("Razão Social", FontDados, lMargemE + 1, lMargemE + 70, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("Nome do Produto", FontDados, lMargemE + 70, lMargemE + 120, lMargemS + lLinha + 5, "E")
                    ImprimeTexto("Preço Fixo", FontDados, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "C")
                    ImprimeTexto("Outros", FontDados, lMargemE + 140, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
                Else
                    ImprimeTexto(pRazaoSocial, FontDados, lMargemE, lMargemE + 70, lMargemS + lLinha + 5, "E")
                    ImprimeTexto(pNomeProduto, FontDados, lMargemE + 70, lMargemE + 120, lMargemS + lLinha + 5, "E")
                    If pPrecoFixo <> "" Then
                        ImprimeTexto(pPrecoFixo, FontDados, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "D")
                        End If
                    If pOutros <> "" Then
                        ImprimeTexto(pOutros, FontDados, lMargemE + 140, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
                        End If
                End If
            lLinha = lLinha + 5
            End With

    End Sub
    ''' <summary>
    ''' Shows a modal, maximized preview at 100% zoom, then disposes the dialog and document once it
    ''' closes.
    ''' </summary>
    Private Sub Relatorio()
        Dim lRelatorio As System.Windows.Forms.PrintPreviewDialog
        Dim lDoc As New System.Drawing.Printing.PrintDocument

        ' State must be cleared before the preview starts asking for pages.
        Call ZeraVariaveis()

        AddHandler lDoc.PrintPage, AddressOf LoopRelatorio

        lRelatorio = New PrintPreviewDialog
        With lRelatorio
            .Document = lDoc
            .WindowState = System.Windows.Forms.FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Desconto Personalizado de Clientes"
            .ShowDialog()
        End With
        lRelatorio.Dispose()
        lDoc.Dispose()
    End Sub
    ''' <summary>
    ''' Handles one PrintPage event: it draws the header, loads data on the first page, prints rows
    ''' and decides whether another page follows.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim altVertical As Single
        Dim LeftMargem As Single
        Dim TopMargem As Single

        lE = Rel

        ' Obtém o tamanho total do relatório
        LeftMargem = Rel.MarginBounds.Left
        altVertical = FontTitulo.GetHeight(Rel.Graphics)
        Dim mSQL As String

        'obtém a impressora - seta a unidade em milimetro
        With Rel.Graphics
            ' All coordinates used by the helpers are millimetres from here on.
            .PageUnit = System.Drawing.GraphicsUnit.Millimeter

            'Loop que imprime o relatório
            lPenaDesenho.Width = 0.3
            ' seta a margem pela impressora em mm
            TopMargem = lMargemS + 3
            LeftMargem = lMargemE + 3
            ImprimeCabecalho(Rel)

            ' The query runs only on the first page of a run; later pages reuse dvDescontos, which
            ' is ordered by company name and product name.
            If lInicioImpDesconto = False Then
                lInicioImpDesconto = True
                mSQL = ""
                mSQL = mSQL & "SELECT [Codigo do Cliente], [Codigo do Produto], [Percentual a Descontar],"
                mSQL = mSQL & "       [Valor a Descontar], Desconto, [Preco Fixo], [Preco para ECF],"
                mSQL = mSQL & "       Cliente.[Razao Social], Produto.Nome"
                mSQL = mSQL & "  FROM Movimento_Desconto_Personalizado, Cliente, Produto"
                mSQL = mSQL & " WHERE Movimento_Desconto_Personalizado.[Codigo do Cliente] = Cliente.Codigo"
                mSQL = mSQL & "   AND Movimento_Desconto_Personalizado.[Codigo do Produto] = Produto.Codigo"
                mSQL = mSQL & " ORDER BY Cliente.[Razao Social], Produto.Nome"
                dsTabela = Conectar.MontaDS(mSQL, "Movimento_Desconto_Personalizado")
                dvDescontos = dsTabela.Tables(0).DefaultView
                End If

            If lFimImpDesconto = False Then
                LoopTabelaPrincipal(Rel)
                End If

            ' Ends the document unless the row loop stopped at a page break.
            Rel.HasMorePages = False    'Define flag para não entrar novamente no loop.
            ' Resetting when finished lets the preview render the document again from the first
            ' page, for instance when printing from the dialog.
            If lFimImpDesconto = True And lContinuaDesconto = False Then
                Call ZeraVariaveis()
                End If
            If lContinuaDesconto = True Then
                Rel.HasMorePages = True
                End If

            lE = Rel
        End With
    End Sub
    ''' <summary>
    ''' Restores the state a fresh run needs; -1 makes the next row loop start at index 0.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lInicioImpDesconto = False
        lFimImpDesconto = False

        lIndexDesconto = -1
        lContinuaDesconto = False
        lPagina = 0
    End Sub

    Private Sub btnImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnImprimir.Click

        If ValidaCampos() Then
            ' The audit record, which includes the chosen date, is written only after validation
            ' passes.
            GravaAuditoria(1, Me.Name, 6, "Data Rel: " & txtDataEmissao.Text)
            Call Relatorio()
            End If

    End Sub

    ''' <summary>
    ''' On entry, the mask is removed and the first four characters are selected.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter is zeroed and moves focus to the print button before ValidaInteiro sees the key code.
    ''' Any key code that ends up as 0 is marked handled, so it is not typed.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the date mask when focus leaves the box.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub


End Class
