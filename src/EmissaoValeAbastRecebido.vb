' Builds and previews a printed list of received fuel vouchers for a date range and a shift range,
' for all employees or for one. The print button checks the inputs and loads the voucher rows into
' the shared dataView, sorted by the chosen date column. It then resets the pagination state and
' opens a print preview. Each PrintPage event runs LoopRelatorio, which draws the header, then the
' rows through LoopDados and ImprimeDados, then the grand total. Between pages it keeps its place
' in form-level fields such as lIndexDados, lLinha, lImprimeDados, lImprimeTotal and lMaisPagina.
' All drawing is in millimetres, and every text goes through ImprimeTexto, which reads the current
' page's graphics from lE.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing
Imports System.Drawing

Public Class EmissaoValeAbastRecebido
    Inherits System.Windows.Forms.Form

    Dim lFlagCadastro As Short
    Dim lSQl As String
    ''' <summary>
    ''' Holds the arguments of the page being drawn. ImprimeTexto takes its Graphics from here, so
    ''' LoopRelatorio must set it before any text is drawn.
    ''' </summary>
    Dim lE As PrintPageEventArgs
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 8)
    Dim FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)
    ''' <summary>
    ''' Top offset in millimetres, added to every vertical position. lMargemE below is the left
    ''' offset, added to every horizontal one.
    ''' </summary>
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 5 'MARGEM EXTERNA
    Dim lAltura As Single = 285
    ''' <summary>
    ''' Width in millimetres of every box. Starting at lMargemE, each row runs from x = 5 to x =
    ''' 202.
    ''' </summary>
    Dim lLargura As Single = 197
    ''' <summary>
    ''' Vertical cursor in millimetres below lMargemS. The header resets it to 15, and each printed
    ''' row moves it down.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    Dim lPagina As Short
    Dim lInicioImpDados As Boolean
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Index in dataView of the last row printed. It is -1 before the first page, so the row loop
    ''' starts at 0; each later page resumes at the next index.
    ''' </summary>
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    ''' <summary>
    ''' Set when another page must follow. LoopRelatorio copies it into HasMorePages.
    ''' </summary>
    Dim lMaisPagina As Boolean
    ''' <summary>
    ''' Stays True while rows remain to be printed. LoopDados clears it once the last row has been
    ''' drawn.
    ''' </summary>
    Dim lImprimeDados As Boolean
    ''' <summary>
    ''' Set when the rows end too low on the page for the total. The next page then prints only the
    ''' header and the total.
    ''' </summary>
    Dim lImprimeTotal As Boolean
    Dim lTipoData As String
    Dim lCodigoFuncionario As Short
    Dim lTotCodigoFuncionario As Short
    Dim lTotalQuantidade As Integer 'QUANTIDADE ACUMULADA NO TOTAL DO PERIODO
    Dim lTotal As Decimal 'VALOR ACUMULADO

    ''' <summary>
    ''' Shared by two uses: PreencheCboFuncionario fills it with the employee list, and the report
    ''' query replaces it before printing. The print loop reads rows from it by index.
    ''' </summary>
    Dim dataView As DataView = New DataView
    Dim Funcionario As New CadastroDLL.cFuncionario

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' On load, writes an audit entry and fills both groups of combos. It sets the emission date to
    ''' now and both ends of the reference range to today, all masked with fMascaraData.
    ''' </summary>
    Private Sub EmissaoValeAbastRecebido_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")
        Call PreencheCboFuncionario()
        Call PreencheCboPeriodo()
        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(CDate(Now))
        txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(Today.Date)
        txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(Today.Date)

        btnImprimir.Focus()

    End Sub

    Private Sub EmissaoValeAbastRecebido_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Call Finaliza()

    End Sub

    ''' <summary>
    ''' Writes the audit entry for closing the form. It is called from the Closed handler.
    ''' </summary>
    Private Sub Finaliza()

        Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' Draws the 15 mm header box at the top margin. It sets lLinha to 15 so the column captions
    ''' start right below the box. Its three text lines sit at 5, 10 and 15 mm below the top margin.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        With e.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15
        End With

        Call ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        Call ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        Call ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        Call ImprimeTexto("RELAÇÃO DE VALE ABASTECIMENTO RECEBIDO", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        ' The page counter goes up on each header, so after ZeraVariaveis the first page prints
        ' "PÁGINA: 001" and the second "PÁGINA: 002".
        lPagina += 1
        Call ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        Call ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " A " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
        Call ImprimeTexto("FUNCIONÁRIO: " & cboFuncionario.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")

    End Sub

    ''' <summary>
    ''' Draws one 5 mm data row at lLinha, or the 10 mm two-line caption block when pImpCab is True.
    ''' The vertical separators sit at the same x offsets as the column bounds given to
    ''' ImprimeTexto. pI is the dataView row to print, or -1 to print a subtotal label instead. It
    ''' always leaves lLinha just below what it drew.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)

        ' This local shadows the field of the same name. The height is 5 mm for a row and 10 mm
        ' for the caption block.
        Dim lAltura As Decimal = 5

        If pImpCab = True Then lAltura = 10
        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 20, lMargemS + lLinha, lMargemE + 20, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 25, lMargemS + lLinha, lMargemE + 25, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 45, lMargemS + lLinha, lMargemE + 45, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 50, lMargemS + lLinha, lMargemE + 50, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 65, lMargemS + lLinha, lMargemE + 65, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 85, lMargemS + lLinha, lMargemE + 85, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 115, lMargemS + lLinha, lMargemE + 115, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 155, lMargemS + lLinha, lMargemE + 155, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 180, lMargemS + lLinha, lMargemE + 180, lMargemS + lLinha + lAltura)

            If pImpCab = True Then
                Call ImprimeTexto("DATA", FontDados, lMargemE, lMargemE + 20, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("P.", FontDados, lMargemE + 20, lMargemE + 25, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("DATA", FontDados, lMargemE + 25, lMargemE + 45, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("P.", FontDados, lMargemE + 45, lMargemE + 50, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("NÚMERO", FontDados, lMargemE + 50, lMargemE + 65, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("VALOR", FontDados, lMargemE + 65, lMargemE + 85, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("FUNCIONÁRIO", FontDados, lMargemE + 85, lMargemE + 115, lMargemS + lLinha + 5, "E")
                Call ImprimeTexto("NOMINAL A", FontDados, lMargemE + 115, lMargemE + 155, lMargemS + lLinha + 5, "E")
                Call ImprimeTexto("VEÍCULO", FontDados, lMargemE + 155, lMargemE + 180, lMargemS + lLinha + 5, "E")
                Call ImprimeTexto("PLACA", FontDados, lMargemE + 180, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

                ' Moves down for the second caption line. Together with the step at the end, this
                ' advances lLinha by 10, matching the 10 mm box drawn above.
                lLinha += 5
                Call ImprimeTexto("EMISSÃO", FontDados, lMargemE, lMargemE + 20, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("EM", FontDados, lMargemE + 20, lMargemE + 25, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("RECEB.", FontDados, lMargemE + 25, lMargemE + 45, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("RC", FontDados, lMargemE + 45, lMargemE + 50, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("DO VALE", FontDados, lMargemE + 50, lMargemE + 65, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("DO VALE", FontDados, lMargemE + 65, lMargemE + 85, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto("RESPONSÁVEL", FontDados, lMargemE + 85, lMargemE + 115, lMargemS + lLinha + 5, "E")
                Call ImprimeTexto(" ", FontDados, lMargemE + 115, lMargemE + 155, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto(" ", FontDados, lMargemE + 155, lMargemE + 180, lMargemS + lLinha + 5, "C")
                Call ImprimeTexto(" ", FontDados, lMargemE + 180, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            Else
                Dim lNome As String

                If pI = -1 Then
                    Call ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE, lMargemE + 57, lMargemS + lLinha + 5, "D")
                Else
                    ' The employee name is looked up for each row from the code stored in that
                    ' row. A code with no match prints a placeholder instead of a name.
                    If Funcionario.LocalizarCodigo(gEmpresa, dataView.Item(pI).Item("Codigo do Funcionario")) Then
                        lNome = Funcionario.Nome
                    Else
                        lNome = "** NÃO CADASTRADO **"
                    End If

                    Call ImprimeTexto(sgp_variaveis_globais.fMascaraData(dataView.Item(pI).Item("Data")), FontDados, lMargemE, lMargemE + 20, lMargemS + lLinha + 5, "C")
                    Call ImprimeTexto(dataView.Item(pI).Item("Periodo"), FontDados, lMargemE + 20, lMargemE + 25, lMargemS + lLinha + 5, "C")
                    Call ImprimeTexto(sgp_variaveis_globais.fMascaraData(dataView.Item(pI).Item("Data do Recebimento")), FontDados, lMargemE + 25, lMargemE + 45, lMargemS + lLinha + 5, "C")
                    Call ImprimeTexto(dataView.Item(pI).Item("Periodo do Recebimento"), FontDados, lMargemE + 45, lMargemE + 50, lMargemS + lLinha + 5, "C")
                    ' The number prints with no decimals and the value with two; both are
                    ' right-aligned in their columns.
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Numero"), 0), FontDados, lMargemE + 50, lMargemE + 65, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(FormatNumber(dataView.Item(pI).Item("Valor"), 2), FontDados, lMargemE + 65, lMargemE + 85, lMargemS + lLinha + 5, "D")
                    Call ImprimeTexto(lNome, FontDados, lMargemE + 85, lMargemE + 115, lMargemS + lLinha + 5, "E")
                    Call ImprimeTexto(dataView.Item(pI).Item("Nominal a"), FontDados, lMargemE + 115, lMargemE + 155, lMargemS + lLinha + 5, "E")
                    Call ImprimeTexto(dataView.Item(pI).Item("Veiculo da Origem"), FontDados, lMargemE + 155, lMargemE + 180, lMargemS + lLinha + 5, "E")
                    Call ImprimeTexto(dataView.Item(pI).Item("Placa da Origem"), FontDados, lMargemE + 180, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
                End If
            End If
            lLinha += 5
        End With

    End Sub

    ''' <summary>
    ''' Places text in a box spanning pXI to pXF horizontally, whose bottom lies just below pYF. The
    ''' box starts one font height plus 0.3 mm above pYF, and the text is centred vertically in it.
    ''' Font heights come from lE.Graphics, in millimetres once LoopRelatorio has set the page unit.
    ''' For example, pXI 55 and pXF 70 give a 15 mm wide box.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)

        Dim lStringFormat As New StringFormat
        Dim lTextArea As New RectangleF

        lTextArea.X = pXI
        lTextArea.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        ' pYF - (pYF - h) reduces to h, so the box height is the font height plus 0.5 mm.
        lTextArea.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lTextArea.Width = pXF - pXI

        ' "C" centres the text, "E" aligns it left and "D" aligns it right. Any other code keeps
        ' the StringFormat default, Near.
        Select Case pPosicao
            Case "C"
                lStringFormat.Alignment = StringAlignment.Center
            Case "E"
                lStringFormat.Alignment = StringAlignment.Near
            Case "D"
                lStringFormat.Alignment = StringAlignment.Far
        End Select

        lStringFormat.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lTextArea, lStringFormat)

    End Sub

    ''' <summary>
    ''' Draws the single 5 mm grand-total row: the count of printed rows and the sum of their
    ''' values, as accumulated by LoopDados. Clearing lMaisPagina makes this page the last one.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As PrintPageEventArgs)

        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 25, lMargemS + lLinha, lMargemE + 25, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 50, lMargemS + lLinha, lMargemE + 50, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 65, lMargemS + lLinha, lMargemE + 65, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 85, lMargemS + lLinha, lMargemE + 85, lMargemS + lLinha + 5)
            Call ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE, lMargemE + 25, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 25, lMargemE + 50, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotalQuantidade, 0), FontDadosNegrito, lMargemE + 50, lMargemE + 65, lMargemS + lLinha + 5, "D")
            Call ImprimeTexto(FormatNumber(lTotal, 2), FontDadosNegrito, lMargemE + 65, lMargemE + 85, lMargemS + lLinha + 5, "D")
            lLinha += 5
        End With

        lMaisPagina = False

    End Sub

    ''' <summary>
    ''' Prints the column captions, then the rows from lIndexDados + 1 onward, adding each row to
    ''' the count and value totals. If a row leaves lLinha past 255 mm and rows remain, it asks for
    ''' another page and returns without the total. Trace: the header leaves lLinha at 15 and the
    ''' captions at 25, and each row adds 5. The 47th row therefore reaches 260 and breaks the page,
    ''' and the next page reprints header and captions and continues at the 48th row.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As PrintPageEventArgs)

        If lImprimeDados Then
            ImprimeDados(Rel, True, 0)
            For lI As Short = lIndexDados + 1 To dataView.Count - 1
                lIndexDados = lI
                ImprimeDados(Rel, False, lI)
                lTotalQuantidade += 1
                lTotal += dataView.Item(lI).Item("Valor")

                If lLinha > 255 Then
                    If lIndexDados < dataView.Count - 1 Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next
            ' Cleared only once the last row has been reached, so later pages skip the row loop.
            If lIndexDados = dataView.Count - 1 Then lImprimeDados = False
        End If

        ' The total goes on this page only while lLinha is at most 255; otherwise it is deferred.
        ' For example, with exactly 47 rows the last one reaches 260, so a second page holds just
        ' the header and the total.
        If lLinha > 255 Then
            lMaisPagina = True
            lImprimeTotal = True
        Else
            ImprimeTotal(Rel)
        End If

    End Sub

    ''' <summary>
    ''' PrintPage handler, called once per page by the PrintDocument. The order matters. lE is set
    ''' first because ImprimeTexto needs it, and the page unit is switched to millimetres before any
    ''' drawing. Then come the header, any deferred total and the rows.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As PrintPageEventArgs)

        Dim lAlturaImp As Single
        lE = Rel
        Dim lX As Single = Rel.MarginBounds.Left
        lAlturaImp = FontTitulo.GetHeight(Rel.Graphics)

        Dim lGraphics As Graphics = Rel.Graphics
        lGraphics.PageUnit = GraphicsUnit.Millimeter

        With lPenaDesenho
            .Width = 0.3
        End With
        Dim lY As Single = lMargemS + 3
        lX = lMargemE + 3

        ImprimeCabecalho(Rel)

        If lImprimeTotal Then
            ImprimeTotal(Rel)
        End If

        If lImprimeDados Then
            LoopDados(Rel)
        End If

        Rel.HasMorePages = False

        If lFimImpDados And Not lContinuaDados Then ZeraVariaveis()

        ' HasMorePages follows lMaisPagina, as left by LoopDados or ImprimeTotal.
        Rel.HasMorePages = lMaisPagina

        ' After the last page, the row index, page counter and totals go back to their starting
        ' values. Printing from the preview, which renders the document again, then begins at row
        ' 0 and page 001 with zeroed totals.
        If Not lMaisPagina Then ZeraVariaveis()
        lE = Rel

    End Sub

    Private Sub PreencheCboFuncionario()

        cboFuncionario.Items.Clear()
        cboFuncionario.Items.Add(New Compatibility.VB6.ListBoxItem("Todos os Funcionários", 0))

        dataView = Funcionario.MontaDS("SELECT Codigo, Nome " & _
                           "FROM Funcionario " & _
                           "WHERE Empresa = " & gEmpresa & _
                           " ORDER BY Nome").Tables(0).DefaultView

        For lI As Short = 0 To dataView.Count - 1
            cboFuncionario.Items.Add(New Compatibility.VB6.ListBoxItem(dataView.Item(lI).Item("Nome"), dataView.Item(lI).Item("Codigo")))
        Next
        cboFuncionario.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Both shift lists hold 1 to 5 in ascending order at indices 0 to 4, which lets ValidaCampos
    ''' compare shifts by index. The defaults, 1 and 5, cover every shift.
    ''' </summary>
    Private Sub PreencheCboPeriodo()

        cboPeriodoInicial.Items.Clear()
        cboPeriodoFinal.Items.Clear()

        For lI As Short = 1 To 5
            cboPeriodoInicial.Items.Add(New Compatibility.VB6.ListBoxItem(lI, lI))
            cboPeriodoFinal.Items.Add(New Compatibility.VB6.ListBoxItem(lI, lI))
        Next

        cboPeriodoInicial.SelectedIndex = 0
        cboPeriodoFinal.SelectedIndex = 4

    End Sub

    ''' <summary>
    ''' Attaches LoopRelatorio to PrintPage and shows a maximized preview at 100% zoom. ShowDialog
    ''' blocks until the preview closes; then the dialog and the document are disposed.
    ''' </summary>
    Private Sub Relatorio()

        Dim Preview As PrintPreviewDialog
        Dim PrintDoc As New PrintDocument

        AddHandler PrintDoc.PrintPage, AddressOf LoopRelatorio
        Preview = New PrintPreviewDialog
        With Preview
            .Document = PrintDoc
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "RELAÇÃO DE VALE ABASTECIMENTO RECEBIDO"
            .ShowDialog()
        End With
        Preview.Dispose()
        PrintDoc.Dispose()

    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, showing a message and
    ''' focusing that field. It returns True only when every check passes. Equal start and end dates
    ''' are accepted; only a start later than the end is rejected.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        ElseIf Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um funcionário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()
        ElseIf cboPeriodoInicial.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoInicial.Focus()
        ElseIf cboPeriodoFinal.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período final.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
        ElseIf cboPeriodoFinal.SelectedIndex < cboPeriodoInicial.SelectedIndex Then
            MessageBox.Show("O período final não pode ser menor que o inicial.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodoFinal.Focus()
        Else
            ValidaCampos = True
        End If

    End Function

    ''' <summary>
    ''' Puts the pagination state back to the first page: row index -1 so printing starts at row 0,
    ''' rows pending, no deferred total, page counter 0 and zero totals. It is called before the
    ''' preview opens and after the last page.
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
        lTotalQuantidade = 0
        lTotal = 0
        lTotCodigoFuncionario = 0

    End Sub

    ''' <summary>
    ''' Validates the fields, writes an audit entry with the chosen filters, builds the query and
    ''' opens the report only if the query returns rows.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        If ValidaCampos() Then
            Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text & " Func: " & cboFuncionario.Text)
            lCodigoFuncionario = 0
            If Funcionario.LocalizarNome(gEmpresa, cboFuncionario.Text) Then
                lCodigoFuncionario = Funcionario.Codigo
            End If

            Dim lDatabase As String
            Dim lPeriodoBase As String

            ' The radio button chooses whether the date and shift filters, and the ordering, use
            ' the issue columns or the receipt columns. Column names containing spaces need
            ' brackets.
            If rbtDataEmissao.Checked Then
                lDatabase = "Data"
                lPeriodoBase = "Periodo"
                lTipoData = "EMISSÃO"
            Else
                lDatabase = "[Data do Recebimento]"
                lPeriodoBase = "[Periodo do Recebimento]"
                lTipoData = "RECEBIMENTO"
            End If

            lInicioImpDados = True

            lSQl = "SELECT Data, Periodo, [Numero], [Data do Recebimento], "
            lSQl = lSQl & "[Periodo do Recebimento], Valor, [Codigo do Funcionario], "
            lSQl = lSQl & "[Nominal a], [Veiculo da Origem], [Placa da Origem]"
            lSQl = lSQl & "  FROM Movimento_Vale_Abastecimento_Recebido"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
            lSQl = lSQl & "   AND " & lDatabase & " >= " & sgp_variaveis_globais.preparaData(CDate(txtDataInicial.Text))
            lSQl = lSQl & "   AND " & lDatabase & " <= " & sgp_variaveis_globais.preparaData(CDate(txtDataFinal.Text))
            If lCodigoFuncionario > 0 Then
                lSQl = lSQl & "   AND [Codigo do Funcionario] = " & lCodigoFuncionario
            End If
            ' The shift filter uses the shift column that matches the chosen date.
            ' Shifts are single digits 1 to 5, so comparing them as text gives the same order as
            ' comparing numbers.
            lSQl = lSQl & "   AND " & lPeriodoBase & " >= " & sgp_variaveis_globais.preparaTexto(cboPeriodoInicial.Text)
            lSQl = lSQl & "   AND " & lPeriodoBase & " <= " & sgp_variaveis_globais.preparaTexto(cboPeriodoFinal.Text)
            ' Rows come sorted by the chosen date and then by employee code, which is the order in
            ' which they are printed.
            lSQl = lSQl & " ORDER BY " & lDatabase & ", [Codigo do Funcionario]"

            ' Replaces the employee list held in dataView with the report rows.
            dataView = Funcionario.MontaDS(lSQl).Tables(0).DefaultView

            If dataView.Count > 0 Then
                ' The reset happens just before the preview opens, so the first PrintPage starts
                ' from row 0 with zero totals.
                ZeraVariaveis()
                Call Relatorio()
            Else
                MessageBox.Show("Não existe vale abastecimento recebido no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the print button and is marked handled, so the combo does not act on
    ''' it.
    ''' </summary>
    Private Sub cboCartao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Enter moves focus on to the final shift; the next handler sends it from there to the print
    ''' button.
    ''' </summary>
    Private Sub cboPeriodoInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoInicial.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoFinal.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub cboPeriodoFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoFinal.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    '##################################################

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter

        ' On entering, the mask is removed and the first four characters are selected, so typing
        ' replaces them. Leaving the field reapplies fMascaraData.
        txtDataEmissao.Text = sgp_variaveis_globais.fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves through the date fields in order: emission, initial, final, then the initial
    ''' shift. Each key code is passed to ValidaInteiro. If the code ends at zero, the key is marked
    ''' handled and is not inserted.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave

        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(txtDataEmissao.Text)

    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter

        ' Removes the mask on entering, in the same way as the emission date field.
        txtDataInicial.Text = sgp_variaveis_globais.fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves focus to the final date; other keys are filtered as in the emission date field.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If

        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave

        txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(txtDataInicial.Text)

    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter

        txtDataFinal.Text = sgp_variaveis_globais.fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves focus to the initial shift combo; other keys are filtered as in the emission
    ''' date field.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoInicial.Focus()
        End If

        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Leaving the field reapplies the date mask.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave

        txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(txtDataFinal.Text)

    End Sub

End Class
