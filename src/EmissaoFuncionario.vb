' Produces a printable list of employees, filtered by active or inactive status, and shows it in a
' print preview. The print button validates the form and calls Relatorio, which resets the paging
' state and hooks LoopRelatorio to each page. On the first page, LoopRelatorio loads the rows. On
' every page it draws the header and then lets LoopFuncionario fill rows until the page is full.
' Paging state lives in form fields shared across page events, so ZeraVariaveis must run before
' the first page and after the last one.
Imports CadastroDLL
Imports System.Drawing.Printing
Imports sgp_variaveis_globais
Public Class EmissaoFuncionario

#Region "Variáveis"
    Dim lFlagCadastro As Short
    Dim lSQl As String

    ''' <summary>
    ''' Event args of the page being drawn, stored by LoopRelatorio before any drawing, because
    ''' ImprimeTexto takes its Graphics from here rather than from a parameter.
    ''' </summary>
    Dim lE As PrintPageEventArgs

    Dim FontTitulo As New Font("Verdana", 15)
    Dim FontNormal As New Font("Verdana", 12)
    Dim FontDados As New Font("Verdana", 12)
    Dim FontGrupo As New Font("Verdana", 14, FontStyle.Bold)

    ''' <summary>
    ''' Top margin, left margin, page height and content width, in millimetres once LoopRelatorio
    ''' switches the page unit.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 10
    Dim lAltura As Single = 285
    Dim lLargura As Single = 185

    ''' <summary>
    ''' Vertical offset in millimetres below the top margin where the next row begins; the header
    ''' resets it to 15 and each row adds 5.
    ''' </summary>
    Dim lLinha As Single

    Dim lPenaDesenho As Pen = New Pen(Color.FromArgb(0, 0, 0), 0.3)

    Dim lPagina As Short

    ''' <summary>
    ''' Paging state across PrintPage calls: the data is loaded once, then rows resume after
    ''' lIndexProduto while lContinuaProduto signals unfinished rows.
    ''' </summary>
    Dim lInicioImpProduto As Boolean
    Dim lFimImpProduto As Boolean
    Dim lIndexProduto As Short
    Dim lContinuaProduto As Boolean

    Dim lCodigoGrupo As Short
    Dim lCodigoSubGrupo As Short

    '*** Utilizado na consulta dos dados efetuada atravéz de DataSet
    Private dsTabela As New DataSet
    Private dataView As New DataView

    Private Funcionario As New cFuncionario

#End Region

#Region "Eventos ocorridos no Form"

    Private Sub EmissaoFuncionario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Records an audit entry when the form opens; Finaliza records the matching one on close.
        GravaAuditoria(1, Me.Name, 1, "")

        txtDataEmissao.Text = fMascaraData(Now)

        chkAtivo.Checked = True
        chkInativo.Checked = False

        btnImprimir.Focus()

    End Sub

    Private Sub EmissaoFuncionario_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

#End Region

#Region "Rotinas do Form"

    Private Sub Finaliza()

        GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    ''' <summary>
    ''' Returns True only for a valid date and at least one checked status, so the header and query
    ''' can assume some status is selected.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then

            MessageBox.Show("Informe uma data de emissão que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()

        ElseIf Not chkAtivo.Checked And Not chkInativo.Checked Then

            MessageBox.Show("Marque a situação dos funcionários.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            chkAtivo.Focus()

        Else

            ValidaCampos = True

        End If

    End Function

    ''' <summary>
    ''' Fits the text in a box one font height plus 0.5 mm tall, ending 0.2 mm below pYF. With an 8
    ''' mm font and pYF 25, the box spans Y 16.7 to 25.2 and the text is centred vertically in it.
    ''' Horizontally it spans pXI to pXF, aligned centre, left or right by "C", "E" or "D". Any
    ''' other code leaves the default alignment.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, _
                             ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, _
                             ByVal pPosicao As String)

        Dim lStringFormat As New StringFormat
        Dim lRectangle As RectangleF

        lRectangle = New RectangleF

        lRectangle.X = pXI
        lRectangle.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lRectangle.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5

        lRectangle.Width = pXF - pXI

        Select Case (pPosicao)
            Case "C"
                lStringFormat.Alignment = StringAlignment.Center
            Case "E"
                lStringFormat.Alignment = StringAlignment.Near
            Case "D"
                lStringFormat.Alignment = StringAlignment.Far
        End Select
        lStringFormat.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lRectangle, lStringFormat)

    End Sub

    Private Sub ImprimeCabecalho(ByVal e As PrintPageEventArgs)
        Dim lSituacao As String

        With e.Graphics

            ' The header frame is 15 mm tall, so rows start at lLinha 15, just below it.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15

        End With

        If chkAtivo.Checked And chkInativo.Checked Then
            lSituacao = "ATIVOS E INATIVOS"
        ElseIf chkAtivo.Checked Then
            lSituacao = "ATIVOS"
        ElseIf chkInativo.Checked Then
            lSituacao = "INATIVOS"
        End If

        ImprimeTexto(gNomeEmpresa, FontNormal, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        ImprimeTexto("RELAÇÃO DOS FUNCIONÁRIOS", FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        ' The page counter rises once per header, so each page is numbered in turn; ZeraVariaveis
        ' sets it back to 0.
        lPagina = lPagina + 1
        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        ImprimeTexto("SITUAÇÃO.: " & lSituacao, FontNormal, lMargemE + 1, lMargemE + 93, lMargemS + 15, "E")

        lCodigoGrupo = 0
        lCodigoSubGrupo = 0

    End Sub

    ''' <summary>
    ''' Draws the column-heading row, then data rows starting after the last index printed. After
    ''' each row, if lLinha passes 255 and rows remain, it flags continuation and returns. Starting
    ''' from 20 after the headings, 48 rows bring lLinha to 260, so each full page holds 48 rows. An
    ''' empty view prints only the headings and finishes.
    ''' </summary>
    Private Sub LoopFuncionario(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ImprimeFuncionario(Rel, "Cód.", "Nome do Funcionário", "Cargo", "Situação")

        For x As Int16 = lIndexProduto + 1 To dataView.Count - 1

            lIndexProduto = x

            ImprimeFuncionario(Rel, dataView.Item(x)("Codigo"), dataView.Item(x)("Nome"), dataView.Item(x)("Cargo"), _
                               dataView.Item(x)("Situacao"))

            If lLinha > 255 Then
                If lIndexProduto < dataView.Count - 1 Then
                    lContinuaProduto = True
                    Exit Sub
                End If
            End If
        Next

        With Rel.Graphics
        End With
        lFimImpProduto = True

        ' A flag left over from the previous page is cleared once this page prints the final rows.
        If lContinuaProduto Then
            lContinuaProduto = False
            lLinha = lLinha + 5
        End If

    End Sub

    ''' <summary>
    ''' Draws a 5 mm row box with dividers at 15, 115 and 160 mm, forming four columns, then writes
    ''' each value with its bottom at the row's lower edge.
    ''' </summary>
    Private Sub ImprimeFuncionario(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, _
                                   ByVal pCodigo As String, _
                                   ByVal pNome As String, _
                                   ByVal pCargo As String, _
                                   ByVal pSituacao As String)
        With Rel.Graphics

            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 15, lMargemS + lLinha, lMargemE + 15, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 115, lMargemS + lLinha, lMargemE + 115, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 160, lMargemS + lLinha, lMargemE + 160, lMargemS + lLinha + 5)

            ImprimeTexto(pCodigo, FontDados, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, "D")
            ImprimeTexto(pNome, FontDados, lMargemE + 15, lMargemE + 115, lMargemS + lLinha + 5, "E")
            ImprimeTexto(pCargo, FontDados, lMargemE + 115, lMargemE + 160, lMargemS + lLinha + 5, "E")
            ' Status codes "I" and "A" print as words; any other value, including the heading
            ' text, prints unchanged.
            If pSituacao = "I" Then
                pSituacao = "INATIVO"
            ElseIf pSituacao = "A" Then
                pSituacao = "ATIVO"
            End If
            ImprimeTexto(pSituacao, FontDados, lMargemE + 160, lMargemE + lLargura, lMargemS + lLinha + 5, "E")


            lLinha = lLinha + 5
        End With


    End Sub

    ''' <summary>
    ''' Clears the paging state before the preview renders, so each run starts at page 1 with the
    ''' first row. ShowDialog blocks until the preview closes, which makes it safe to dispose both
    ''' objects afterwards.
    ''' </summary>
    Private Sub Relatorio()
        'preview
        Dim pdi As PrintPreviewDialog
        Dim ppd As New PrintDocument

        ZeraVariaveis()
        AddHandler ppd.PrintPage, AddressOf LoopRelatorio
        pdi = New PrintPreviewDialog

        With pdi
            .Document = ppd
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Emissão da Relação de Funcionários"
            .ShowDialog()
        End With
        pdi.Dispose()
        ppd.Dispose()
    End Sub

    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As PrintPageEventArgs)
        Dim lMargemL As Single
        Dim lLinhasTotais As Single
        Dim lInicioLinha As Single
        Dim lSQl As String


        ' Must be set before the header, because ImprimeTexto draws through lE.
        lE = Rel

        lMargemL = Rel.MarginBounds.Left '//margem esquerda

        lLinhasTotais = FontTitulo.GetHeight(Rel.Graphics) ' altura medindo a altura da letra

        With Rel.Graphics

            ' Every coordinate in this form is in millimetres, so the unit has to be set before
            ' anything is drawn.
            .PageUnit = GraphicsUnit.Millimeter

            lPenaDesenho.Width = 0.3

            lInicioLinha = lMargemS + 3
            lMargemL = lMargemE + 3

            '*** Imprime Cabeçalho
            ImprimeCabecalho(Rel)

            '*** Se o produto iniciou a impressão, não entra nele, caso contrário entra
            If Not lInicioImpProduto Then

                lInicioImpProduto = True

                lSQl = ""

                lSQl = lSQl & "SELECT Codigo, Nome, Cargo, Telefone, Situacao"
                lSQl = lSQl & "  FROM Funcionario"
                lSQl = lSQl & " WHERE Empresa = " & gEmpresa


                ' Both boxes checked adds no status filter. ValidaCampos already rejects both
                ' unchecked, so the equal case means both are checked.
                If chkAtivo.Checked = chkInativo.Checked Then
                ElseIf chkAtivo.Checked Then
                    lSQl = lSQl & " AND Situacao = " & preparaTexto("A")
                ElseIf chkInativo.Checked Then
                    lSQl = lSQl & " AND Situacao = " & preparaTexto("I")
                End If

                ' Rows are sorted by name, with the code breaking ties.
                lSQl = lSQl & " ORDER BY Nome, Codigo"

                dsTabela = Funcionario.MontaDS(lSQl)
                dataView = dsTabela.Tables(0).DefaultView()

            End If

            '*** Início Impressão dos Dados
            If Not lFimImpProduto Then
                LoopFuncionario(Rel)
            End If


            ' Another page is requested only while rows remain. After the last page the state is
            ' cleared, so a later rendering of the same document, such as printing from the
            ' preview, queries and numbers pages from the start again.
            Rel.HasMorePages = False

            If lFimImpProduto And Not lContinuaProduto Then
                ZeraVariaveis()
            End If

            If lContinuaProduto Then
                Rel.HasMorePages = True
            End If
            lE = Rel

        End With


    End Sub

    Private Sub ZeraVariaveis()

        lInicioImpProduto = False
        lFimImpProduto = False
        ' -1 makes the first loop start at row 0.
        lIndexProduto = -1
        lContinuaProduto = False

        lPagina = 0

        lCodigoGrupo = 0
        lCodigoSubGrupo = 0

    End Sub

#End Region

#Region "Ações dos Botões"


    Private Sub btnImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        If ValidaCampos() Then

            ' The audit entry carries the emission date entered.
            GravaAuditoria(1, Me.Name, 6, "Data: " & txtDataEmissao.Text)

            Relatorio()
        End If

    End Sub

#End Region

#Region "Ações dos Controles"

#Region "Textos do Formulário"

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        ' Removes the date mask for editing and selects the first four characters.
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4

    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter moves focus to the print button and the key is discarded.
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        ' ValidaInteiro may zero the key code, and a zero code marks the key as handled so it is
        ' not typed.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        ' Restores the date mask when the field loses focus.
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub


#End Region

#Region "Checkboxes do Formulário"

    Private Sub chkAtivo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAtivo.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter moves focus to the inactive checkbox, continuing the keyboard path towards the
        ' print button.
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkInativo.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub chkInativo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkInativo.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter here ends the keyboard path at the print button.
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

#End Region

#End Region

End Class
