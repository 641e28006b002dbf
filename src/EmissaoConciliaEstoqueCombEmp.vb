''' <summary>
''' Prints a stock reconciliation report of fuels across companies over a date range and shows it in
''' a print preview. The print button validates the three dates, loads every fuel row ordered by
''' company and name into dataView, resets the running state and opens the preview. Each PrintPage
''' event then goes through LoopRelatorio, which draws the page header, the column heading and as
''' many fuel rows as fit before asking for another page. Page number, next row index, current
''' company and column totals are class fields shared across pages, so ZeraVariaveis must run before
''' the first page, and it runs again after the last. Every text helper draws through lE, which
''' LoopRelatorio sets at the start of each page.
''' </summary>
Public Class EmissaoConciliaEstoqueCombEmp
    ' Variáveis
    Dim lFlagCadastro As Short
    Dim lSQl As String
    ''' <summary>
    ''' Event arguments of the page being drawn. LoopRelatorio assigns it before any drawing and
    ''' ImprimeTexto reads its Graphics, so ImprimeTexto only works during a PrintPage event.
    ''' </summary>
    Dim lE As System.Drawing.Printing.PrintPageEventArgs
    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontMenor As New Font("Verdana", 8, FontStyle.Regular)
    Dim FontMenorNegrito As New Font("Verdana", 8, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10, FontStyle.Regular)
    Dim FontDados As New Font("Verdana", 9, FontStyle.Regular)
    ''' <summary>
    ''' Layout values are in millimetres because LoopRelatorio sets the page unit to Millimeter: top
    ''' margin 10, left margin 2, usable height 295 and table width 197.
    ''' </summary>
    Dim lMargemS As Single = 10
    Dim lMargemE As Single = 2
    Dim lAltura As Single = 290 + 5
    Dim lLargura As Single = 197
    ''' <summary>
    ''' Vertical offset below lMargemS where the next band is drawn. ImprimeCabecalho sets it to 15
    ''' on each page, and each row adds 5.
    ''' </summary>
    Dim lLinha As Single
    Dim lPenaDesenho As New System.Drawing.Pen(Color.FromArgb(0, 0, 0), 0.3)
    Dim lPenaDesenhoNegrito As New System.Drawing.Pen(Color.FromArgb(0, 0, 0), 0.6)
    Dim lPagina As Short
    ''' <summary>
    ''' Index into dataView of the last fuel row printed. It is -1 before the first row, so
    ''' LoopDados always resumes at lIndexDados + 1, including on a new page.
    ''' </summary>
    Dim lIndexDados As Short
    ''' <summary>
    ''' Running sums of the printed rows, kept across pages and shown by ImprimeTotal after the last
    ''' row.
    ''' </summary>
    Dim lTotalInicial As Decimal
    Dim lTotalEntrada As Decimal
    Dim lTotalVenda As Decimal
    Dim lTotalAfericao As Decimal
    Dim lTotalEscritural As Decimal
    Dim lTotalFechamento As Decimal
    ''' <summary>
    ''' Company of the previous printed row, or 0 before any row. A change of company makes
    ''' ImprimeDados draw a bold separator.
    ''' </summary>
    Dim lEmpresa As Short = 0
    Dim dsTabela As New DataSet
    Dim dataView As New DataView
    Dim Empresa As New CadastroDLL.cEmpresa
    Dim EntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Dim MedicaoCombustivel As New CadastroDLL.cMedicaoCombustivel
    Dim MovimentoAfericao As New CadastroDLL.cMovimentoAfericao
    Dim MovimentoBomba As New CadastroDLL.cMovimentoBomba

