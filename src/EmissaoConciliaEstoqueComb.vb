' Builds and previews a printed fuel stock reconciliation for a date range, one row per fuel of
' the current company, followed by a second table of closing measurements and last-day sales.
' Clicking the print button validates the dates, loads the fuel list into dvCombustivel, resets
' the shared counters and opens a print preview whose PrintPage handler draws everything on a
' single page. Drawing helpers share state through fields: lE supplies the Graphics to
' ImprimeTexto, lLinha is a vertical cursor each helper reads and advances, and the lTotal fields
' accumulate per-row values for the totals row. Helpers must run in the order header, header row,
' data rows, totals, second table, because each one starts where the previous left lLinha.
Imports System.Drawing.Printing

Partial Public Class EmissaoConciliaEstoqueComb
    Inherits System.Windows.Forms.Form

    Dim lFlagCadastro As Int16
    Dim lSQl As String
    ''' <summary>
    ''' Page event arguments of the page being drawn; ImprimeTexto takes its Graphics from here, so
    ''' it must be set before any text is printed.
    ''' </summary>
    Dim lE As PrintPageEventArgs
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontMenor As New Font("Verdana", 8)
    Dim FontMenorNegrito As New Font("Verdana", 8, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 9)

    ''' <summary>
    ''' Top and left margins, page height and usable width, all in millimetres because LoopRelatorio
    ''' switches the page unit before drawing.
    ''' </summary>
    Dim lMargemS As Single = 10
    Dim lMargemE As Single = 2
    Dim lAltura As Single = 295
    Dim lLargura As Single = 197

    ''' <summary>
    ''' Vertical cursor measured down from lMargemS; ImprimeCabecalho sets it to 15 and every row
    ''' helper adds its own height after drawing.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)
    Dim lPagina As Int16
    ''' <summary>
    ''' Position in dvCombustivel of the row being printed; ZeraVariaveis sets it to -1 so the data
    ''' loop starts at row 0.
    ''' </summary>
    Dim lIndexDados As Int16

    ''' <summary>
    ''' Running sums of the data rows, read by ImprimeTotal and cleared by ZeraVariaveis between
    ''' renderings.
    ''' </summary>
    Dim lTotalInicial As Decimal
    Dim lTotalEntrada As Decimal
    Dim lTotalVenda As Decimal
    Dim lTotalAfericao As Decimal
    Dim lTotalEscritural As Decimal
    Dim lTotalFechamento As Decimal

    Dim dsTabela As New System.Data.DataSet
    Dim dvCombustivel As New DataView

    ''' <summary>
    ''' Data access objects whose table names are chosen in the Load handler according to the user
    ''' name.
    ''' </summary>
    Dim EntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Dim MedicaoCombustivel As New CadastroDLL.cMedicaoCombustivel
    Dim MovimentoAfericao As New CadastroDLL.cMovimentoAfericao
    Dim MovimentoBomba As New CadastroDLL.cMovimentoBomba
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub EmissaoConciliaEstoqueComb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lDataInicial As String

        ' Records an audit entry on opening; Finaliza records another, with a different code, when
        ' the form closes.
        GravaAuditoria(1, Me.Name, 1, "")

        ' When the logged user name is exactly "L.M.C.", all four data objects read the tables
        ' with the _LMC suffix; any other user reads the plain tables.
        If gNomeUsuario = "L.M.C." Then
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel_LMC"
            MedicaoCombustivel.NomeTabela = "MedicaoCombustivelLMC"
            MovimentoAfericao.NomeTabela = "Movimento_Afericao_LMC"
            MovimentoBomba.NomeTabela = "Movimento_Bomba_LMC"
        Else
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel"
            MedicaoCombustivel.NomeTabela = "MedicaoCombustivel"
            MovimentoAfericao.NomeTabela = "Movimento_Afericao"
            MovimentoBomba.NomeTabela = "Movimento_Bomba"
        End If

        txtDataEmissao.Text = fMascaraData(Now)
        ' Default range ends yesterday; the start is yesterday's masked text with its first two
        ' characters overwritten by "01", then masked again.
        lDataInicial = fMascaraData(Today.Date.AddDays(-1))
        Mid(lDataInicial, 1, 2) = "01"
        txtDataInicial.Text = fMascaraData(lDataInicial)
        txtDataFinal.Text = fMascaraData(Today.Date.AddDays(-1))

        btnImprimir.Focus()
    End Sub
    Private Sub EmissaoConciliaEstoqueComb_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    Private Function ValidaCampos() As Boolean
        ' Checks run in order and stop at the first failure, focusing the offending box; equal
        ' start and end dates pass.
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
        If DateTime.Compare(CDate(txtDataInicial.Text), CDate(txtDataFinal.Text)) > 0 Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        ValidaCampos = True
    End Function
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim lEsp As New StringFormat
        Dim lRectangle As New RectangleF

        lRectangle.X = pXI
        ' The box spans from 0.3 above the text height over pYF down to 0.2 below it, since the
        ' height reduces to font height plus 0.5; with a 3.5 mm font and pYF 25 the box runs from
        ' 21.2 to 25.2, and the text is centred vertically in it.
        lRectangle.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lRectangle.Height = (pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5)
        lRectangle.Width = pXF - pXI

        ' "C", "E" and "D" give centre, left and right; any other letter leaves the StringFormat
        ' default of left alignment.
        Select Case pPosicao
            Case "C"
                lEsp.Alignment = StringAlignment.Center
            Case "E"
                lEsp.Alignment = StringAlignment.Near
            Case "D"
                lEsp.Alignment = StringAlignment.Far
        End Select
        lEsp.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lRectangle, lEsp)

    End Sub
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            ' Header frame is 15 mm tall, and lLinha is set to 15 so the column header row starts
            ' just below it.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
            lLinha = 15

            'Linha 1
            ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
            ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
            ImprimeTexto(txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

            'Linha 2
            ImprimeTexto("CONCILIAÇÃO DE ESTOQUE DE COMBUSTÍVEIS", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
            ' The page counter is incremented each time the header is drawn; ZeraVariaveis puts it
            ' back to 0 so every rendering shows page 001.
            lPagina = lPagina + 1
            ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

            'Linha 3
            ImprimeTexto("REFERÊNCIA: " & txtDataInicial.Text & " À " & txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")

        End With
    End Sub
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lIndex2 As Int16

        ' Draws the two-line column header first, then every fuel from lIndexDados + 1 onward;
        ' this relies on lIndexDados being -1 on entry, otherwise the first fuel would be skipped.
        ImprimeDados(Rel, True)

        For lIndex2 = lIndexDados + 1 To dvCombustivel.Count - 1
            lIndexDados = lIndex2

            ImprimeDados(Rel, False)

        Next
        ' Both totals blocks follow the last row on the same page, since LoopRelatorio never
        ' requests another page.
        ImprimeTotal(Rel)
        ImprimeTotal2(Rel)
    End Sub
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pCabecalho As Boolean)
        Dim lMedicao As Decimal
        Dim lEntrada As Decimal
        Dim lVenda As Decimal
        Dim lAfericao As Decimal
        Dim lEscritural As Decimal
        Dim lFechamento As Decimal
        ' Local row height that hides the page-height field: 5 mm for a data row, 10 mm when the
        ' two-line column header is drawn.
        Dim lAltura As Decimal = 5
        Dim lPercentual As Decimal
        Dim lData As Date

        With Rel.Graphics
            If pCabecalho Then
                lAltura = 10
                'Primeira Linha
                ImprimeTexto("Combustível", FontMenor, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
                ImprimeTexto("Estoque", FontMenor, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Entrada", FontMenor, lMargemE + 60, lMargemE + 87, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Vendas", FontMenor, lMargemE + 87, lMargemE + 114, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Aferição", FontMenor, lMargemE + 114, lMargemE + 127, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Estoque", FontMenor, lMargemE + 127, lMargemE + 147, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Estoque", FontMenor, lMargemE + 147, lMargemE + 167, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Perdas", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "C")
                ImprimeTexto("Perc.", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

                'Segunda Linha
                ImprimeTexto("Inicial", FontMenor, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 10, "C")
                ImprimeTexto("Escritural", FontMenor, lMargemE + 127, lMargemE + 147, lMargemS + lLinha + 10, "C")
                ImprimeTexto("Fechamento", FontMenor, lMargemE + 147, lMargemE + 167, lMargemS + lLinha + 10, "C")
                ImprimeTexto("Sobras", FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 10, "C")
                ImprimeTexto("Dif.", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 10, "C")

            Else
                ' Opening stock is the measurement on the start date and closing stock the
                ' measurement on the day after the end date; entries, calibration quantities and
                ' sales are summed over the whole range.
                lMedicao = MedicaoCombustivel.TotalCombustivel(gEmpresa, dvCombustivel.Item(lIndexDados)("Codigo"), CDate(txtDataInicial.Text))
                lFechamento = MedicaoCombustivel.TotalCombustivel(gEmpresa, dvCombustivel.Item(lIndexDados)("Codigo"), CDate(txtDataFinal.Text).AddDays(1))
                lEntrada = EntradaCombustivel.TotalQuantidade(gEmpresa, dvCombustivel.Item(lIndexDados)("Codigo"), CDate(txtDataInicial.Text), CDate(txtDataFinal.Text))
                lAfericao = MovimentoAfericao.TotalQtdData(gEmpresa, dvCombustivel.Item(lIndexDados)("Codigo"), CDate(txtDataInicial.Text), CDate(txtDataFinal.Text), 1, 9)
                lVenda = MovimentoBomba.TotalQuantidadeVendaData(gEmpresa, dvCombustivel.Item(lIndexDados)("Codigo"), CDate(txtDataInicial.Text), CDate(txtDataFinal.Text))

                ' Book stock is opening plus entries plus calibration minus sales; the difference
                ' is measured closing minus book stock, negative for a loss. Example: opening
                ' 1000, entries 5000, calibration 20, sales 5900 gives book 120; closing 100 gives
                ' -20.
                lEscritural = (lMedicao + lEntrada + lAfericao) - lVenda
                lPercentual = lFechamento - lEscritural

                ' Each row's values feed the totals that ImprimeTotal prints after the loop.
                lTotalInicial += lMedicao
                lTotalEntrada += lEntrada
                lTotalVenda += lVenda
                lTotalEscritural += lEscritural
                lTotalFechamento += lFechamento
                lTotalAfericao += lAfericao

                ImprimeTexto(dvCombustivel.Item(lIndexDados)("Nome"), FontMenor, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
                ImprimeTexto(FormatNumber(lMedicao, 2), FontMenor, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lEntrada, 2), FontMenor, lMargemE + 60, lMargemE + 87, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lVenda, 2), FontMenor, lMargemE + 87, lMargemE + 114, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lAfericao, 2), FontMenor, lMargemE + 114, lMargemE + 127, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lEscritural, 2), FontMenor, lMargemE + 127, lMargemE + 147, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lFechamento, 2), FontMenor, lMargemE + 147, lMargemE + 167, lMargemS + lLinha + 5, "D")
                ' lPercentual still holds the difference at this point and is printed in the
                ' losses/surplus column before being turned into a percentage.
                ImprimeTexto(FormatNumber(lPercentual, 2), FontMenor, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")

                ' Percentage is relative to opening plus entries; in the example above -20 × 100 /
                ' 6000 prints -0.33%. A zero or negative base prints 0.
                If (lMedicao + lEntrada) > 0 Then
                    lPercentual = lPercentual * 100 / (lMedicao + lEntrada)
                Else
                    lPercentual = 0
                End If
                ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenor, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
            End If

            ' Frame and column separators use the same x offsets as the header texts and
            ' ImprimeTotal, so moving a column means changing all three places.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 40, lMargemS + lLinha, lMargemE + 40, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 87, lMargemS + lLinha, lMargemE + 87, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 114, lMargemS + lLinha, lMargemE + 114, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 127, lMargemS + lLinha, lMargemE + 127, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 147, lMargemS + lLinha, lMargemE + 147, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 167, lMargemS + lLinha, lMargemE + 167, lMargemS + lLinha + lAltura)
            .DrawLine(lPenaDesenho, lMargemE + 182, lMargemS + lLinha, lMargemE + 182, lMargemS + lLinha + lAltura)

            ' Advances the cursor by one 5 mm row, or 10 mm after the two-line header, so the next
            ' row starts below this one.
            lLinha = lLinha + 5
            If pCabecalho Then
                lLinha = lLinha + 5
            End If
        End With
    End Sub
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lPercentual As Decimal

        With Rel.Graphics
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            .DrawLine(lPenaDesenho, lMargemE + 40, lMargemS + lLinha, lMargemE + 40, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 87, lMargemS + lLinha, lMargemE + 87, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 114, lMargemS + lLinha, lMargemE + 114, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 127, lMargemS + lLinha, lMargemE + 127, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 147, lMargemS + lLinha, lMargemE + 147, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 167, lMargemS + lLinha, lMargemE + 167, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 182, lMargemS + lLinha, lMargemE + 182, lMargemS + lLinha + 5)

            ' Total difference is recomputed from the summed closing and book stock, which equals
            ' the sum of the row differences.
            lPercentual = lTotalFechamento - lTotalEscritural

            ImprimeTexto("TOTAL", FontMenorNegrito, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "C")
            ImprimeTexto(FormatNumber(lTotalInicial, 2), FontMenorNegrito, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalEntrada, 2), FontMenorNegrito, lMargemE + 60, lMargemE + 87, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalVenda, 2), FontMenorNegrito, lMargemE + 87, lMargemE + 114, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalAfericao, 2), FontMenorNegrito, lMargemE + 114, lMargemE + 127, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalEscritural, 2), FontMenorNegrito, lMargemE + 127, lMargemE + 147, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalFechamento, 2), FontMenorNegrito, lMargemE + 147, lMargemE + 167, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lPercentual, 2), FontMenorNegrito, lMargemE + 167, lMargemE + 182, lMargemS + lLinha + 5, "D")

            ' Unlike the rows, the totals divide whenever the base is non-zero, so a negative
            ' opening-plus-entries sum still yields a percentage here.
            If (lTotalInicial + lTotalEntrada) <> 0 Then
                lPercentual = (lPercentual * 100) / (lTotalInicial + lTotalEntrada)
            Else
                lPercentual = 0
            End If
            ImprimeTexto(FormatNumber(lPercentual, 2) & "%", FontMenorNegrito, lMargemE + 182, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
            lLinha = lLinha + 5
        End With
    End Sub
    Private Sub ImprimeTotal2(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        Dim lIndex As Integer

        Dim lMedicao As Decimal
        Dim lTotalEstoque As Decimal = 0
        Dim lTotalVenda As Decimal = 0
        Dim lInicio As Decimal
        Dim lData As Date
        With Rel.Graphics

            ' Leaves a 10 mm gap below the totals row and remembers the top of this table so the
            ' closing rectangle can be sized from it.
            lLinha = lLinha + 10
            lInicio = lLinha

            ' The title's bottom edge sits on the current cursor, and the column header row is
            ' printed in the 5 mm band below it.
            ImprimeTexto("MEDIÇÃO DE COMBUSTÍVEIS EM LITROS NO DIA " & txtDataFinal.Text, FontTitulo, lMargemE + 1, lMargemE + 160, lMargemS + lLinha, "E")
            .DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 90, lMargemS + lLinha, lMargemE + 90, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
            ImprimeTexto("Combustível", FontDados, lMargemE, lMargemE + 60, lMargemS + lLinha + 5, "E")
            ImprimeTexto("Litros", FontDados, lMargemE + 60, lMargemE + 90, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Venda Dia", FontDados, lMargemE + 90, lMargemE + 120, lMargemS + lLinha + 5, "C")
            lLinha = lLinha + 5
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)

            ' Iterates every fuel again from the start, independently of lIndexDados, querying the
            ' measurement for the day after the end date and the sales of the end date alone.
            For lIndex = 0 To dvCombustivel.Count - 1
                .DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
                .DrawLine(lPenaDesenho, lMargemE + 90, lMargemS + lLinha, lMargemE + 90, lMargemS + lLinha + 5)
                .DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
                ImprimeTexto(dvCombustivel.Item(lIndex)("Nome"), FontDados, lMargemE, lMargemE + 60, lMargemS + lLinha + 5, "E")
                ' Same measurement date as the closing stock column of the main table, so these
                ' litre figures match that column row by row.
                lMedicao = MedicaoCombustivel.TotalCombustivel(gEmpresa, dvCombustivel.Item(lIndex)("Codigo"), CDate(txtDataFinal.Text).AddDays(1))
                lTotalEstoque = lTotalEstoque + lMedicao
                ImprimeTexto(FormatNumber(lMedicao, 2), FontDados, lMargemE + 60, lMargemE + 90, lMargemS + lLinha + 5, "D")
                lMedicao = MovimentoBomba.TotalQuantidadeVendaData(gEmpresa, dvCombustivel.Item(lIndex)("Codigo"), CDate(txtDataFinal.Text), CDate(txtDataFinal.Text))
                lTotalVenda = lTotalVenda + lMedicao
                ImprimeTexto(FormatNumber(lMedicao, 2), FontDados, lMargemE + 90, lMargemE + 120, lMargemS + lLinha + 5, "D")
                lLinha = lLinha + 5
                .DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)
            Next lIndex
            .DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 90, lMargemS + lLinha, lMargemE + 90, lMargemS + lLinha + 5)
            .DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
            ImprimeTexto("TOTAL", FontTitulo, lMargemE, lMargemE + 60, lMargemS + lLinha + 5, "C")
            ImprimeTexto(FormatNumber(lTotalEstoque, 2), FontTitulo, lMargemE + 60, lMargemE + 90, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lTotalVenda, 2), FontTitulo, lMargemE + 90, lMargemE + 120, lMargemS + lLinha + 5, "D")

            lLinha = lLinha + 5
            ' Encloses the title, header, fuel rows and totals row in one frame whose height is
            ' the distance the cursor moved since lInicio.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lInicio, lLargura, lLinha - lInicio)
        End With
    End Sub
    Private Sub Relatorio()
        Dim lRel As PrintPreviewDialog
        Dim lImprimir As New PrintDocument

        ' The preview calls LoopRelatorio for each rendering, and printing from the preview
        ' renders again, which is why LoopRelatorio resets the counters when it finishes.
        AddHandler lImprimir.PrintPage, AddressOf LoopRelatorio
        lRel = New PrintPreviewDialog
        With lRel
            .Document = lImprimir
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Conciliação do Estoque de Combustível"
            ' ShowDialog blocks until the preview closes, after which the dialog and document are
            ' disposed.
            .ShowDialog()
        End With
        lRel.Dispose()
        lImprimir.Dispose()
    End Sub
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        '  ******   VARIAVEIS
        Dim lLargura As Single
        ' lLargura, lAltura and lLinha here are locals hiding the fields of the same names; the
        ' drawing helpers read only the fields, so values set on these locals do not move the
        ' layout.
        Dim lAltura As Single

        Dim lLinha As Single
        Dim lX As Single

        Dim lLeft As Single

        ' Must be set before any helper runs, since ImprimeTexto draws through lE.
        lE = Rel

        '  ******   MEDIDAS
        lLeft = Rel.MarginBounds.Left
        lLargura = FontTitulo.GetHeight(Rel.Graphics)

        '  ******   CONFIGURACOES
        With Rel.Graphics
            ' All coordinates used by the helpers are millimetres from this point on, including
            ' font heights measured on this Graphics.
            .PageUnit = GraphicsUnit.Millimeter

            lPenaDesenho.Width = 0.3
            lLinha = lMargemS + 3
            lX = lMargemE + 3

            ' ***********************   Cabecalho !!!
            ImprimeCabecalho(Rel)

            ' ***********************   Dados !!!
            LoopDados(Rel)

        End With
        ' The whole report fits one page by design of this handler; a long fuel list is drawn past
        ' the page bottom rather than continued.
        Rel.HasMorePages = False
        ' Resets index, page number and totals so the next rendering of the same document starts
        ' from the first fuel with zeroed sums.
        ZeraVariaveis()
        lE = Rel
    End Sub
    Private Sub ZeraVariaveis()
        ' -1 makes LoopDados begin at row 0.
        lIndexDados = -1
        lPagina = 0

        lTotalInicial = 0
        lTotalEntrada = 0
        lTotalVenda = 0
        lTotalAfericao = 0
        lTotalEscritural = 0
        lTotalFechamento = 0

    End Sub
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() Then
            GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & txtDataInicial.Text & " Dt.Final: " & txtDataFinal.Text)

            ' Fuels of the current company ordered by name; the view over this result drives both
            ' tables of the report.
            lSQl = "SELECT Codigo, Nome"
            lSQl = lSQl & "  FROM Combustivel"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
            lSQl = lSQl & " ORDER BY Nome"
            dsTabela = MedicaoCombustivel.MontaDS(lSQl)

            dvCombustivel = dsTabela.Tables(0).DefaultView
            ' With no fuels the report is not opened; otherwise counters are reset before the
            ' first rendering because lIndexDados starts at 0 on a new form.
            If dvCombustivel.Count > 0 Then
                ZeraVariaveis()
                Relatorio()
            Else
                MessageBox.Show("Não existe combustível na empresa selecionada!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        ' On entering, the box shows the unmasked text with its first four characters selected so
        ' typing replaces them.
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim lAscCode As Int16

        lAscCode = Asc(e.KeyChar)
        ' Enter moves focus to the next date box and is cleared to 0 so the key is swallowed.
        If lAscCode = 13 Then
            lAscCode = 0
            txtDataInicial.Focus()
        End If
        ' A key code left at 0 after ValidaInteiro is marked handled, which keeps it out of the
        ' box.
        ValidaInteiro(lAscCode)
        If lAscCode = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        'Verifica Validade
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub


    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim lAscCode As Int16

        lAscCode = Asc(e.KeyChar)
        ' Enter moves from the start date to the end date box, continuing the chain emission date,
        ' start date, end date, print button.
        If lAscCode = 13 Then
            lAscCode = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(lAscCode)
        If lAscCode = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        'Verifica Validade
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub


    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim lAscCode As Int16

        lAscCode = Asc(e.KeyChar)
        ' Enter on the last date box sends focus to the print button, ending the chain.
        If lAscCode = 13 Then
            lAscCode = 0
            btnImprimir.Focus()
        End If
        ValidaInteiro(lAscCode)
        If lAscCode = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        'Verifica Validade
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

End Class
