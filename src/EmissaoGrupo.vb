' Windows form that prints a list of groups through a print preview. The user picks an issue date
' and either one group or all groups, and each group is drawn as a fixed-size grid of tax codes
' and rates. The print button checks the fields and calls Relatorio, which resets the paging state
' and attaches LoopRelatorio to the document's PrintPage event. On each page, LoopRelatorio stores
' the page arguments in lE for ImprimeTexto, prints the header, loads the rows on the first page,
' and lets LoopGrupo draw blocks until the page is full. Progress across pages is kept in the
' shared fields lIndexGrupo, lLinha, lPagina and the flags, and ZeraVariaveis must reset them
' before each new run.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms.PrintPreviewDialog
Imports Microsoft.VisualBasic.Compatibility

Public Class EmissaoGrupo
    Inherits System.Windows.Forms.Form

#Region " Código gerado pelo Windows Form Designer "

    Public Sub New()
        MyBase.New()

        'Chamada exigida pelo Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Dim lFlagCadastro As Short
    Dim lSQl As String

    ''' <summary>
    ''' Page arguments of the page being drawn. LoopRelatorio sets this on every page, and
    ''' ImprimeTexto draws through it, so ImprimeTexto can only be used inside a PrintPage event.
    ''' </summary>
    Dim lE As PrintPageEventArgs

    Dim FontTitulo As New Font("Verdana", 15)
    Dim FontNormal As New Font("Verdana", 12)
    Dim FontDados As New Font("Verdana", 12)
    Dim FontGrupo As New Font("Verdana", 12, FontStyle.Bold)

    ''' <summary>
    ''' Top and left margins and the usable width, in millimetres, because LoopRelatorio sets
    ''' PageUnit to Millimeter. The header box and every group grid span lMargemE to lMargemE +
    ''' lLargura.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 10
    Dim lAltura As Single = 285
    Dim lLargura As Single = 185
    ''' <summary>
    ''' Vertical cursor measured down from lMargemS. ImprimeCabecalho resets it to 15 on each page,
    ''' and ImprimeGrupo advances it by 30 for each group.
    ''' </summary>
    Dim lLinha As Single

    Dim lPenaDesenho As Pen = New Pen(Color.FromArgb(0, 0, 0), 0.3)   'Determina a cor do desenho
    Dim lPenaDesenho2 As Pen = New Pen(Color.FromArgb(0, 0, 0), 0.6)   'Determina a cor do desenho

    Dim lPagina As Short

    ''' <summary>
    ''' Paging state that carries over between PrintPage calls: the query has been loaded, all rows
    ''' are printed, the index of the last printed row, and whether another page is needed.
    ''' </summary>
    Dim lInicioImpGrupo As Boolean
    Dim lFimImpGrupo As Boolean
    Dim lIndexGrupo As Short
    Dim lContinuaImprimir As Boolean

    ''' <summary>
    ''' Shared by the combo fill and the report. LoopRelatorio replaces both with the full column
    ''' query before ImprimeGrupo reads the CFOP and CST columns.
    ''' </summary>
    Dim dsTabela As New DataSet
    Dim dataView As New DataView
    Dim Grupo As New CadastroDLL.cGrupo

    Private Sub EmissaoGrupo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Grava Auditoria
        GravaAuditoria(1, Me.Name, 1, "")

        txtDataEmissao.Text = fMascaraData(Now)

        PreencheCboGrupo()

        btnImprimir.Focus()

    End Sub

    Private Sub EmissaoGrupo_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

    Private Sub Finaliza()
        'Grava Auditoria
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    Private Sub PreencheCboGrupo()

        Dim i As Short

        Call cboGrupo.Items.Clear()

        'Adiciona Familia Todos
        cboGrupo.Items.Add(New VB6.ListBoxItem("Todos os Grupos", 0))

        'Adiciona Itens do combo
        dsTabela = Grupo.MontaDS("SELECT Codigo, Nome FROM Grupo ORDER BY Nome")

        dataView = dsTabela.Tables(0).DefaultView

        For i = 0 To dataView.Count - 1
            cboGrupo.Items.Add(New VB6.ListBoxItem(CStr(dataView(i).Item("Nome")), CInt(dataView(i).Item("Codigo"))))
        Next

        ' Preselects "all groups", so a selection exists as soon as the form opens.
        cboGrupo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Returns True only when the date parses and a combo entry is selected. The date is checked
    ''' first, and focus goes to the first field that fails.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        If IsDate(txtDataEmissao.Text) = False Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", _
                            "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        Else
            If cboGrupo.SelectedIndex = -1 Then
                MessageBox.Show("Selecione o grupo.", _
                                "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboGrupo.Focus()
            Else
                ValidaCampos = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Draws pString inside a one-line box that runs horizontally from pXI to pXF, with pYF near
    ''' its bottom edge. pPosicao "E", "C" or "D" aligns the text left, centre or right; any other
    ''' value keeps the default Near alignment.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Drawing.Font, ByVal pXI As Single, _
                             ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)

        Dim lFormato As New StringFormat()
        Dim lRetangulo As RectangleF = New RectangleF()

        lRetangulo.X = pXI
        ' Example with a font height of 5 and pYF = 25: Y = 19.7 and Height = 5.5, so the box
        ' spans 19.7 to 25.2 and the text is centred vertically in it.
        lRetangulo.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lRetangulo.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lRetangulo.Width = pXF - pXI

        Select Case pPosicao
            Case "C" : lFormato.Alignment = StringAlignment.Center
            Case "E" : lFormato.Alignment = StringAlignment.Near
            Case "D" : lFormato.Alignment = StringAlignment.Far
        End Select

        'Alinhamento Horizontal
        lFormato.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lRetangulo, lFormato)

    End Sub

    ''' <summary>
    ''' Draws a 15 mm box at the top margin with three text rows at lMargemS + 5, + 10 and + 15:
    ''' company and city/date, then report title and page, then the selected group.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        With e.Graphics

            'Desenha Retângulo do Cabeçalho
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15.0!)

            ' Groups start 15 mm below the top margin, just under the header box.
            lLinha = 15

        End With

        'EMPRESA
        ImprimeTexto(gNomeEmpresa, FontNormal, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")

        'Data de Emissão
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        'RELATORIO
        ImprimeTexto("RELAÇÃO DE GRUPOS", FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        'Página
        lPagina = lPagina + 1
        ' Page numbers are padded to three digits, so page 1 prints as "001".
        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        ImprimeTexto("GRUPO.: " & Trim(cboGrupo.Text), FontNormal, _
                     lMargemE + 1, lMargemE + 93, lMargemS + 15, "E")

    End Sub

    ''' <summary>
    ''' Prints rows starting after lIndexGrupo and records each printed index so the next page
    ''' resumes there. Blocks are 30 mm tall and start at 15, so after seven blocks lLinha reaches
    ''' 225 and the page breaks, unless that row was the last one.
    ''' </summary>
    Private Sub LoopGrupo(ByVal Rel As PrintPageEventArgs)

        Dim i As Short

        For i = lIndexGrupo + 1 To dataView.Count - 1

            lIndexGrupo = i

            ImprimeGrupo(Rel, CStr(dataView(i).Item("Codigo")), CStr(dataView(i).Item("Nome")), i)

            ' The last row never triggers a page break, so no empty page is requested after it.
            If (lLinha >= 225) And (i < dataView.Count - 1) Then
                If lIndexGrupo < dataView.Count Then
                    lContinuaImprimir = True
                    Exit Sub
                End If
            End If

        Next i

        With Rel.Graphics

        End With

        ' Reached only when every row has been printed. LoopRelatorio reads this flag to end the
        ' document.
        lFimImpGrupo = True

        If lContinuaImprimir Then
            lContinuaImprimir = False
            lLinha = lLinha + 5
        End If

    End Sub

    ''' <summary>
    ''' Draws one 30 mm grid for row pI of dataView. The top row holds the code and name, followed
    ''' by entry and exit columns (0 to 60 and 60 to 125 mm) and a rate column (125 mm to the right
    ''' edge). Each text row is 5 mm high.
    ''' </summary>
    Private Sub ImprimeGrupo(ByVal Rel As Printing.PrintPageEventArgs, ByVal pCodigo As String, _
                             ByVal pNome As String, ByVal pI As Integer)

        With Rel.Graphics

            ' LINHAS VERTICAIS DO CODIGO
            'Canto Esquerdo
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha, lMargemE, lMargemS + lLinha + 30)
            'Canto Direito
            .DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha + 5, lMargemE + 60, lMargemS + lLinha + 30)
            .DrawLine(lPenaDesenho, lMargemE + 125, lMargemS + lLinha + 5, lMargemE + 125, lMargemS + lLinha + 30)
            .DrawLine(lPenaDesenho, lMargemE + lLargura, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha + 30)

            ' LINHAS HORIZONTAIS
            .DrawLine(lPenaDesenho2, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)
            ' The lines at +5 and +10 stop at 125 mm. This leaves the right column of rows two and
            ' three as one empty cell above the ALÍQUOTA label.
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 5, lMargemE + 125, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 10, lMargemE + 125, lMargemS + lLinha + 10)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 15, lMargemE + lLargura, lMargemS + lLinha + 15)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 20, lMargemE + lLargura, lMargemS + lLinha + 20)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha + 25, lMargemE + lLargura, lMargemS + lLinha + 25)
            .DrawLine(lPenaDesenho2, lMargemE, lMargemS + lLinha + 30, lMargemE + lLargura, lMargemS + lLinha + 30)

            ' When the name is empty, only the code and the blank name are drawn in bold, without
            ' labels or values.
            If pNome = "" Then

                ImprimeTexto(pCodigo, FontGrupo, lMargemE, lMargemE + 15, lMargemS + lLinha + 5, "E")
                ImprimeTexto(pNome, FontGrupo, lMargemE + 15, lMargemE + 100, lMargemS + lLinha + 5, "E")

            Else

                ImprimeTexto("Código:", FontDados, lMargemE, lMargemE + 20, lMargemS + lLinha + 5, "E")
                ImprimeTexto(pCodigo, FontDados, lMargemE + 20, lMargemE + 35, lMargemS + lLinha + 5, "E")
                ImprimeTexto("Nome do Grupo:", FontDados, lMargemE + 35, lMargemE + 75, lMargemS + lLinha + 5, "E")
                ImprimeTexto(pNome, FontGrupo, lMargemE + 75, lMargemE + lLargura, lMargemS + lLinha + 5, "E")

                ' Each 5 mm step moves to the next text row. The six steps in this branch add up
                ' to the 30 mm drawn by the grid.
                lLinha = lLinha + 5

                ImprimeTexto("ENTRADA", FontGrupo, lMargemE, lMargemE + 60, lMargemS + lLinha + 5, "C")
                ImprimeTexto("SAÍDA", FontGrupo, lMargemE + 60, lMargemE + 125, lMargemS + lLinha + 5, "C")

                lLinha = lLinha + 5

                ImprimeTexto("CFOP", FontDados, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
                ' When "do not print data" is checked, the labels and grid are still drawn but
                ' every value cell is left blank.
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CFOP de Entrada")), FontGrupo, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
                End If

                ImprimeTexto("CFOP NFe S/Cupom", FontDados, lMargemE + 60, lMargemE + 105, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CFOP de Saida")), FontGrupo, lMargemE + 105, lMargemE + 125, lMargemS + lLinha + 5, "D")
                End If

                lLinha = lLinha + 5

                ImprimeTexto("CST do ICMS", FontDados, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CST de Entrada")), FontGrupo, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
                End If

                ImprimeTexto("CST do ICMS", FontDados, lMargemE + 60, lMargemE + 105, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CST de Saida")), FontGrupo, lMargemE + 105, lMargemE + 125, lMargemS + lLinha + 5, "D")
                End If

                ImprimeTexto("ALÍQUOTA", FontGrupo, lMargemE + 125, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

                lLinha = lLinha + 5

                ImprimeTexto("CST da COFINS", FontDados, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CST COFINS Entrada")), FontGrupo, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
                End If

                ImprimeTexto("CST da COFINS", FontDados, lMargemE + 60, lMargemE + 105, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CST COFINS Saida")), FontGrupo, lMargemE + 105, lMargemE + 125, lMargemS + lLinha + 5, "D")
                End If

                ImprimeTexto("COFINS", FontDados, lMargemE + 125, lMargemE + 165, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ' Rates are printed with two decimal places, so 7.6 becomes "7.60".
                    ImprimeTexto(FormatNumber(dataView(pI).Item("Aliquota COFINS"), 2), FontGrupo, lMargemE + 165, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                End If

                lLinha = lLinha + 5

                ImprimeTexto("CST do PIS", FontDados, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CST PIS Entrada")), FontGrupo, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
                End If

                ImprimeTexto("CST do PIS", FontDados, lMargemE + 60, lMargemE + 105, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(CStr(dataView(pI).Item("CST PIS Saida")), FontGrupo, lMargemE + 105, lMargemE + 125, lMargemS + lLinha + 5, "D")
                End If

                ImprimeTexto("PIS", FontDados, lMargemE + 125, lMargemE + 165, lMargemS + lLinha + 5, "E")
                If chkNaoImprimirDados.Checked = False Then
                    ImprimeTexto(FormatNumber(dataView(pI).Item("Aliquota PIS"), 2), FontGrupo, lMargemE + 165, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                End If

                lLinha = lLinha + 5

            End If

        End With

    End Sub

    ''' <summary>
    ''' Resets the paging state so each run starts at page 1 with a fresh query. It then shows a
    ''' maximised preview at 100% zoom and disposes the dialog and document once the preview closes.
    ''' </summary>
    Private Sub Relatorio()

        Dim Rel As PrintPreviewDialog
        Dim imp As New PrintDocument

        'Zera variáveis
        ZeraVariaveis()

        'cria evento de impressão
        AddHandler imp.PrintPage, AddressOf LoopRelatorio

        Rel = New PrintPreviewDialog
        With Rel
            .Document = imp
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 100 / 100
            .Text = "Relatório de Grupos"
            .ShowDialog()
        End With

        Rel.Dispose()
        imp.Dispose()

    End Sub

    ''' <summary>
    ''' Handles one page. The header is drawn on every page, the query runs only on the first page
    ''' of a run, and HasMorePages is set from the state that LoopGrupo leaves behind.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As PrintPageEventArgs)

        ' Must be set before any ImprimeTexto call, because ImprimeTexto draws on lE.Graphics.
        lE = Rel

        Dim myHeight As Single
        Dim X As Single = Rel.MarginBounds.Left
        myHeight = FontTitulo.GetHeight(Rel.Graphics)
        Dim sTitulo As String
        Dim Y As Single

        With Rel.Graphics

            ' Switches the page to millimetres, which all the margin and offset values assume.
            .PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3

            ' -------------------------------------------------
            ' Inicializa
            ' -------------------------------------------------
            Y = lMargemS + 3
            X = lMargemE + 3

            ' Also increments lPagina and moves lLinha back to 15.
            ImprimeCabecalho(Rel)

            'Imprime Grupos
            If lInicioImpGrupo = False Then

                lInicioImpGrupo = True

                sTitulo = ""
                sTitulo = sTitulo & "SELECT Codigo, Nome, [CST de Entrada], [CFOP de Entrada], [CST de Saida], [CFOP de Saida], "
                sTitulo = sTitulo & "[CST COFINS Entrada], [Aliquota COFINS], [CST PIS Entrada], [Aliquota PIS], "
                sTitulo = sTitulo & "[CST COFINS Saida], [CST PIS Saida]"
                sTitulo = sTitulo & "  FROM Grupo"

                ' A specific group filters the query by the code found by name. If the name is not
                ' found, a message is shown and the query stays unfiltered, so all groups are
                ' printed.
                If cboGrupo.SelectedIndex > 0 Then
                    If Grupo.LocalizarNome(cboGrupo.Text) Then
                        sTitulo = sTitulo & " WHERE Codigo = " & CStr(Grupo.Codigo)
                    Else
                        MessageBox.Show("Não foi possível encontrar o Grupo: " + cboGrupo.Text + ".", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                End If

                sTitulo = sTitulo & " ORDER BY Nome"

                dsTabela = Grupo.MontaDS(sTitulo)

                dataView = dsTabela.Tables(0).DefaultView

            End If

            'Versão 2.0
            If lFimImpGrupo = False Then
                LoopGrupo(Rel)
            End If

            ' Defaults to the last page. It is only turned back on when LoopGrupo stopped early at
            ' a page break.
            Rel.HasMorePages = False

            ' Once everything is printed, the state is cleared. Printing again from the preview
            ' therefore starts over from page 1 and reruns the query.
            If lFimImpGrupo = True And lContinuaImprimir = False Then
                ZeraVariaveis()
            End If

            If lContinuaImprimir = True Then
                Rel.HasMorePages = True
            End If

            lE = Rel

        End With

    End Sub

    ''' <summary>
    ''' Setting lIndexGrupo to -1 makes LoopGrupo begin at row 0. Clearing lInicioImpGrupo forces
    ''' the query to run again on the next first page.
    ''' </summary>
    Private Sub ZeraVariaveis()

        lInicioImpGrupo = False
        lFimImpGrupo = False
        lIndexGrupo = -1
        lContinuaImprimir = False
        lPagina = 0

    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        ' Logs the chosen date and group before opening the preview. Nothing is printed if
        ' validation fails.
        If ValidaCampos() Then
            'Grava Auditoria
            GravaAuditoria(1, Me.Name, 6, "Data: " & txtDataEmissao.Text & _
                            " Grupo: " & cboGrupo.Text)

            Relatorio()

        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the print button and is swallowed, so the combo does not receive it.
    ''' </summary>
    Private Sub cboGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrupo.KeyPress

        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter

        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        ' The field is unmasked on entry and its first four characters are selected for
        ' overwriting. txtDataEmissao_Leave masks it again.
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves focus to the group combo. The key is swallowed whenever KeyAscii is 0 after
    ''' ValidaInteiro has handled it.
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

    ''' <summary>
    ''' The date is masked again on exit so that it displays formatted. ValidaCampos checks the
    ''' masked text with IsDate.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave

        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)

    End Sub

End Class