#Region "Métodos de Formulário..."
    ''' <summary>
    ''' Records the opening in the audit trail, chooses the tables to read, and fills in default
    ''' dates: today for emission, and a range from the first of yesterday's month to yesterday.
    ''' </summary>
    Private Sub EmissaoConciliaEstoqueCombEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Variáveis
        Dim wData As String

        ' Gravo Auditoria...
        GravaAuditoria(1, Me.Name, 1, "")

        ' Verifico qual combustível vou consultar...
        If gNomeUsuario = "L.M.C." Then
            ' When the user name is L.M.C., the four data objects read the tables ending in _LMC;
            ' otherwise they read the plain tables. Every quantity in the report comes from
            ' whichever set is chosen here.
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel_LMC"
            MedicaoCombustivel.NomeTabela = "MedicaoCombustivelLMC"
            MovimentoAfericao.NomeTabela = "Movimento_Afericao_LMC"
            Me.MovimentoBomba.NomeTabela = "Movimento_Bomba_LMC"

        Else
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel"
            MedicaoCombustivel.NomeTabela = "MedicaoCombustivel"
            MovimentoAfericao.NomeTabela = "Movimento_Afericao"
            Me.MovimentoBomba.NomeTabela = "Movimento_Bomba"
        End If

        ' Exibo as datas...
        Me.txtDataEmissao.Text = fMascaraData(Now)
        ' Mid overwrites the first two characters of the masked text, which hold the day in a
        ' day-first format, so a day of 15 becomes 01 and the range starts on the first of that
        ' month.
        wData = fMascaraData(Today.Date.AddDays(-1))
        Mid(wData, 1, 2) = "01"
        Me.txtDataInicial.Text = fMascaraData(wData)
        Me.txtDataFinal.Text = fMascaraData(Today.Date.AddDays(-1))

        ' Foco...
        Me.btnImprimir.Focus()
    End Sub

    ''' <summary>
    ''' Closing the form records the matching audit entry through Finaliza.
    ''' </summary>
    Private Sub EmissaoConciliaEstoqueCombEmp_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Finalizo...
        Finaliza()
    End Sub
#End Region

#Region "Métodos de Validação..."
    ''' <summary>
    ''' Returns True only when all three boxes hold dates and the initial date is not after the
    ''' final one; equal dates pass. The checks run in box order, and the first failure shows a
    ''' message, focuses that box and leaves the result False.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ' Definindo valor de Retorno da função como False (não passou por todas as validações!)...
        ValidaCampos = False

        ' Validar se é uma data...
        If Not IsDate(Me.txtDataEmissao.Text) Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataEmissao.Focus()
            Exit Function
        End If

        ' Validar se é uma data...
        If Not IsDate(Me.txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataInicial.Focus()
            Exit Function
        End If

        ' Validar se é uma data...
        If Not IsDate(Me.txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataFinal.Focus()
            Exit Function
        End If

        ' Validar se a data inicial é menor que a final...
        If CDate(Me.txtDataInicial.Text) > CDate(Me.txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & Me.txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtDataFinal.Focus()
            Exit Function
        End If

        ' Passou por todas as validações!
        ValidaCampos = True
    End Function
#End Region

#Region "Métodos..."
    Private Sub Finaliza()
        ' Gravo Auditoria...
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub
#End Region

#Region "Impressão"
    ''' <summary>
    ''' Draws pString in a band whose bottom sits 0.2 mm below pYF. The top is pYF minus the font
    ''' height minus 0.3, and the height works out to the font height plus 0.5, so pYF acts as the
    ''' lower guide line of the text. pXI and pXF bound the band horizontally. pPosicao C, E or D
    ''' picks centre, left or right alignment, and any other letter keeps the default left
    ''' alignment.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        ' Variáveis...
        Dim oStringFormat As New StringFormat()
        Dim wRetangulo As New RectangleF
        ' Paramêtros do Retângulo...
        wRetangulo.X = pXI
        wRetangulo.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        wRetangulo.Height = (pYF - (pYF - pFont.GetHeight(lE.Graphics))) + 0.5
        wRetangulo.Width = pXF - pXI
        ' Ajustes de Fontes...
        Select Case pPosicao
            Case "C"
                oStringFormat.Alignment = StringAlignment.Center
            Case "E"
                oStringFormat.Alignment = StringAlignment.Near
            Case "D"
                oStringFormat.Alignment = StringAlignment.Far
        End Select
        oStringFormat.LineAlignment = StringAlignment.Center
        ' Impressão...
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, wRetangulo, oStringFormat)
    End Sub

    ''' <summary>
    ''' Draws the 15 mm header box at the top margin with text lines at 5, 10 and 15 mm below it,
    ''' then sets lLinha to 15 so the table starts just under the box. Each call advances lPagina,
    ''' so it must run exactly once per page; after ZeraVariaveis the first page shows 001.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Variáveis
        Dim lGr As System.Drawing.Graphics = e.Graphics

        ' Imprimo os retangulos...
        lGr.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 15)
        lLinha = 15
        lGr = Nothing

        ' Imprimindo Textos...
        ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(Me.txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")
        ImprimeTexto("CONCILIAÇÃO GERAL DE ESTOQUE DE COMBUSTÍVEIS", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        lPagina = lPagina + 1
        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")
        ImprimeTexto("REFERÊNCIA: " & Me.txtDataInicial.Text & " À " & Me.txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")
    End Sub

    ''' <summary>
    ''' Fills the rest of the page: the column heading, then rows from lIndexDados + 1 until the
    ''' next 5 mm row would pass the usable height, then the total line. A row is refused once 10 +
    ''' lLinha + 5 exceeds 295, that is, once lLinha passes 280. The header and heading leave lLinha
    ''' at 25, so rows are drawn at offsets 25 through 280, which gives 52 rows per page.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' Variáveis.
        Dim i As Short

        ' Imprimo o cabeçalho
        Call ImprimeDados(Rel, True)

        ' Percorrendo...
        For i = lIndexDados + 1 To dataView.Count - 1
            ' Sem espaço para a linha, continuo na próxima página...
            If lMargemS + lLinha + 5 > lAltura Then
                ' Leaving with HasMorePages set makes the print system raise PrintPage again, and
                ' that page resumes at lIndexDados + 1. lIndexDados is set to each row index
                ' before that row is drawn, so ImprimeDados reads the right row.
                Rel.HasMorePages = True
                Exit Sub
            End If

            ' Variável...
            lIndexDados = i

            ' Imprimo os Dados...
            Call ImprimeDados(Rel, False)
        Next

        ' Imprimo o total...
        If lMargemS + lLinha + 5 > lAltura Then
            ' The total needs its own 5 mm. If it doesn't fit, another page is requested; there
            ' the loop finds no rows left, so that page holds only the header, the heading and the
            ' total.
            Rel.HasMorePages = True
            Exit Sub
        End If
        ImprimeTotal(Rel)
    End Sub

    ''' <summary>
    ''' Draws one band. With pCabecalho True it draws the two-line column heading in a 10 mm band;
    ''' otherwise it draws the fuel row at lIndexDados in a 5 mm band. The box and the vertical
    ''' lines at 40, 60, 80, 100, 113, 133, 153 and 168 mm match the text column bounds, so adding
    ''' or moving a column means changing both. lLinha ends 5 mm lower, or 10 mm lower after the
    ''' heading.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pCabecalho As Boolean)
        ' Variáveis...
        Dim lQtdLitroEscritural As Decimal
        Dim lPercQuebra As Decimal
        Dim lQtdLitro As Decimal
        Dim lQtdLitroP As Decimal
        Dim lQtdLitroF As Decimal
        Dim lQtdLitroV As Decimal
        Dim lNomeEmpresa As String
        Dim lQtdLitroVenda As Decimal
        ' Local band height that hides the class field of the same name inside this method. It
        ' sizes the box and lines drawn at the end.
        Dim lAltura As Decimal = 5

        Dim lGr As System.Drawing.Graphics = Rel.Graphics

        If pCabecalho Then
            ' Coloco as informações...
            lAltura = 10
            ImprimeTexto("Combustível", FontMenor, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
            ImprimeTexto("Estoque", FontMenor, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Entrada", FontMenor, lMargemE + 60, lMargemE + 80, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Vendas", FontMenor, lMargemE + 80, lMargemE + 100, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Aferição", FontMenor, lMargemE + 100, lMargemE + 113, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Estoque", FontMenor, lMargemE + 113, lMargemE + 133, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Estoque", FontMenor, lMargemE + 133, lMargemE + 153, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Perdas", FontMenor, lMargemE + 153, lMargemE + 168, lMargemS + lLinha + 5, "C")
            ImprimeTexto("Empresa", FontMenor, lMargemE + 168, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
            ImprimeTexto("Inicial", FontMenor, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 10, "C")
            ImprimeTexto("Escritural", FontMenor, lMargemE + 113, lMargemE + 133, lMargemS + lLinha + 10, "C")
            ImprimeTexto("Fechamento", FontMenor, lMargemE + 133, lMargemE + 153, lMargemS + lLinha + 10, "C")
            ImprimeTexto("Sobras", FontMenor, lMargemE + 153, lMargemE + 168, lMargemS + lLinha + 10, "C")
        Else
            ' Verifico se é uma nova empresa...
            If lEmpresa <> dataView(lIndexDados)("Empresa") Then
                ' Rows come ordered by company, so a new value marks the first row of a company
                ' group. The bold rule goes above that row, except above the very first row, where
                ' lEmpresa is still 0.
                If lEmpresa > 0 Then
                    ' Imprimo um linha negrito...
                    lGr.DrawLine(lPenaDesenhoNegrito, lMargemE, lMargemS + lLinha, lLargura + lMargemE, lMargemS + lLinha)
                End If

                ' Gravo a nova empresa...
                lEmpresa = dataView(lIndexDados)("Empresa")
            End If

            ' Obtenho a quantidade inicial do combustível...
            lQtdLitroF = MedicaoCombustivel.TotalCombustivel(dataView(lIndexDados)("Empresa"), dataView(lIndexDados)("Codigo"), CDate(Me.txtDataInicial.Text))

            ' Obtenho a quantidade de fechamento...
            lQtdLitroP = MedicaoCombustivel.TotalCombustivel(dataView(lIndexDados)("Empresa"), dataView(lIndexDados)("Codigo"), CDate(Me.txtDataFinal.Text).AddDays(1))

            ' Obtenho o valor da entrada de combustível no período...
            lQtdLitro = EntradaCombustivel.TotalQuantidade(dataView(lIndexDados)("Empresa"), dataView(lIndexDados)("Codigo"), CDate(Me.txtDataInicial.Text), CDate(Me.txtDataFinal.Text))

            ' Obtenho a quantidade de litro de aferição de caminhão tanque...
            lQtdLitroV = MovimentoAfericao.TotalQtdData(dataView(lIndexDados)("Empresa"), dataView(lIndexDados)("Codigo"), CDate(Me.txtDataInicial.Text), CDate(Me.txtDataFinal.Text), 1, 9)

            ' Obtenho a quantidade de litro vendido no período...
            lQtdLitroVenda = Me.MovimentoBomba.TotalQuantidadeVendaData(dataView(lIndexDados)("Empresa"), dataView(lIndexDados)("Codigo"), CDate(Me.txtDataInicial.Text), CDate(Me.txtDataFinal.Text))

            ' Vamos ao cálculo do escritural...
            lQtdLitroEscritural = (lQtdLitroF + lQtdLitro + lQtdLitroV) - lQtdLitroVenda

            ' Vamos ao cálculo das perdas...
            lPercQuebra = lQtdLitroP - lQtdLitroEscritural

            ' Totalizando as variáveis...
            lTotalInicial = lTotalInicial + lQtdLitroF
            lTotalEntrada = lTotalEntrada + lQtdLitro
            lTotalVenda = lTotalVenda + lQtdLitroVenda
            lTotalEscritural = lTotalEscritural + lQtdLitroEscritural
            lTotalFechamento = lTotalFechamento + lQtdLitroP
            lTotalAfericao = lTotalAfericao + lQtdLitroV

            ' The row shows opening stock measured for the initial date, deliveries, sales,
            ' aferição, book stock (opening + deliveries + aferição − sales), closing stock
            ' measured for the day after the final date, and loss (closing − book). For example,
            ' 5000 + 1000 + 20 − 4000 = 2020 book; with 2000 measured, the loss is −20, a
            ' shortfall, while a positive figure is a surplus. Each row's values are added to the
            ' totals once, as the row prints.
            ImprimeTexto(dataView(lIndexDados)("Nome"), FontMenor, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "E")
            ImprimeTexto(FormatNumber(lQtdLitroF, 2), FontMenor, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lQtdLitro, 2), FontMenor, lMargemE + 60, lMargemE + 80, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lQtdLitroVenda, 2), FontMenor, lMargemE + 80, lMargemE + 100, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lQtdLitroV, 2), FontMenor, lMargemE + 100, lMargemE + 113, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lQtdLitroEscritural, 2), FontMenor, lMargemE + 113, lMargemE + 133, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lQtdLitroP, 2), FontMenor, lMargemE + 133, lMargemE + 153, lMargemS + lLinha + 5, "D")
            ImprimeTexto(FormatNumber(lPercQuebra, 2), FontMenor, lMargemE + 153, lMargemE + 168, lMargemS + lLinha + 5, "D")
            ' The Empresa column is 29 mm wide. The words AUTO and POSTO, in upper or title case,
            ' are removed from the company name and the leftover spaces are trimmed. A code with
            ' no company record prints the code followed by a not-found marker instead.
            If Empresa.LocalizarCodigo(dataView(lIndexDados)("Empresa")) Then
                lNomeEmpresa = Empresa.Nome.ToString.Replace("AUTO", "")
                lNomeEmpresa = lNomeEmpresa.Replace("Auto", "")
                lNomeEmpresa = lNomeEmpresa.Replace("POSTO", "")
                lNomeEmpresa = lNomeEmpresa.Replace("Posto", "")
                ImprimeTexto(lNomeEmpresa.Trim, FontMenor, lMargemE + 168, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
            Else
                ImprimeTexto(dataView(lIndexDados)("Empresa") & " ** Inexistente **", FontMenor, lMargemE + 168, lMargemE + lLargura, lMargemS + lLinha + 5, "E")
            End If
        End If

        ' Imprimo os normais...
        lGr.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 40, lMargemS + lLinha, lMargemE + 40, lMargemS + lLinha + lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 80, lMargemS + lLinha, lMargemE + 80, lMargemS + lLinha + lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 100, lMargemS + lLinha, lMargemE + 100, lMargemS + lLinha + lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 133, lMargemS + lLinha, lMargemE + 133, lMargemS + lLinha + lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 153, lMargemS + lLinha, lMargemE + 153, lMargemS + lLinha + lAltura)
        lGr.DrawLine(lPenaDesenho, lMargemE + 168, lMargemS + lLinha, lMargemE + 168, lMargemS + lLinha + lAltura)
        lLinha = lLinha + 5

        ' Aumento mais um devido ao cabeçalho...
        If pCabecalho Then lLinha = lLinha + 5

        ' Variáveis...
        lGr = Nothing
    End Sub

    ''' <summary>
    ''' Draws the final 5 mm total band with the same column lines as the rows, then fills in the
    ''' column totals, the total loss and, in the last column, that loss as a percentage.
    ''' </summary>
    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' Variáveis
        Dim lPercQuebra As Decimal

        ' Crio o objeto gráfico
        Dim lGr As System.Drawing.Graphics = Rel.Graphics

        ' Desenho as linhas...
        lGr.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 40, lMargemS + lLinha, lMargemE + 40, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 80, lMargemS + lLinha, lMargemE + 80, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 100, lMargemS + lLinha, lMargemE + 100, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 113, lMargemS + lLinha, lMargemE + 113, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 133, lMargemS + lLinha, lMargemE + 133, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 153, lMargemS + lLinha, lMargemE + 153, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 168, lMargemS + lLinha, lMargemE + 168, lMargemS + lLinha + 5)
        ' The total loss is the closing total minus the book total, which equals the sum of the
        ' row losses printed above.
        lPercQuebra = lTotalFechamento - lTotalEscritural

        ' Imprimo as informações...
        ImprimeTexto("TOTAL", FontMenorNegrito, lMargemE, lMargemE + 40, lMargemS + lLinha + 5, "C")
        ImprimeTexto(FormatNumber(lTotalInicial, 2), FontMenorNegrito, lMargemE + 40, lMargemE + 60, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotalEntrada, 2), FontMenorNegrito, lMargemE + 60, lMargemE + 80, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotalVenda, 2), FontMenorNegrito, lMargemE + 80, lMargemE + 100, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotalAfericao, 2), FontMenorNegrito, lMargemE + 100, lMargemE + 113, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotalEscritural, 2), FontMenorNegrito, lMargemE + 113, lMargemE + 133, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotalFechamento, 2), FontMenorNegrito, lMargemE + 133, lMargemE + 153, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lPercQuebra, 2), FontMenorNegrito, lMargemE + 153, lMargemE + 168, lMargemS + lLinha + 5, "D")
        ' The loss percentage is taken over opening stock plus deliveries. For example, -20 * 100
        ' / 6000 = -0.33%. When both totals are zero, the percentage is shown as zero.
        If lTotalInicial + lTotalEntrada <> 0 Then
            lPercQuebra = (lPercQuebra * 100) / (lTotalInicial + lTotalEntrada)
        Else
            lPercQuebra = 0
        End If
        ImprimeTexto(FormatNumber(lPercQuebra, 2) & "%", FontMenorNegrito, lMargemE + 168, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5

        ' Variáveis...
        lGr = Nothing
    End Sub

    ''' <summary>
    ''' Draws a separate table for the company in gEmpresa. For each fuel in dataView it shows the
    ''' measured stock for the day after the final date and the litres sold on the final date,
    ''' followed by a total row. The table opens 10 mm below the current line, and one rectangle
    ''' frames it from there to the last line.
    ''' </summary>
    Private Sub ImprimeTotal2(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' Variáveis
        Dim i As Integer
        Dim wQtd As Decimal = 0
        Dim wQtdV As Decimal = 0
        Dim CombustivelCima As Decimal
        Dim Qtd As Decimal

        ' Crio o objeto gráfico
        Dim lGr As System.Drawing.Graphics = Rel.Graphics

        ' Desenho as linhas...
        lLinha = lLinha + 10
        ' Top of this section, kept so the closing rectangle can span from here to the final
        ' lLinha.
        CombustivelCima = lLinha

        ' Imprimo as informações...
        ImprimeTexto("MEDIÇÃO DE COMBUSTÍVEIS EM LITROS NO DIA " & Me.txtDataFinal.Text, FontTitulo, lMargemE + 1, lMargemE + 160, lMargemS + lLinha, "E")

        lGr.DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 90, lMargemS + lLinha, lMargemE + 90, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)

        ImprimeTexto("Combustível", FontDados, lMargemE, lMargemE + 60, lMargemS + lLinha + 5, "E")
        ImprimeTexto("Litros", FontDados, lMargemE + 60, lMargemE + 90, lMargemS + lLinha + 5, "C")
        ImprimeTexto("Venda Dia", FontDados, lMargemE + 90, lMargemE + 120, lMargemS + lLinha + 5, "C")

        lLinha = lLinha + 5

        lGr.DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)

        For i = 0 To dataView.Count - 1
            lGr.DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
            lGr.DrawLine(lPenaDesenho, lMargemE + 90, lMargemS + lLinha, lMargemE + 90, lMargemS + lLinha + 5)
            lGr.DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
            ImprimeTexto(dataView(i)("Nome"), FontDados, lMargemE, lMargemE + 60, lMargemS + lLinha + 5, "E")

            ' Quantidade do Tanque do Dia...
            Qtd = MedicaoCombustivel.TotalCombustivel(gEmpresa, dataView(i)("Codigo"), CDate(Me.txtDataFinal.Text).AddDays(1))
            wQtd = wQtd + Qtd
            ImprimeTexto(FormatNumber(Qtd, 2), FontDados, lMargemE + 60, lMargemE + 90, lMargemS + lLinha + 5, "D")

            ' Quantidade Vendida...
            Qtd = Me.MovimentoBomba.TotalQuantidadeVendaData(gEmpresa, dataView(i)("Codigo"), CDate(Me.txtDataFinal.Text), CDate(Me.txtDataFinal.Text))
            wQtdV = wQtdV + Qtd
            ImprimeTexto(FormatNumber(Qtd, 2), FontDados, lMargemE + 90, lMargemE + 120, lMargemS + lLinha + 5, "D")
            lLinha = lLinha + 5
            lGr.DrawLine(lPenaDesenho, lMargemE, lMargemS + lLinha, lMargemE + lLargura, lMargemS + lLinha)
        Next

        ' Imprimo o total da Quantidade...
        lGr.DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + lLinha, lMargemE + 60, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 90, lMargemS + lLinha, lMargemE + 90, lMargemS + lLinha + 5)
        lGr.DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
        ImprimeTexto("TOTAL", FontTitulo, lMargemE, lMargemE + 60, lMargemS + lLinha + 5, "C")
        ImprimeTexto(FormatNumber(wQtd, 2), FontTitulo, lMargemE + 60, lMargemE + 90, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(wQtdV, 2), FontTitulo, lMargemE + 90, lMargemE + 120, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5
        lGr.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + CombustivelCima, lLargura, lLinha - CombustivelCima)

        lGr = Nothing
    End Sub

    ''' <summary>
    ''' Creates the document, routes its PrintPage events to LoopRelatorio and shows it in a
    ''' maximized preview at 100% zoom. ShowDialog blocks until the preview closes, so both objects
    ''' are disposed only after every page has been rendered or printed.
    ''' </summary>
    Private Sub Relatorio()
        ' Variáveis
        Dim lPrintDialog As PrintPreviewDialog
        Dim lRel As New Printing.PrintDocument

        ' Adiciono o evento de impressão
        AddHandler lRel.PrintPage, AddressOf LoopRelatorio

        ' Definindo as propriedades..
        lPrintDialog = New PrintPreviewDialog()
        With lPrintDialog
            .Document = lRel
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Conciliação Geral do Estoque de Combustível"
            .ShowDialog()
        End With
        lPrintDialog.Dispose()
        lRel.Dispose()
    End Sub

    ''' <summary>
    ''' Handles every page. It stores Rel in lE for the text helpers, switches to millimetres, and
    ''' then draws the header and the table. If LoopDados asked for another page, it returns at once
    ''' and leaves the state as it is for the next page.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)

        ' Variáveis
        Dim lMargem As Single
        Dim lH As Single
        Dim lMargemTopo As Single

        ' Definindo a variável global do objeto... 
        lE = Rel
        lMargem = Rel.MarginBounds.Left
        lH = FontTitulo.GetHeight(Rel.Graphics)

        ' Central...
        Dim lGr As System.Drawing.Graphics = Rel.Graphics
        ' Needed on every page because each page gets a new Graphics. Without it, the layout
        ' numbers would be read in the default unit.
        lGr.PageUnit = GraphicsUnit.Millimeter
        lPenaDesenho.Width = 0.3
        lMargemTopo = lMargemS + 3
        lMargem = lMargemE + 3

        ' ======= CABEÇALHO =======
        ImprimeCabecalho(Rel)

        ' Imprimo todo o conteúdo da Tabela...
        LoopDados(Rel)

        ' Saio do Relatório...
        If Rel.HasMorePages Then Exit Sub
        Rel.HasMorePages = False
        ' Resets the state after the last page, so a second run of the same document, such as
        ' printing from the preview, starts again at the first row and page with zero totals.
        ZeraVariaveis()
        lE = Rel
        lGr = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' lIndexDados goes to -1 so the first row printed is index 0, and lEmpresa goes to 0 so no
    ''' separator is drawn above that row.
    ''' </summary>
    Private Sub ZeraVariaveis()
        ' Totalizadores...
        lIndexDados = -1
        lPagina = 0
        lTotalInicial = 0.0
        lTotalEntrada = 0.0
        lTotalVenda = 0.0
        lTotalAfericao = 0.0
        lTotalEscritural = 0.0
        lTotalFechamento = 0.0
        lEmpresa = 0
    End Sub

    ''' <summary>
    ''' After validation, the click records an audit entry with the range, loads the fuel list and
    ''' opens the preview. With an empty list nothing is printed and only a message is shown.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        ' Verifica os campos...
        If ValidaCampos() Then
            GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & Me.txtDataInicial.Text & " Dt.Final: " & Me.txtDataFinal.Text)

            ' Chamadas...
            lSQl = "SELECT Empresa, Codigo, Nome"
            lSQl = lSQl & "  FROM Combustivel"
            ' The query covers every fuel of every company. Ordering by company first is what lets
            ' ImprimeDados group rows and draw its separators.
            lSQl = lSQl & " ORDER BY Empresa, Nome"
            dsTabela = MedicaoCombustivel.MontaDS(lSQl)
            dataView = dsTabela.Tables(0).DefaultView

            ' The state is reset before each preview, so a report opened after an earlier one
            ' starts again at row 0, page 001 and zero totals.
            If dataView.Count > 0 Then
                ' Zero as variáveis...
                ZeraVariaveis()

                ' Vou chamar a impressão...
                Relatorio()
            Else
                ' Exibo a mensagem...
                MessageBox.Show("Não existe combustível na empresa selecionada!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End If
    End Sub


#Region "Método do Compo Data..."
    ''' <summary>
    ''' On focus the mask is removed and the first four characters are selected, so typing replaces
    ''' them; Leave puts the mask back.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        ' Desmascara a data e mostra...
        Me.txtDataEmissao.Text = fDesmascaraData(Me.txtDataEmissao.Text)

        ' Seleciona o texto...
        Me.txtDataEmissao.SelectionStart = 0
        Me.txtDataEmissao.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves focus along the order emission, initial, final, print button. Whenever the key
    ''' code is 0 after ValidaInteiro, as it is after Enter, the key is marked handled and the
    ''' character isn't typed into the box.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Verifica se foi teclado enter...
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtDataInicial.Focus()
        End If

        ' Leitura de Valor...
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        ' Mascara a data...
        Me.txtDataEmissao.Text = fMascaraData(Me.txtDataEmissao.Text)
    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        ' Desmascara a data e mostra...
        Me.txtDataInicial.Text = fDesmascaraData(Me.txtDataInicial.Text)

        ' Seleciona o texto...
        Me.txtDataInicial.SelectionStart = 0
        Me.txtDataInicial.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Same handling as the emission box; here Enter moves on to the final date.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Verifica se foi teclado enter...
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtDataFinal.Focus()
        End If

        ' Leitura de Valor...
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        ' Mascara a data...
        Me.txtDataInicial.Text = fMascaraData(Me.txtDataInicial.Text)
    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        ' Desmascara a data e mostra...
        Me.txtDataFinal.Text = fDesmascaraData(Me.txtDataFinal.Text)

        ' Seleciona o texto...
        Me.txtDataFinal.SelectionStart = 0
        Me.txtDataFinal.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Same handling again; here Enter moves focus to the print button, so a further Enter starts
    ''' the report.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Verifica se foi teclado enter...
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.btnImprimir.Focus()
        End If

        ' Leitura de Valor...
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        ' Mascara a data...
        Me.txtDataFinal.Text = fMascaraData(Me.txtDataFinal.Text)
    End Sub
#End Region


End Class
