' Builds and previews a printed cash sheet: a header, a pump table with each pump's last reading
' and price, a two-per-row product stock list, a cash composition grid and a tank grid. The print
' button validates the form, then Relatorio creates a PrintDocument whose PrintPage handler
' LoopRelatorio draws one page per call, in millimetres, through the section routines and
' ImprimeTexto. All section routines share the running vertical offset lLinha and the current page
' arguments in lE, so lE must be set before any text is drawn. The product list can span pages.
' Flags and an index on the form carry the position from one PrintPage call to the next, and
' ZeraVariaveis clears them before each run and after the last page.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL

''' <summary>
''' The print-state fields below must live on the form rather than in locals, because each PrintPage
''' call draws only one page and the next call continues from them.
''' </summary>
Public Class EmissaoPlanilhaCaixa
    Inherits System.Windows.Forms.Form

    Dim lFlagCadastro As Int16
    Dim lSQl As String

    ''' <summary>
    ''' Arguments of the page being drawn. ImprimeTexto draws through lE.Graphics, so LoopRelatorio
    ''' stores the page here before any section runs; if it were still Nothing, the first text drawn
    ''' would raise an error.
    ''' </summary>
    Private lE As PrintPageEventArgs

    Private FontTitulo As Font = New Font("Verdana", 15)
    Private FontNormal As Font = New Font("Verdana", 10)
    Private FontDados As Font = New Font("Verdana", 6)
    ''' <summary>
    ''' Top margin, in millimetres once LoopRelatorio sets the page unit. Every vertical position is
    ''' lMargemS plus lLinha plus a small in-row offset.
    ''' </summary>
    Private lMargemS As Single = 20
    ''' <summary>
    ''' Left margin. Column boundaries are written as lMargemE plus a fixed offset, ending at
    ''' lMargemE + 185, which is the right edge lMargemE + lLargura.
    ''' </summary>
    Private lMargemE As Single = 10
    Private lAltura As Single = 285
    ''' <summary>
    ''' Width of every table rectangle; the last column of each section ends at offset 185 to match
    ''' it.
    ''' </summary>
    Private lLargura As Single = 185

    ''' <summary>
    ''' Vertical offset below lMargemS where the next row starts. The header resets it to 15 on
    ''' every page, and each drawn row adds 5; the page-break tests at 255 and 165 compare against
    ''' it.
    ''' </summary>
    Private lLinha As Single
    ''' <summary>
    ''' Black hairline pen; LoopRelatorio sets its width to 0.3 on every page, which is millimetres
    ''' under the page unit used there.
    ''' </summary>
    Private lPenaDesenho As New Pen(Color.FromArgb(&H0, &H0, &H0), 0.3)

    ''' <summary>
    ''' Set once the product query has run, so later pages neither repeat the query nor redraw the
    ''' pump table.
    ''' </summary>
    Private lInicioImpProduto As Boolean
    ''' <summary>
    ''' Set when the last product row and the product totals row are drawn; the composition and tank
    ''' grids wait for it.
    ''' </summary>
    Private lFimImpProduto As Boolean
    ''' <summary>
    ''' Index in dataView of the next product to print. Zero marks the first product page, which
    ''' gets a 5 mm gap before the table.
    ''' </summary>
    Private lIndexProduto As Int16
    ''' <summary>
    ''' True while the product list is split over pages. It forces another page, and on the page
    ''' that finishes the list it adds a 5 mm gap after the totals row.
    ''' </summary>
    Private lContinuaProduto As Boolean
    ''' <summary>
    ''' Product query result and its view. They are kept on the form because LoopProduto reads them
    ''' again on every page of the list.
    ''' </summary>
    Private dsTabela As New DataSet
    Private dataView As New DataView
    ''' <summary>
    ''' Bomba also serves as the general query runner through MontaDS, for tables other than pumps.
    ''' </summary>
    Private Bomba As New cBomba
    Private Configuracao As New cConfiguracao
    Private MovimentoBomba As New cMovimentoBomba
    Private TipoSubEstoque As New cTipoSubEstoque


    ''' <summary>
    ''' Chooses which movement table the pump readings come from, fills both combos and sets the
    ''' default options before the user can print.
    ''' </summary>
    Private Sub EmissaoPlanilhaCaixa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' 1 - Entrada; 2 - Saída; 3 - Relatório; 4 - Relatório Gráfico.

        Call GravaAuditoria(1, Me.Name, 1, "")

        ' Faz o tratamento pra pegar os dados do turno que está logado, para o L.M.C.

        If gNomeUsuario = "L.M.C." Then
            ' gNomeUsuario is compared exactly with L.M.C. but case-insensitively with Cupom
            ' Fiscal. A Cupom Fiscal user or a true fEcfInstalada selects the Cupom table, and
            ' everyone else gets the plain table.
            MovimentoBomba.NomeTabela = "Movimento_Bomba_LMC"
        Else

            If UCase(gNomeUsuario) = "CUPOM FISCAL" Or fEcfInstalada() Then
                MovimentoBomba.NomeTabela = "Movimento_Bomba_Cupom"
            Else
                MovimentoBomba.NomeTabela = "Movimento_Bomba"
            End If

        End If


        ' The date starts out masked; the Enter and Leave handlers below remove and restore the
        ' mask while it is edited.
        txtDataEmissao.Text = fMascaraData(Now)

        PreencheCboTipoMovimento()

        ' Lists each sub-stock type with a trimmed name, sorted by name. The Codigo value is what
        ' LoopRelatorio compares with zero and puts into the product filter.
        cboTipoSubEstoque.DataSource = TipoSubEstoque.MontaDS("SELECT Codigo, RTRIM(Nome) AS Nome2 FROM TipoSubEstoque ORDER BY Nome").Tables("TipoSubEstoque").DefaultView
        cboTipoSubEstoque.DisplayMember = "Nome2"
        cboTipoSubEstoque.ValueMember = "Codigo"


        ' Default print: station-exclusive products only, with the pump table and its opening
        ' readings.
        chkExclusivoPosto.Checked = True
        chkExclusivoConveniencia.Checked = False
        chkImprimeBomba.Checked = True
        chkImprimeAberturaBomba.Checked = True

        btnImprimir.Focus()


    End Sub

    Private Sub EmissaoPlanilhaCaixa_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    ''' <summary>
    ''' Writes the closing audit entry; it runs when the form is closed.
    ''' </summary>
    Private Sub Finaliza()

        Call GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    ''' <summary>
    ''' LoopRelatorio reads the option back with Val on the item text, so each text must keep its
    ''' leading number; for example, Val of "2 - Menos Filtros" gives 2.
    ''' </summary>
    Private Sub PreencheCboTipoMovimento()

        cboSelecionarProduto.Items.Clear()

        cboSelecionarProduto.Items.Add(New VB6.ListBoxItem("1 - Geral", 1))
        cboSelecionarProduto.Items.Add(New VB6.ListBoxItem("2 - Menos Filtros", 2))
        cboSelecionarProduto.Items.Add(New VB6.ListBoxItem("3 - Somente Filtros", 3))
        cboSelecionarProduto.Items.Add(New VB6.ListBoxItem("4 - Não Imprimir Produtos", 4))

    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first problem, showing a message and
    ''' focusing that control. It returns True only when the date parses, both combos have a
    ''' selection and at least one exclusivity box is ticked.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
            Exit Function
        End If


        If cboSelecionarProduto.SelectedIndex = -1 Then
            MsgBox("Selecione o tipo de produto a imprimir.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            cboSelecionarProduto.Focus()
            Exit Function
        End If

        If cboTipoSubEstoque.SelectedIndex = -1 Then
            MsgBox("Selecione o tipo do Sub-Estoque.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            cboTipoSubEstoque.Focus()
            Exit Function
        End If


        ' Neither box ticked is rejected here. Both ticked is allowed and means the query applies
        ' no exclusivity filter.
        If Not chkExclusivoPosto.Checked And Not chkExclusivoConveniencia.Checked Then
            MsgBox("Exclusivo posto ou Exclusivo conveniência deve ser selecionado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            chkExclusivoPosto.Focus()
            Exit Function
        End If

        ValidaCampos = True

    End Function

    ''' <summary>
    ''' Draws one string in the cell between pXI and pXF, with the cell's bottom near pYF, on the
    ''' page stored in lE. The box starts one font height plus 0.3 above pYF and is one font height
    ''' plus 0.5 tall, so it ends 0.2 below pYF. Callers pass a 5 mm row's top plus 5 or plus 4 to
    ''' set the text inside that row. A pPosicao of C, E or D gives centre, left or right alignment;
    ''' any other value keeps the StringFormat default.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, _
                ByVal pFont As Font, _
                ByVal pXI As Single, ByVal pXF As Single, _
                ByVal pYF As Single, ByVal pPosicao As String)

        Dim pFormato As System.Drawing.StringFormat
        pFormato = New System.Drawing.StringFormat

        Dim pRect As RectangleF
        pRect = Nothing

        pRect.X = pXI
        pRect.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        ' Simplifies to the font height plus 0.5.
        pRect.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        pRect.Width = pXF - pXI

        Select Case pPosicao
            Case "C"
                pFormato.Alignment = StringAlignment.Center
            Case "E"
                pFormato.Alignment = StringAlignment.Near
            Case "D"
                pFormato.Alignment = StringAlignment.Far
        End Select

        ' Centres the text vertically in the box, whatever the horizontal choice.
        pFormato.LineAlignment = StringAlignment.Center

        ' Gera o texto propriamente dito
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, pRect, pFormato)

    End Sub

    ''' <summary>
    ''' Draws the 15 mm header box and its three text lines, and resets lLinha to 15 so that each
    ''' page's body starts just below the box.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As PrintPageEventArgs)

        Dim g As Graphics = e.Graphics

        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
        lLinha = 15

        g = Nothing

        Call ImprimeTexto(gNomeEmpresa, FontNormal, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        Call ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 110, lMargemE + lLargura - 25, lMargemS + 5, "D")
        Call ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        Call ImprimeTexto("PLANILHA DE CAIXA", FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        Call ImprimeTexto("FRENTISTA: ___________________________", FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        ' The sub-stock name is taken from the combo's visible text, so it matches the type used
        ' in the product filter.
        Call ImprimeTexto("SUB-ESTOQUE: " & Trim(cboTipoSubEstoque.Text), FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        Call ImprimeTexto("DATA: ___/___/___  PERÍODO: ___:___  ÀS ___:___", FontNormal, lMargemE + 50, lMargemE + lLargura, lMargemS + 15, "D")

    End Sub

    ''' <summary>
    ''' Draws the pump table: a caption row, one row per pump, a fuel sales total row and a small
    ''' printed-by footer. Each row adds 5 to lLinha; the footer adds nothing. With 6 pumps, for
    ''' example, lLinha grows by 5 + 30 + 5 = 40.
    ''' </summary>
    Private Sub ImprimeMovimentoBomba(ByVal e As PrintPageEventArgs)

        ' CLASSE PARA PEGAR A CONFIGURAÇÃO
        Dim pCodigoBomba As Integer
        Dim lInvertido As Boolean = False
        ' Only the row count is used. The loop below numbers pumps from 1 up to this count and
        ' looks up each number as a pump code.
        Dim pQtdBombas As Int16 = Bomba.MontaDS("SELECT Codigo FROM Bomba WHERE Empresa = " & gEmpresa & _
                                                         " ORDER BY Codigo").Tables("Bomba").Rows.Count

        Dim g As Graphics = e.Graphics

        ' Column borders at offsets 7, 37, 67, 91, 123, 158 and 178 separate the number, two
        ' reading columns, litres, price per litre, sale value, price type and fuel type.
        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 37, lMargemS + lLinha, lMargemE + 37, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 67, lMargemS + lLinha, lMargemE + 67, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 91, lMargemS + lLinha, lMargemE + 91, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 123, lMargemS + lLinha, lMargemE + 123, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 158, lMargemS + lLinha, lMargemE + 158, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 178, lMargemS + lLinha, lMargemE + 178, lMargemS + lLinha + 5)

        Call ImprimeTexto("N.", FontNormal, lMargemE, lMargemE + 7, lMargemS + lLinha + 5, "C")

        Dim pCaption1 As String = "ABERTURA"
        Dim pCaption2 As String = "ENCERRANTE"

        ' When the company configuration is found, its flag swaps the two reading captions;
        ' otherwise the default order stays.
        If Configuracao.LocalizarCodigo(gEmpresa) Then
            lInvertido = Configuracao.InverteEncerrantenaPlanilha
        End If

        If lInvertido Then
            pCaption1 = "ENCERRANTE"
            pCaption2 = "ABERTURA"
        End If

        Call ImprimeTexto(pCaption1, FontNormal, lMargemE + 7, lMargemE + 37, lMargemS + lLinha + 5, "C")
        Call ImprimeTexto(pCaption2, FontNormal, lMargemE + 37, lMargemE + 67, lMargemS + lLinha + 5, "C")
        Call ImprimeTexto("LTS.SAÍDA", FontNormal, lMargemE + 67, lMargemE + 91, lMargemS + lLinha + 5, "C")
        Call ImprimeTexto("VLR.LITRO", FontNormal, lMargemE + 91, lMargemE + 123, lMargemS + lLinha + 5, "C")
        Call ImprimeTexto("VALOR DA SAÍDA", FontNormal, lMargemE + 123, lMargemE + 158, lMargemS + lLinha + 5, "C")
        Call ImprimeTexto("PREÇO", FontNormal, lMargemE + 158, lMargemE + 178, lMargemS + lLinha + 5, "C")
        Call ImprimeTexto("CB", FontNormal, lMargemE + 178, lMargemE + 185, lMargemS + lLinha + 5, "C")

        lLinha += 5

        For pCodigoBomba = 1 To pQtdBombas

            g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 37, lMargemS + lLinha, lMargemE + 37, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 67, lMargemS + lLinha, lMargemE + 67, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 91, lMargemS + lLinha, lMargemE + 91, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 123, lMargemS + lLinha, lMargemE + 123, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 158, lMargemS + lLinha, lMargemE + 158, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 178, lMargemS + lLinha, lMargemE + 178, lMargemS + lLinha + 5)

            Call ImprimeTexto(pCodigoBomba, FontNormal, lMargemE, lMargemE + 7, lMargemS + lLinha + 5, "C")

            ' The last reading found is written in whichever column is captioned ABERTURA: the
            ' first column normally, the second when inverted. The other reading column stays
            ' blank. Nothing is written when no movement is found or the opening box is unticked.
            If MovimentoBomba.LocalizarUltimoMovimentoBico(gEmpresa, pCodigoBomba) Then
                If chkImprimeAberturaBomba.Checked Then

                    If lInvertido Then
                        ImprimeTexto(FormatNumber(MovimentoBomba.Encerrante, 2), FontNormal, lMargemE + 37, lMargemE + 67, lMargemS + lLinha + 5, "D")
                    Else
                        Call ImprimeTexto(FormatNumber(MovimentoBomba.Encerrante, 2), FontNormal, lMargemE + 7, lMargemE + 37, lMargemS + lLinha + 5, "D")
                    End If
                End If
            End If


            ' Prints the price with 3 decimals under VLR.LITRO. TipoPreco V prints VISTA and any
            ' other value prints PRAZO. If the pump code is not found, these cells stay blank.
            If Bomba.LocalizarCodigo(gEmpresa, pCodigoBomba) Then

                Call ImprimeTexto(FormatNumber(Bomba.PrecoVenda, 3), FontNormal, lMargemE + 91, lMargemE + 123, lMargemS + lLinha + 5, "D")


                Dim p As String
                If Bomba.TipoPreco = "V" Then
                    p = "VISTA"

                Else
                    p = "PRAZO"
                End If

                Call ImprimeTexto(
                p, FontNormal, lMargemE + 158, lMargemE + 178, lMargemS + lLinha + 5, "E")
                Call ImprimeTexto(Bomba.TipoCombustivel, FontNormal, lMargemE + 178, lMargemE + 185, lMargemS + lLinha + 5, "E")
            End If

            lLinha += 5

        Next

        ' The total row is split only at 123 and 158, leaving the value cell free for the sum.
        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        g.DrawLine(lPenaDesenho, lMargemE + 123, lMargemS + lLinha, lMargemE + 123, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 158, lMargemS + lLinha, lMargemE + 158, lMargemS + lLinha + 5)

        Call ImprimeTexto("TOTAL DAS VENDAS DE COMBUSTÍVEIS", FontNormal, lMargemE, lMargemE + 123, _
        lMargemS + lLinha + 5, "D")

        lLinha += 5


        ' The footer sits in the slot below the total row without advancing lLinha;
        ' LoopRelatorio's first-product gap keeps the next table off it.
        Call ImprimeTexto("Impresso: " & fMascaraData(Now.Date.ToString) & " às " & fMascaraHora(Now.TimeOfDay.ToString) & " Por: " & gNomeUsuario, _
        FontDados, _
        lMargemE, lMargemE + 123, _
        lMargemS + lLinha + 5, "E")

        g = Nothing

    End Sub

    ''' <summary>
    ''' Prints the product list two per row from dataView, starting at lIndexProduto, and stops at a
    ''' page break or at the end of the list. Each page starts with a caption row. Products are
    ''' collected into slot 0, then slot 1, and the pair is drawn when slot 1 fills; an odd last
    ''' product is drawn after the loop with the right half blank. For example, 5 products give the
    ''' caption, then rows (1,2), (3,4) and (5, blank).
    ''' </summary>
    Private Sub LoopProduto(ByVal Rel As PrintPageEventArgs)

        Dim i, j As Int16

        Dim pCodigoArray(1) As String
        Dim pNomeArray(1) As String
        Dim pValorArray(1) As String
        Dim pQuantidadeArray(1) As String

        For i = 0 To 1
            pCodigoArray(i) = ""
            pNomeArray(i) = ""
            pValorArray(i) = ""
            pQuantidadeArray(i) = ""
        Next

        ' Imprimindo o título pela primeira vez
        ImprimeProduto(Rel, "COD.", "NOME DO PRODUTO", "VALOR", "INÍCIO", "ENTRADA", "SAÍDA", "SALDO", _
                            "COD.", "NOME DO PRODUTO", "VALOR", "INÍCIO", "ENTRADA", "SAÍDA", "SALDO")

        ' j is the last filled slot; -1 means no product is waiting.
        j = -1

        For i = lIndexProduto To dataView.Count - 1
            j += 1
            lIndexProduto = i
            pCodigoArray(j) = dataView.Item(i).Item("Codigo")
            pNomeArray(j) = dataView.Item(i).Item("Nome")
            pValorArray(j) = FormatNumber(dataView.Item(i).Item("Preco de Venda"), 2)
            ' The sub-stock quantity fills the INÍCIO column; ENTRADA, SAÍDA and SALDO are passed
            ' empty, so those cells print blank.
            pQuantidadeArray(j) = dataView.Item(i).Item("Quantidade")

            If j = 1 Then

                ImprimeProduto(Rel, _
                pCodigoArray(0), pNomeArray(0), pValorArray(0), pQuantidadeArray(0), "", "", "", _
                pCodigoArray(1), pNomeArray(1), pValorArray(1), pQuantidadeArray(1), "", "", "")

                For j = 0 To 1
                    pCodigoArray(j) = ""
                    pNomeArray(j) = ""
                    pValorArray(j) = ""
                    pQuantidadeArray(j) = ""
                Next

                j = -1

            End If

            ' Page break: once lLinha passes 255 and products remain, the next index and the
            ' continue flag are saved and the sub returns before the totals row. This test can
            ' pass only right after a pair is drawn, since nothing else moves lLinha, so no
            ' collected product is lost at the break.
            If lLinha > 255 Then
                If lIndexProduto + 1 < dataView.Count Then
                    lIndexProduto = i + 1
                    lContinuaProduto = True
                    Exit Sub
                End If
            End If

        Next

        ' Draws the odd product left over when the list ends after filling only slot 0.
        If pCodigoArray(0) <> "" Then

            ImprimeProduto(Rel, _
            pCodigoArray(0), pNomeArray(0), pValorArray(0), pQuantidadeArray(0), "", "", "", _
            pCodigoArray(1), pNomeArray(1), pValorArray(1), pQuantidadeArray(1), "", "", "")

        End If

        Dim g As Graphics = Rel.Graphics


        ' Totals row split at 58, 92 and 151, with right-aligned labels and empty value cells.
        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)

        g.DrawLine(lPenaDesenho, lMargemE + 58, lMargemS + lLinha, lMargemE + 58, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 151, lMargemS + lLinha, lMargemE + 151, lMargemS + lLinha + 5)

        Call ImprimeTexto("TOTAL DE PRODUTOS", FontNormal, lMargemE, lMargemE + 58, _
        lMargemS + lLinha + 5, "D")

        Call ImprimeTexto("TOTAL GERAL", FontNormal, lMargemE + 92, lMargemE + 151, _
        lMargemS + lLinha + 5, "D")

        lLinha += 5

        g = Nothing

        lFimImpProduto = True

        ' Still set here only when this call started on a continuation page, because the early
        ' return is the only place that sets it. It is cleared, and a 5 mm gap is added.
        If lContinuaProduto Then
            lContinuaProduto = False
            lLinha += 5
        End If


    End Sub

    ''' <summary>
    ''' Draws one 5 mm row holding two product halves, the left between offsets 0 and 92 and the
    ''' right between 92 and 185. Each half has code, name, price, start, entry, exit and balance
    ''' cells. The sub then advances lLinha by 5.
    ''' </summary>
    Private Sub ImprimeProduto(ByVal Rel As PrintPageEventArgs, _
                               ByVal pCodigo1 As String, ByVal pNome1 As String, _
                                ByVal pValor1 As String, _
                                ByVal pInicio1 As String, _
                                ByVal pEntrada1 As String, ByVal pSaida1 As String, ByVal pSaldo1 As String, _
                                ByVal pCodigo2 As String, ByVal pNome2 As String, _
                                ByVal pValor2 As String, _
                                ByVal pInicio2 As String, _
                                ByVal pEntrada2 As String, ByVal pSaida2 As String, ByVal pSaldo2 As String)

        Dim pPosCodigo As String = "C"
        Dim pPosNome As String = "C"
        Dim pPosQuantidade As String = "C"

        ' A first code of COD. marks the caption row, which stays centred. Data rows right-align
        ' the code, price and start quantity and left-align the name, while the last three columns
        ' stay centred.
        If pCodigo1 <> "COD." Then
            pPosCodigo = "D"
            pPosNome = "E"
        End If

        Dim g As Graphics = Rel.Graphics

        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 48, lMargemS + lLinha, lMargemE + 48, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 58, lMargemS + lLinha, lMargemE + 58, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 76, lMargemS + lLinha, lMargemE + 76, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 84, lMargemS + lLinha, lMargemE + 84, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 99, lMargemS + lLinha, lMargemE + 99, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 141, lMargemS + lLinha, lMargemE + 141, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 151, lMargemS + lLinha, lMargemE + 151, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 169, lMargemS + lLinha, lMargemE + 169, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 177, lMargemS + lLinha, lMargemE + 177, lMargemS + lLinha + 5)

        ' Data cells use the small font with the text set 4 mm below the row top.
        Call ImprimeTexto(pCodigo1, FontDados, lMargemE, lMargemE + 7, lMargemS + lLinha + 4, pPosCodigo)
        Call ImprimeTexto(pNome1, FontDados, lMargemE + 7, lMargemE + 48, lMargemS + lLinha + 4, pPosNome)
        Call ImprimeTexto(pValor1, FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 4, pPosCodigo)

        Call ImprimeTexto(pInicio1, FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 4, pPosCodigo)
        Call ImprimeTexto(pEntrada1, FontDados, lMargemE + 68, lMargemE + 76, lMargemS + lLinha + 4, pPosQuantidade)
        Call ImprimeTexto(pSaida1, FontDados, lMargemE + 76, lMargemE + 84, lMargemS + lLinha + 4, pPosQuantidade)
        Call ImprimeTexto(pSaldo1, FontDados, lMargemE + 84, lMargemE + 92, lMargemS + lLinha + 4, pPosQuantidade)

        Call ImprimeTexto(pCodigo2, FontDados, lMargemE + 92, lMargemE + 99, lMargemS + lLinha + 4, pPosCodigo)
        Call ImprimeTexto(pNome2, FontDados, lMargemE + 99, lMargemE + 141, lMargemS + lLinha + 4, pPosNome)
        Call ImprimeTexto(pValor2, FontDados, lMargemE + 141, lMargemE + 151, lMargemS + lLinha + 4, pPosCodigo)

        Call ImprimeTexto(pInicio2, FontDados, lMargemE + 151, lMargemE + 161, lMargemS + lLinha + 4, pPosCodigo)
        Call ImprimeTexto(pEntrada2, FontDados, lMargemE + 161, lMargemE + 169, lMargemS + lLinha + 4, pPosQuantidade)
        Call ImprimeTexto(pSaida2, FontDados, lMargemE + 169, lMargemE + 177, lMargemS + lLinha + 4, pPosQuantidade)
        Call ImprimeTexto(pSaldo2, FontDados, lMargemE + 177, lMargemE + 185, lMargemS + lLinha + 4, pPosQuantidade)

        lLinha += 5

        g = Nothing

    End Sub

    ''' <summary>
    ''' Draws the cash composition grid: a caption row, one row per active Composicao_Caixa entry
    ''' ordered by Ordem then Nome, and a TOTAL row. Only code and name are filled; the four
    ''' withdrawal columns and the total column stay blank. Each row adds 5, so 6 entries use 40 mm.
    ''' </summary>
    Private Sub ImprimeComposicao(ByVal Rel As PrintPageEventArgs)

        Dim i As Int16

        ' This local dataset hides the form's dsTabela, so the product results stay untouched.
        Dim dsTabela As New DataSet
        Dim dvTabela As New DataView

        dsTabela = Bomba.MontaDS("SELECT Codigo, Nome" & _
                                 " FROM Composicao_Caixa" & _
                                 " WHERE Ativo = " & preparaBooleano(True) & _
                                 " Order By Ordem, Nome")

        dvTabela = dsTabela.Tables(0).DefaultView

        Dim g As Graphics = Rel.Graphics

        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 45, lMargemS + lLinha, lMargemE + 45, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 73, lMargemS + lLinha, lMargemE + 73, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 101, lMargemS + lLinha, lMargemE + 101, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 129, lMargemS + lLinha, lMargemE + 129, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 157, lMargemS + lLinha, lMargemE + 157, lMargemS + lLinha + 5)

        Call ImprimeTexto("COD.", FontDados, lMargemE, lMargemE + 7, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("COMPOSIÇÃO DO CAIXA", FontDados, lMargemE + 7, lMargemE + 45, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("1ª SANGRIA", FontDados, lMargemE + 45, lMargemE + 73, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("2ª SANGRIA", FontDados, lMargemE + 73, lMargemE + 101, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("3ª SANGRIA", FontDados, lMargemE + 101, lMargemE + 129, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("4ª SANGRIA", FontDados, lMargemE + 129, lMargemE + 157, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("TOTAL", FontDados, lMargemE + 157, lMargemE + lLargura, lMargemS + lLinha + 4, "C")

        lLinha += 5

        For i = 0 To dvTabela.Count - 1

            g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 45, lMargemS + lLinha, lMargemE + 45, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 73, lMargemS + lLinha, lMargemE + 73, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 101, lMargemS + lLinha, lMargemE + 101, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 129, lMargemS + lLinha, lMargemE + 129, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 157, lMargemS + lLinha, lMargemE + 157, lMargemS + lLinha + 5)

            Call ImprimeTexto(dvTabela.Item(i).Item("Codigo"), FontDados, lMargemE, lMargemE + 7, lMargemS + lLinha + 4, "D")
            Call ImprimeTexto(dvTabela.Item(i).Item("Nome"), FontDados, lMargemE + 7, lMargemE + 45, lMargemS + lLinha + 4, "E")

            lLinha += 5

        Next

        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 45, lMargemS + lLinha, lMargemE + 45, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 73, lMargemS + lLinha, lMargemE + 73, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 101, lMargemS + lLinha, lMargemE + 101, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 129, lMargemS + lLinha, lMargemE + 129, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 157, lMargemS + lLinha, lMargemE + 157, lMargemS + lLinha + 5)

        Call ImprimeTexto("TOTAL", FontNormal, lMargemE + 7, lMargemE + 45, lMargemS + lLinha + 5, "D")

        lLinha += 5

        g = Nothing

    End Sub

    ''' <summary>
    ''' Draws the tank grid: a caption row with four tank slots, then rows of up to four tanks, each
    ''' showing the tank number and fuel code beside blank MED. RÉGUA and MED. LITROS cells. Tanks
    ''' are read for gEmpresa, ordered by tank number.
    ''' </summary>
    Private Sub ImprimeMedidaTanque(ByVal Rel As PrintPageEventArgs)

        Dim i, k, pIndex As Int16

        Dim pNTanque() As String
        Dim pNCombustivel() As String
        Dim pQdeBocos As Int16 = 0

        Dim pQdeColunas As Int16 = 1
        Dim pQdeGeral As Int16
        Dim dsTabela As New DataSet
        Dim dvTabela As New DataView

        ' Four slots, indexes 0 to 3, one per tank position in a row.
        ReDim pNTanque(3)
        ReDim pNCombustivel(3)

        dsTabela = Bomba.MontaDS("SELECT [Numero do Tanque], [Tipo de Combustivel]" & _
                                 " FROM Tanque_Combustivel" & _
                                 " WHERE Empresa = " & gEmpresa & _
                                 " Order By [Numero do Tanque]")

        dvTabela = dsTabela.Tables(0).DefaultView

        pQdeGeral = dvTabela.Count

        ' pQdeColunas holds the number of data rows. Up to 4 tanks give 1 row, 5 to 8 give 2, 9 to
        ' 12 give 3, and more give 4, so at most 16 tanks appear. No tanks still give one blank
        ' row.
        If pQdeGeral > 12 Then
            pQdeColunas = 4
        ElseIf pQdeGeral > 8 Then
            pQdeColunas = 3
        ElseIf pQdeGeral > 4 Then
            pQdeColunas = 2

        End If

        Dim g As Graphics = Rel.Graphics

        g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 14, lMargemS + lLinha, lMargemE + 14, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 30, lMargemS + lLinha, lMargemE + 30, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 47, lMargemS + lLinha, lMargemE + 47, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 54, lMargemS + lLinha, lMargemE + 54, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 61, lMargemS + lLinha, lMargemE + 61, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 77, lMargemS + lLinha, lMargemE + 77, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 93, lMargemS + lLinha, lMargemE + 93, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 100, lMargemS + lLinha, lMargemE + 100, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 107, lMargemS + lLinha, lMargemE + 107, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 123, lMargemS + lLinha, lMargemE + 123, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 139, lMargemS + lLinha, lMargemE + 139, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 146, lMargemS + lLinha, lMargemE + 146, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 153, lMargemS + lLinha, lMargemE + 153, lMargemS + lLinha + 5)
        g.DrawLine(lPenaDesenho, lMargemE + 169, lMargemS + lLinha, lMargemE + 169, lMargemS + lLinha + 5)

        Call ImprimeTexto("TANQ", FontDados, lMargemE, lMargemE + 7, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("CB", FontDados, lMargemE + 7, lMargemE + 14, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. RÉGUA", FontDados, lMargemE + 14, lMargemE + 30, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. LITROS", FontDados, lMargemE + 30, lMargemE + 47, lMargemS + lLinha + 4, "C")

        Call ImprimeTexto("TANQ", FontDados, lMargemE + 47, lMargemE + 54, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("CB", FontDados, lMargemE + 54, lMargemE + 61, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. RÉGUA", FontDados, lMargemE + 61, lMargemE + 77, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. LITROS", FontDados, lMargemE + 77, lMargemE + 93, lMargemS + lLinha + 4, "C")

        Call ImprimeTexto("TANQ", FontDados, lMargemE + 93, lMargemE + 100, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("CB", FontDados, lMargemE + 100, lMargemE + 107, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. RÉGUA", FontDados, lMargemE + 107, lMargemE + 123, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. LITROS", FontDados, lMargemE + 123, lMargemE + 139, lMargemS + lLinha + 4, "C")

        Call ImprimeTexto("TANQ", FontDados, lMargemE + 139, lMargemE + 146, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("CB", FontDados, lMargemE + 146, lMargemE + 153, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. RÉGUA", FontDados, lMargemE + 153, lMargemE + 169, lMargemS + lLinha + 4, "C")
        Call ImprimeTexto("MED. LITROS", FontDados, lMargemE + 169, lMargemE + 185, lMargemS + lLinha + 4, "C")

        lLinha += 5

        For i = 1 To pQdeColunas

            ' Slots are cleared on each row, so a partly filled row shows blanks instead of the
            ' previous row's tanks.
            For k = 0 To 3
                pNTanque(k) = ""
                pNCombustivel(k) = ""
            Next k


            k = 0
            For pIndex = pQdeBocos To dvTabela.Count - 1

                pNTanque(k) = dvTabela.Item(pIndex).Item("Numero do Tanque")
                pNCombustivel(k) = dvTabela.Item(pIndex).Item("Tipo de Combustivel")

                k = k + 1

                If k = 4 Then
                    Exit For
                End If

            Next

            ' pQdeBocos becomes the first tank of the next row. After Exit For, pIndex is the
            ' fourth tank taken, so adding 1 moves past it. For example, 10 tanks give rows 0–3,
            ' 4–7 and 8–9.
            pQdeBocos = pIndex + 1

            g.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            g.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 14, lMargemS + lLinha, lMargemE + 14, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 30, lMargemS + lLinha, lMargemE + 30, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 47, lMargemS + lLinha, lMargemE + 47, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 54, lMargemS + lLinha, lMargemE + 54, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 61, lMargemS + lLinha, lMargemE + 61, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 77, lMargemS + lLinha, lMargemE + 77, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 93, lMargemS + lLinha, lMargemE + 93, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 100, lMargemS + lLinha, lMargemE + 100, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 107, lMargemS + lLinha, lMargemE + 107, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 123, lMargemS + lLinha, lMargemE + 123, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 139, lMargemS + lLinha, lMargemE + 139, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 146, lMargemS + lLinha, lMargemE + 146, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 153, lMargemS + lLinha, lMargemE + 153, lMargemS + lLinha + 5)
            g.DrawLine(lPenaDesenho, lMargemE + 169, lMargemS + lLinha, lMargemE + 169, lMargemS + lLinha + 5)

            Call ImprimeTexto(pNTanque(0), FontDados, lMargemE, lMargemE + 7, lMargemS + lLinha + 4, "C")
            Call ImprimeTexto(pNCombustivel(0), FontDados, lMargemE + 7, lMargemE + 14, lMargemS + lLinha + 4, "C")

            Call ImprimeTexto(pNTanque(1), FontDados, lMargemE + 47, lMargemE + 54, lMargemS + lLinha + 4, "C")
            Call ImprimeTexto(pNCombustivel(1), FontDados, lMargemE + 54, lMargemE + 61, lMargemS + lLinha + 4, "C")

            Call ImprimeTexto(pNTanque(2), FontDados, lMargemE + 93, lMargemE + 100, lMargemS + lLinha + 4, "C")
            Call ImprimeTexto(pNCombustivel(2), FontDados, lMargemE + 100, lMargemE + 107, lMargemS + lLinha + 4, "C")

            Call ImprimeTexto(pNTanque(3), FontDados, lMargemE + 139, lMargemE + 146, lMargemS + lLinha + 4, "C")
            Call ImprimeTexto(pNCombustivel(3), FontDados, lMargemE + 146, lMargemE + 153, lMargemS + lLinha + 4, "C")

            lLinha += 5

        Next

        g = Nothing

    End Sub

    ''' <summary>
    ''' Runs one preview: resets the pagination state, hooks LoopRelatorio to a new PrintDocument,
    ''' shows the preview modally at 100% zoom and disposes both once it closes.
    ''' </summary>
    Private Sub Relatorio()

        ' GERANDO RELATÓRIO
        Dim Preview As PrintPreviewDialog
        Dim pDocumento As PrintDocument

        pDocumento = New PrintDocument

        ' RESETA AS PROPRIEDADES DO OBJETO
        Call ZeraVariaveis()

        ' The handler is attached to this new document only, so repeated runs never stack
        ' handlers.
        AddHandler pDocumento.PrintPage, AddressOf LoopRelatorio

        Preview = New PrintPreviewDialog

        With Preview

            .Document = pDocumento
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 100 / 100
            .Text = "Planilha de Caixa"
            .ShowDialog()

        End With

        Preview.Dispose()
        pDocumento.Dispose()

    End Sub

    ''' <summary>
    ''' PrintPage handler; each call draws one page. Every page gets the header. The pump table
    ''' appears only before product printing has started, and products continue from the saved
    ''' index. The composition and tank grids follow once products are finished and there is room;
    ''' otherwise they move to a fresh page, which gets only the header and the grids.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As PrintPageEventArgs)

        lE = Rel

        Dim pMargemDireita As Single = Rel.MarginBounds.Left
        Dim pAltura As Single = FontTitulo.GetHeight(Rel.Graphics)
        Dim pSQL As String
        Dim pLinha As Single


        Dim g As Graphics = Rel.Graphics


        ' All coordinates in this class are millimetres from here on.
        g.PageUnit = GraphicsUnit.Millimeter
        lPenaDesenho.Width = 0.3

        ' CALCULA O VÃO PARA A IMPRESSÃO DO TEXTO
        pLinha = lMargemS + 3
        pMargemDireita = lMargemE + 3

        Call ImprimeCabecalho(Rel)

        If chkImprimeBomba.Checked Then
            If Not lInicioImpProduto Then
                Call ImprimeMovimentoBomba(Rel)
            End If
        End If

        ' Option 4 skips the product list entirely.
        If Val(cboSelecionarProduto.Text) <> 4 Then

            If Not lInicioImpProduto Then

                ' The query runs once per run; later pages reuse dataView.
                lInicioImpProduto = True

                pSQL = ""

                pSQL = pSQL & "SELECT Codigo, Nome, SubEstoque.Quantidade, Estoque.[Preco de Venda]"
                pSQL = pSQL & "  FROM Produto, Estoque, SubEstoque"

                pSQL = pSQL & " WHERE Inativo = " & preparaBooleano(False)

                ' Group 4 is always excluded. Option 2 also excludes group 2, option 3 keeps only
                ' group 2, and option 1 adds no further group filter.
                pSQL = pSQL & "   AND Produto.[Codigo do Grupo] <> 4"

                If Val(cboSelecionarProduto.Text) = 2 Then
                    pSQL = pSQL & "   AND Produto.[Codigo do Grupo] <> 2"
                ElseIf Val(cboSelecionarProduto.Text) = 3 Then
                    pSQL = pSQL & "   AND Produto.[Codigo do Grupo] = 2"
                End If


                ' Exactly one exclusivity box ticked restricts to that kind; both ticked apply
                ' neither filter.
                If chkExclusivoPosto.Checked And Not chkExclusivoConveniencia.Checked Then
                    pSQL = pSQL & "   AND Produto.[Exclusivo Posto] = " & preparaBooleano(True)
                End If

                If Not chkExclusivoPosto.Checked And chkExclusivoConveniencia.Checked Then
                    pSQL = pSQL & "   AND Produto.[Exclusivo Loja] = " & preparaBooleano(True)
                End If

                pSQL = pSQL & "   AND Produto.[Imprime Cupom Fiscal] = " & preparaBooleano(True)


                pSQL = pSQL & "   AND SubEstoque.Empresa = " & gEmpresa
                pSQL = pSQL & "   AND SubEstoque.[Codigo do Produto] = Produto.Codigo"

                ' Zero-stock rows are dropped only when the box is unticked and a sub-stock type
                ' code above 0 is chosen. With a code of 0 or less, neither this filter nor the
                ' type filter below applies.
                If Not chkImprimeSemEstoque.Checked Then

                    If cboTipoSubEstoque.SelectedValue > 0 Then
                        pSQL = pSQL & "   AND SubEstoque.Quantidade > 0"
                    End If

                End If

                If cboTipoSubEstoque.SelectedValue > 0 Then
                    pSQL = pSQL & "   AND SubEstoque.[Codigo do Tipo do SubEstoque] = " & cboTipoSubEstoque.SelectedValue
                End If

                pSQL = pSQL & "   AND Estoque.Empresa = " & gEmpresa
                pSQL = pSQL & "   AND Estoque.[Codigo do Produto2] = Produto.Codigo"

                pSQL = pSQL & " ORDER BY Nome"

                ' Rows arrive ordered by name, which is the order LoopProduto prints them.
                dsTabela = Bomba.MontaDS(pSQL)
                dataView = dsTabela.Tables(0).DefaultView

            End If

            If Not lFimImpProduto Then

                ' Adds a gap before the first product caption, leaving room for the pump footer,
                ' which does not advance lLinha.
                If lIndexProduto = 0 Then
                    lLinha = lLinha + 5
                End If

                LoopProduto(Rel)

            End If

        Else

            ' With option 4, products are marked as done so the closing grids can print on this
            ' page.
            lInicioImpProduto = True
            lFimImpProduto = True

        End If


        ' Assume this is the last page unless a case below asks for more.
        Rel.HasMorePages = False

        If lFimImpProduto And Not lContinuaProduto Then

            ' Below 165 the grids are drawn here and the state is reset, so a repeated PrintPage
            ' pass, such as printing from the preview, starts again from page one. At 165 or more,
            ' this page ends; the next call, with products done, draws only the header and the
            ' grids.
            If lLinha < 165 Then

                ' Adds a gap that, with option 4, separates the grids from whatever is drawn above
                ' them.
                If Val(cboSelecionarProduto.Text) = 4 Then
                    lLinha = lLinha + 5
                End If

                ' Both closing grids depend on the same pump checkbox as the pump table.
                If chkImprimeBomba.Checked Then
                    Call ImprimeComposicao(Rel)
                    lLinha = lLinha + 5
                End If

                If chkImprimeBomba.Checked Then
                    Call ImprimeMedidaTanque(Rel)
                End If


                Call ZeraVariaveis()

            Else
                Rel.HasMorePages = True
            End If

        End If

        ' Unfinished products always request another page, whatever was decided above.
        If lContinuaProduto Then
            Rel.HasMorePages = True
        End If

        lE = Rel

        g = Nothing

    End Sub

    ''' <summary>
    ''' Sets the pagination state back to first-page values; it runs before each preview and after
    ''' the final page.
    ''' </summary>
    Private Sub ZeraVariaveis()
        lInicioImpProduto = False
        lFimImpProduto = False
        lIndexProduto = 0
        lContinuaProduto = False
    End Sub

    ''' <summary>
    ''' Shows the unmasked date for editing and preselects its first 4 characters.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter

        ' Retira a máscara do campo
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves focus to the product combo and is swallowed. Other keys pass through
    ''' ValidaInteiro, and the key is discarded when KeyAscii ends up zero.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboSelecionarProduto.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Puts the mask back when the date loses focus.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave

        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)

    End Sub

    ''' <summary>
    ''' Enter moves focus to the sub-stock combo and is swallowed. The same pattern in the handlers
    ''' below walks the controls in order: sub-stock, station-exclusive, store-exclusive, print
    ''' pumps, print without stock, then the print button.
    ''' </summary>
    Private Sub cboSelecionarProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSelecionarProduto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoSubEstoque.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboSelecionarProduto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelecionarProduto.Leave

        If cboSelecionarProduto.SelectedIndex = -1 Then
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Next in the Enter chain after the sub-stock combo.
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
    ''' Enter here goes on to the print-pumps box.
    ''' </summary>
    Private Sub chkExclusivoConveniencia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoConveniencia.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkImprimeBomba.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Enter here goes on to the print-without-stock box.
    ''' </summary>
    Private Sub chkImprimeBomba_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkImprimeBomba.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkImprimeSemEstoque.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Nothing prints unless validation passes. The audit entry records the date and product option
    ''' before the preview opens.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        If Not ValidaCampos() Then
            Exit Sub
        End If

        Call GravaAuditoria(1, Me.Name, 6, "Data: " & txtDataEmissao.Text & " Produto: " & cboSelecionarProduto.Text)

        Call Relatorio()

    End Sub

    ''' <summary>
    ''' Enter here goes on to the station-exclusive box.
    ''' </summary>
    Private Sub cboTipoSubEstoque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoSubEstoque.KeyPress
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
    ''' Last step of the Enter chain, landing on the print button.
    ''' </summary>
    Private Sub chkImprimeSemEstoque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkImprimeSemEstoque.KeyPress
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
