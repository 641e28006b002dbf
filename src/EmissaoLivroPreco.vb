' Builds a price book report of active products with their sale price and shows it in a maximized
' print preview. Products can be filtered by group, by subgroup, by the station-only or store-only
' flag, and by whether they have stock. Load fills the two combos. The print button validates the
' fields and calls Relatorio, which resets the pagination fields and hooks LoopRelatorio to
' PrintPage. On each page LoopRelatorio draws the header, runs the product query on the first page
' only, and lets LoopProduto print rows through ImprimeProduto and ImprimeTexto. Fields carry the
' current graphics, the line position and the row index from one page to the next.
Option Explicit On

Imports CadastroDLL
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Public Class EmissaoLivroPreco
    Inherits System.Windows.Forms.Form

    Private lFlagCadastro As Short
    Private lSQl As String

    ''' <summary>
    ''' Holds the current page's event args so ImprimeTexto can reach its Graphics without a
    ''' parameter. LoopRelatorio assigns it first, so drawing is only valid inside a PrintPage call.
    ''' </summary>
    Private lE As System.Drawing.Printing.PrintPageEventArgs
    Private FontTitulo As New Font("Verdana", 15)
    Private FontNormal As New Font("Verdana", 12)
    Private FontDados As New Font("Verdana", 12)
    Private FontGrupo As New Font("Verdana", 14, FontStyle.Bold)

    ''' <summary>
    ''' Layout values in millimetres, because LoopRelatorio sets PageUnit to Millimeter. lMargemS is
    ''' the top offset, lMargemE the left offset and lLargura the width of every frame and row box.
    ''' </summary>
    Private lMargemS As Single = 20
    Private lMargemE As Single = 10
    Private lAltura As Single = 285
    Private lLargura As Single = 185
    ''' <summary>
    ''' Vertical offset of the next row below lMargemS. The header sets it to 15 and every row adds
    ''' 5.
    ''' </summary>
    Private lLinha As Single
    Private lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Page counter. ImprimeCabecalho increments it before printing it, and ZeraVariaveis resets it
    ''' to 0, so the first page shows 001.
    ''' </summary>
    Private lPagina As Short

    ''' <summary>
    ''' Pagination state kept between PrintPage calls. lInicioImpProduto means the query has run,
    ''' lFimImpProduto means every row is printed, lIndexProduto is the last printed row (-1 before
    ''' the first), and lContinuaProduto means the list broke at the page end.
    ''' </summary>
    Private lInicioImpProduto As Boolean
    Private lFimImpProduto As Boolean
    Private lIndexProduto As Short
    Private lContinuaProduto As Boolean
    ''' <summary>
    ''' Group of the last heading printed. The header clears it on every page, so a group that spans
    ''' a page break gets its heading repeated at the top of the next page.
    ''' </summary>
    Private lCodigoGrupo As Short
    Private lCodigoSubGrupo As Short

    ''' <summary>
    ''' Shared by the combo fills and the report. The product query in LoopRelatorio replaces the
    ''' subgroup list loaded at form load, and LoopProduto reads whatever dataView holds.
    ''' </summary>
    Private dsTabela As New DataSet
    Private dataView As New DataView

    ''' <summary>
    ''' Used for code and name lookups and also as the object that runs the product query through
    ''' MontaDS.
    ''' </summary>
    Private Grupo As New CadastroDLL.cGrupo
    Private SubGrupo As New cSubGrupo

    Public Sub New()
        MyBase.New()
        '
        ' Required by the Windows Form Designer
        '
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the combos here so each has its "all" entry at index 0. The date field starts masked
    ''' with the current date.
    ''' </summary>
    Private Sub EmissaoLivroPreco_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Name, 1, "")

        txtDataEmissao.Text = fMascaraData(Now)

        ' Algumas coisas precisam ser preenchidas aqui
        ' (campos que preenchem combos com parametros variaveis)
        PreencheCboGrupo()
        PreencheCboSubGrupo()

        ' Defaults to the station-only filter. ValidaCampos rejects the form when neither box is
        ' checked.
        chkExclusivoPosto.Checked = True
        chkExclusivoConveniencia.Checked = False

        btnImprimir.Focus()
    End Sub

    Private Sub EmissaoLivroPreco_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    Private Sub PreencheCboGrupo()
        Dim a As Short

        cboGrupo.Items.Clear()
        cboGrupo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os Grupos", 0))

        dsTabela = Grupo.MontaDS("SELECT Codigo, Nome FROM Grupo ORDER BY Nome")
        dataView = dsTabela.Tables(0).DefaultView

        For a = 0 To dataView.Count - 1
            cboGrupo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(dataView.Item(a).Item("Nome")), CInt(dataView.Item(a).Item("Codigo"))))
        Next a

    End Sub

    ''' <summary>
    ''' Same scheme as the group combo: index 0 means all subgroups, and the rest are ordered by
    ''' name.
    ''' </summary>
    Private Sub PreencheCboSubGrupo()
        Dim a As Short

        cboSubGrupo.Items.Clear()
        cboSubGrupo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Todos os SubGrupos", 0))

        dsTabela = SubGrupo.MontaDS("SELECT Codigo, Nome FROM Sub_Grupo ORDER BY Nome")
        dataView = dsTabela.Tables(0).DefaultView

        For a = 0 To dataView.Count - 1
            cboSubGrupo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(dataView.Item(a).Item("Nome")), CInt(dataView.Item(a).Item("Codigo"))))
        Next a

    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message and focuses the
    ''' offending control. The result is True only when every check passes. Both exclusivity boxes
    ''' checked is accepted, and the query then adds no exclusivity filter.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim ret As Boolean = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        ElseIf cboGrupo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o grupo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboGrupo.Focus()
        ElseIf cboSubGrupo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o Sub-Grupo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboSubGrupo.Focus()
        ElseIf (Not chkExclusivoPosto.Checked And Not chkExclusivoConveniencia.Checked) Then
            MessageBox.Show("Exclusivo posto ou Exclusivo conveniência deve ser selecionado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            chkExclusivoPosto.Focus()
        Else
            ret = True
        End If

        Return ret
    End Function

#Region "Impressao"

    ''' <summary>
    ''' Draws text in the horizontal band pXI..pXF with its bottom near pYF. The height works out to
    ''' the font height plus 0.5. For example, a 4.2 mm font at pYF 25 gives Y 20.5 and height 4.7.
    ''' "C", "E" and "D" mean centre, left and right; any other code keeps the default Near
    ''' alignment. The text is centred vertically in the rectangle.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim pDrawSF As New System.Drawing.StringFormat
        Dim pDrawRect As New System.Drawing.RectangleF

        pDrawRect.X = pXI
        pDrawRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        pDrawRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        pDrawRect.Width = pXF - pXI

        Select Case pPosicao
            Case "C"
                pDrawSF.Alignment = System.Drawing.StringAlignment.Center
            Case "E"
                pDrawSF.Alignment = System.Drawing.StringAlignment.Near
            Case "D"
                pDrawSF.Alignment = System.Drawing.StringAlignment.Far
        End Select
        pDrawSF.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, pDrawRect, pDrawSF)
    End Sub

    ''' <summary>
    ''' Draws a 15 mm frame at the top and three text lines at lMargemS+5, +10 and +15. Setting
    ''' lLinha to 15 starts the product rows just below the frame.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As PrintPageEventArgs)

        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15
        End With

        'Primeiro Retangulo
        ImprimeTexto(gNomeEmpresa, FontNormal, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        ImprimeTexto("LIVRO DE PREÇOS", FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        lPagina += 1
        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        ImprimeTexto("GRUPO.: " & Trim(cboGrupo.Text), FontNormal, lMargemE + 1, lMargemE + 93, lMargemS + 15, "E")
        ImprimeTexto("SUB-GRUPO: " & Trim(cboSubGrupo.Text), FontNormal, lMargemE + 95, lMargemE + lLargura, lMargemS + 15, "E")

        ' Forces the first row on every page to print its group heading.
        lCodigoGrupo = 0
        lCodigoSubGrupo = 0

    End Sub

    ''' <summary>
    ''' Prints the column heading row, then resumes from the row after lIndexProduto. A group
    ''' heading row is printed whenever the group code changes, which relies on the query ordering
    ''' by group code. After each product row, if lLinha is past 255 and rows remain, it flags
    ''' continuation and returns with lFimImpProduto still False. Example: the header leaves lLinha
    ''' at 15, the column heading makes 20, and each row adds 5. A page therefore takes about 48
    ''' rows, ending near 20 + 260 = 280 mm.
    ''' </summary>
    Private Sub LoopProduto(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Short

        ImprimeProduto(Rel, "Código", "Nome do Produto", "Un", "Valor Unit.")

        For i = lIndexProduto + 1 To dataView.Count - 1
            lIndexProduto = i

            ' lCodigoGrupo is updated even when the lookup fails, so the error appears once per
            ' group run rather than once per product. The product row is still printed.
            If lCodigoGrupo <> dataView.Item(i).Item("Codigo do Grupo") Then
                lCodigoGrupo = CShort(dataView.Item(i).Item("Codigo do Grupo"))

                If Grupo.LocalizarCodigo(CShort(dataView.Item(i).Item("Codigo do Grupo"))) Then
                    ImprimeProduto(Rel, CStr(Grupo.Codigo), Grupo.Nome, "", "")
                Else
                    MessageBox.Show("Não foi possível encontrar o grupo: " & dataView.Item(i).Item("Codigo do Grupo"), "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ImprimeProduto(Rel, CStr(dataView.Item(i).Item("Codigo")), CStr(dataView.Item(i).Item("Nome")), CStr(dataView.Item(i).Item("Unidade")), FormatNumber(dataView.Item(i).Item("Preco de Venda"), 2))

            If lLinha > 255 Then
                ' When the last row itself crosses the limit, no continuation is set, and the loop
                ' ends as a finished list.
                If lIndexProduto < dataView.Count - 1 Then
                    lContinuaProduto = True
                    Exit Sub
                End If

            End If
        Next i

        With Rel.Graphics
        End With

        ' lContinuaProduto may still be True from the previous page when this page resumed a
        ' broken list. Clearing it here lets LoopRelatorio end the job.
        lFimImpProduto = True
        If lContinuaProduto Then
            lContinuaProduto = False
            lLinha += 5
        End If


    End Sub

    ''' <summary>
    ''' Draws one 5 mm row box with dividers at 15, 150 and 160 mm from the left margin, for the
    ''' code, name, unit and price columns. The literal "Código" marks the column heading row, whose
    ''' columns are all centred. Other rows right-align the code and price and left-align the name
    ''' and unit.
    ''' </summary>
    Private Sub ImprimeProduto(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pCodigo As String, ByVal pNome As String, ByVal pUnidade As String, ByVal pValorUnitario As String)
        Dim AdjustCodigo As String = "C"
        Dim AdjustNome As String = "C"
        Dim AdjustValor As String = "C"

        If pCodigo <> "Código" Then
            AdjustCodigo = "D"
            AdjustNome = "E"
        End If

        With Rel.Graphics
            'PRIMEIRA LINHA DESCRICAO DO PRODUTO
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)

            .DrawLine(lPenaDesenho, lMargemE + 15, lMargemS + lLinha, lMargemE + 15, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 150, lMargemS + lLinha, lMargemE + 150, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 160, lMargemS + lLinha, lMargemE + 160, lMargemS + lLinha + 5)
            ' An empty unit marks a group heading row. It uses the bold font, and its name band
            ' stops at 100 mm, although the column dividers are still drawn.
            If pUnidade = "" Then
                'GRUPO E SUBGRUPO
                ImprimeTexto(pCodigo, FontGrupo, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, AdjustCodigo)
                ImprimeTexto(pNome, FontGrupo, lMargemE + 15, lMargemE + 100, lMargemS + lLinha + 5, AdjustNome)
            Else
                'PRODUTO
                ImprimeTexto(pCodigo, FontDados, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, AdjustCodigo)
                ImprimeTexto(pNome, FontDados, lMargemE + 15, lMargemE + 150, lMargemS + lLinha + 5, AdjustNome)
                ImprimeTexto(pUnidade, FontDados, lMargemE + 150, lMargemE + 160, lMargemS + lLinha + 5, AdjustNome)
                ImprimeTexto(pValorUnitario, FontDados, lMargemE + 160, lMargemE + lLargura, lMargemS + lLinha + 5, AdjustCodigo)

            End If

            lLinha += 5
        End With

    End Sub

    ''' <summary>
    ''' Resets the pagination state before every preview, so opening it again restarts at page 1 and
    ''' runs the query again. ShowDialog blocks while the preview control raises PrintPage, and both
    ''' objects are disposed afterwards.
    ''' </summary>
    Private Sub Relatorio()
        Dim printPreviewDialog1 As PrintPreviewDialog
        Dim pd As New PrintDocument


        ZeraVariaveis()
        AddHandler pd.PrintPage, AddressOf LoopRelatorio

        printPreviewDialog1 = New PrintPreviewDialog
        With printPreviewDialog1
            .Document = pd
            .WindowState = FormWindowState.Maximized

            .PrintPreviewControl.Zoom = 1
            .Text = "Livro de Preços"
            .ShowDialog()
        End With
        printPreviewDialog1.Dispose()
        pd.Dispose()

    End Sub

    ''' <summary>
    ''' Handles each page. lE is set before any drawing, and millimetre units are set before the
    ''' header because every coordinate in the layout is in mm.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim Altura As Single
        Dim Left As Single

        lE = Rel
        Left = Rel.MarginBounds.Left
        Altura = FontTitulo.GetHeight(Rel.Graphics)
        With Rel.Graphics
            .PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3
            Dim lStr As String
            Dim Top As Single


            'CHAMA O CABECALHO
            Top = lMargemS + 3
            Left = lMargemE + 3
            ImprimeCabecalho(Rel)

            ' Para cada página, é preciso carregar os dados daquela página.
            ' Os dados são carregados apenas uma vez, e depois o carregamento
            ' é interrompido mediante programação.
            If Not lInicioImpProduto Then
                lInicioImpProduto = True
                lStr = ""
                lStr += "SELECT Codigo, Nome, Unidade, Estoque.[Preco de Venda], [Codigo do Grupo], [Codigo do SubGrupo]"
                lStr += "  FROM Produto, Estoque"
                lStr += " WHERE Inativo = " & preparaBooleano(False)
                ' The exclusivity filter is added only when exactly one box is checked.
                If chkExclusivoPosto.Checked And Not chkExclusivoConveniencia.Checked Then lStr += "   AND Produto.[Exclusivo Posto] = " & preparaBooleano(True)
                If Not chkExclusivoPosto.Checked And chkExclusivoConveniencia.Checked Then lStr += "   AND Produto.[Exclusivo Loja] = " & preparaBooleano(True)
                lStr += "   AND Estoque.Empresa = " & gEmpresa
                lStr += "   AND Estoque.[Codigo do Produto2] = Produto.Codigo"
                If Not chkImprimeSemEstoque.Checked Then
                    lStr += "   AND Estoque.Quantidade > 0"
                End If
                ' The group and subgroup codes come from looking up the combo text. If a lookup
                ' fails, a warning is shown and that filter is left out, so the report widens
                ' instead of stopping.
                If cboGrupo.SelectedIndex > 0 Then
                    If Grupo.LocalizarNome(cboGrupo.Text) Then
                        lStr += "   AND Produto.[Codigo do Grupo] = " & Grupo.Codigo
                    Else
                        MessageBox.Show("Não foi possível encontrar o Grupo: " & cboGrupo.Text & ".", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                If cboSubGrupo.SelectedIndex > 0 Then
                    If SubGrupo.LocalizarNome(cboSubGrupo.Text) Then
                        lStr += "   AND Produto.[Codigo do SubGrupo] = " & SubGrupo.Codigo
                    Else
                        MessageBox.Show("Não foi possível encontrar o Sub-Grupo: " & cboSubGrupo.Text & ".", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                ' Ordering by group code is what makes LoopProduto's heading-on-change detection
                ' produce one heading per group.
                lStr += " ORDER BY [Codigo do Grupo], Nome"

                dsTabela = Grupo.MontaDS(lStr)
                dataView = dsTabela.Tables(0).DefaultView
            End If

            If Not lFimImpProduto Then LoopProduto(Rel) 'Imprime produtos

            ' A new page is requested only while a break is pending. When the list is finished,
            ' ZeraVariaveis resets the state so that printing again from the preview starts over
            ' at page 1.
            Rel.HasMorePages = False
            If lFimImpProduto And Not lContinuaProduto Then
                ZeraVariaveis()
            End If
            If lContinuaProduto Then Rel.HasMorePages = True
            lE = Rel

        End With

    End Sub

    ''' <summary>
    ''' lIndexProduto -1 makes LoopProduto start at row 0.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lInicioImpProduto = False
        lFimImpProduto = False
        lIndexProduto = -1
        lContinuaProduto = False
        lPagina = 0
        lCodigoGrupo = 0
        lCodigoSubGrupo = 0
    End Sub

#End Region

    ''' <summary>
    ''' The audit entry records the chosen date and group before the preview opens.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() Then
            GravaAuditoria(1, Name, 6, "Data: " & txtDataEmissao.Text & " Grupo: " & cboGrupo.Text)

            Relatorio()
        End If
    End Sub

#Region "Trata Enter"

    Private Sub cboTipoPreco_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboGrupo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next field. Zeroing KeyAscii and marking the event handled stops
    ''' the key from going any further. The chain runs group, subgroup, station-only, store-only,
    ''' then the print button.
    ''' </summary>
    Private Sub cboGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrupo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboSubGrupo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboSubGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSubGrupo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoPosto.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On entry the date is unmasked for editing and its first four characters are selected. Leave
    ''' masks it again.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter jumps to the group combo. Any key whose KeyAscii ends at 0 after ValidaInteiro is
    ''' discarded.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboGrupo.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub


    Private Sub chkExclusivoPosto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoPosto.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoConveniencia.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkExclusivoConveniencia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoConveniencia.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkImprimeBomba_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkImprimeSemEstoque.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter on the stock box goes straight to the print button.
    ''' </summary>
    Private Sub chkImprimeSemEstoque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkImprimeSemEstoque.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

#End Region

End Class
