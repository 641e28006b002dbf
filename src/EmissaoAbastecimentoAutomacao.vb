Option Explicit On 

Imports System
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class EmissaoAbastecimentoAutomacao
    Inherits System.Windows.Forms.Form

#Region " Código gerado pelo Windows Form Designer "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ' VARIÁVEIS GLOBAIS
    Dim lFlagCadastro As Short
    Dim lSQl As String

    Dim lE As Printing.PrintPageEventArgs

    Dim FontTitulo As New Font("Verdana", 10, FontStyle.Bold)
    Dim FontNormal As New Font("Verdana", 10)
    Dim FontDados As New Font("Verdana", 8)
    Dim FontDadosNegrito As New Font("Verdana", 8, FontStyle.Bold)
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 5
    ''' <summary>
    ''' These are millimetres: a drawing width of 197 from a 5 mm left margin, below a 20 mm top
    ''' margin.
    ''' </summary>
    Dim lAltura As Single = 285
    Dim lLargura As Single = 197

    Dim lLinha As Single

    ''' <summary>
    ''' The width is in page units, so 0.3 means 0.3 mm once PageUnit is Millimeter. LoopRelatorio
    ''' sets it again on every page.
    ''' </summary>
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)

    Dim lPagina As Short
    ' lInicioImpDados = VERIFICA SE ENTROU NA EMPRESA.
    Dim lInicioImpDados As Boolean
    ' lFimImpDados = VERIFICA SE SAIU DA EMPRESA.
    Dim lFimImpDados As Boolean
    ''' <summary>
    ''' Short limits the row index to 32,767. A result with more rows overflows the For loop in
    ''' LoopDados.
    ''' </summary>
    Dim lIndexDados As Short
    Dim lContinuaDados As Boolean
    Dim lMaisPagina As Boolean
    Dim lImprimeDados As Boolean
    Dim lImprimeTotal As Boolean

    Dim lTipoMovimento As String
    Dim lData As Date
    Dim lCodigoBico As Short
    ''' <summary>
    ''' Subtotal counters for the current date. They persist across page breaks until the date
    ''' changes.
    ''' </summary>
    Dim lSubTotalAbast As Integer
    Dim lSubTotalQuantidade As Decimal
    Dim lSubTotal As Decimal
    Dim lTotalAbast As Integer
    Dim lTotalQuantidade As Decimal
    Dim lTotal As Decimal
    Dim lOrdem As String

    Dim dsTabela As New DataSet
    Dim dataView As New DataView

    Dim Bomba As New CadastroDLL.cBomba

#Region " FUNÇÕES E PROCEDIMENTOS PRIVADOS "

    Private Sub EmissaoAbastecimentoAutomacao_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ****************************************************************************
        ' FUNÇÃO.....: EmissaoAbastecimentoAutomacao_Load
        ' CRIAÇÃO....: 21/11/02
        ' DESCRIÇÃO..: Rotina executada no Load do Form.
        ' ALTERAÇÃO..:
        ' ****************************************************************************

        ' Auditoria
        GravaAuditoria(1, Me.Name, 1, "")

        PreencheCboBico()
        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(Now)
        ' The range defaults to a single day, from today to today.
        txtDataInicial.Text = sgp_variaveis_globais.fMascaraData(Today.Date)
        txtDataFinal.Text = sgp_variaveis_globais.fMascaraData(Today.Date)
        btnImprimir.Focus()

    End Sub

    Private Sub EmissaoAbastecimentoAutomacao_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' ****************************************************************************
        ' FUNÇÃO.....: EmissaoAbastecimentoAutomacao_Closed
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Rotina executada no Close do Form de Cadastro de Abastecimento.
        ' ALTERAÇÃO..:
        ' ****************************************************************************

        Finaliza()

    End Sub

    Private Sub Finaliza()
        ' ****************************************************************************
        ' FUNÇÃO.....: Finaliza
        ' CRIAÇÃO....: 10/01/03
        ' DESCRIÇÃO..: Rotina executada ao fechar o formulário para finalizar algumas
        '              atividades.
        ' ALTERAÇÃO..:
        ' ****************************************************************************

        ' Auditoria
        GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    Private Sub ImprimeCabecalho(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' ****************************************************************************
        ' FUNÇÃO.....: ImprimeCabecalho
        ' CRIAÇÃO....: 21/11/02
        ' DESCRIÇÃO..: Rotina executada para imprimir o cabeçalho do relatório.
        ' ALTERAÇÃO..
        '
        ' ****************************************************************************

        Dim Relatorio As Graphics = e.Graphics

        ' The header box starts at the top margin and is 20 mm tall. Its four text lines end at
        ' 25, 30, 35 and 40 mm. Setting lLinha = 20 below puts the first data row directly under
        ' the box.
        Relatorio.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, 20)

        lLinha = 20

        Relatorio = Nothing

        ImprimeTexto(gNomeEmpresa, FontTitulo, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")

        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 100, lMargemE + lLargura - 25, lMargemS + 5, "D")

        ImprimeTexto(Me.txtDataEmissao.Text, FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        ImprimeTexto("RELAÇÃO DE ABASTECIMENTO DA AUTOMAÇÃO", FontTitulo, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")

        ' The header runs once per page, so this is where the page number advances. Format "000"
        ' prints page 7 as 007.
        lPagina = lPagina + 1

        ImprimeTexto("PÁGINA: " & Format(lPagina, "000"), FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 10, "D")

        ImprimeTexto("REFERÊNCIA: " & Me.txtDataInicial.Text & " A " & Me.txtDataFinal.Text, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 15, "E")

        ImprimeTexto("BICO: " & Me.cboBico.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 15, "E")

        ImprimeTexto("ORDEM: " & lOrdem, FontNormal, lMargemE + 1, lMargemE + 80, lMargemS + 20, "E")

        ImprimeTexto("Movimento: " & lTipoMovimento, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 20, "E")

    End Sub

    ''' <summary>
    ''' Draws one row at lLinha and always advances lLinha. With pImpCab True it draws the 10 mm
    ''' column header. With pI = -1 it draws the subtotal for lData. Otherwise it draws row pI of
    ''' dataView.
    ''' </summary>
    Private Sub ImprimeDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs, ByVal pImpCab As Boolean, ByVal pI As Short)
        ' ****************************************************************************
        ' FUNÇÃO.....: ImprimeDados
        ' CRIAÇÃO....: 22/11/02
        ' DESCRIÇÃO..: Rotina executada para imprimir os dados na impressora.
        ' ALTERAÇÃO..
        '
        ' ****************************************************************************

        Dim lAlturaLinha As Decimal = 5
        Dim lTipoCombustivel As String = ""

        ' Se for impresso o cabeçalho a altura da linha será maior.
        If pImpCab = True Then
            ' The column header takes two 5 mm text lines, so its box is 10 mm tall. The +5 inside
            ' the header branch and the +5 at the end advance lLinha by exactly those 10 mm.
            lAlturaLinha = 10
        End If

        Dim Relatorio As Graphics = Rel.Graphics

        Relatorio.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAlturaLinha)

        ' Column edges from the left margin: Data 0–24, Hora 24–48, Bico 48–58, CB 58–68,
        ' Quantidade 68–92, unit price 92–116, total 116–140, Cupom 140–164, count 164–197. The
        ' subtotal and total rows write into these same cells.
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 24, lMargemS + lLinha, lMargemE + 24, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 48, lMargemS + lLinha, lMargemE + 48, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 58, lMargemS + lLinha, lMargemE + 58, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 164, lMargemS + lLinha, lMargemE + 164, lMargemS + lLinha + lAlturaLinha)

        If pImpCab = True Then
            ImprimeTexto("DATA", FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
            ImprimeTexto("HORA", FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
            ImprimeTexto("BICO", FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 5, "C")
            ImprimeTexto("CB", FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
            ImprimeTexto("QUANTIDADE", FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "C")
            ImprimeTexto("VALOR", FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "C")
            ImprimeTexto("VALOR", FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "C")
            ImprimeTexto("NÚMERO", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")

            ImprimeTexto(" ", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

            lLinha = lLinha + 5

            ImprimeTexto("ABAST.", FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
            ImprimeTexto("ABAST.", FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
            ImprimeTexto("", FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 5, "C")
            ImprimeTexto("", FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
            ImprimeTexto("", FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "C")
            ImprimeTexto("UNITÁRIO", FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "C")
            ImprimeTexto("TOTAL", FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "C")
            ImprimeTexto("CUPOM", FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "C")

            ImprimeTexto("", FontDados, lMargemE + 181, lMargemE + lLargura, lMargemS + lLinha + 5, "C")

        Else
            ' Se foi enviado -1 então teve mudança de data e é impresso o Sub-Total.
            If pI = -1 Then
                ' The date shown is lData, the date of the group just finished. This works because
                ' LoopDados prints the subtotal before lData moves on to the new row's date.
                ImprimeTexto(sgp_variaveis_globais.fMascaraData(lData), FontDadosNegrito, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "D")
                ImprimeTexto("SUB-TOTAL", FontDadosNegrito, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")

                ImprimeTexto(FormatNumber(lSubTotalQuantidade, 3), FontDadosNegrito, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(lSubTotal, 2), FontDadosNegrito, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
                ' The count and the "QTD" label share the last cell, with the number aligned right
                ' and the label aligned left.
                ImprimeTexto(FormatNumber(lSubTotalAbast, 0), FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
                ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "E")

            Else
                ' Aqui é impresso os dados do relatório.
                If Bomba.LocalizarCodigo(gEmpresa, dataView(pI).Item("Bico")) Then
                    lTipoCombustivel = Bomba.TipoCombustivel
                Else
                    lTipoCombustivel = "** NÃO CADASTRADO **"
                End If

                ImprimeTexto(sgp_variaveis_globais.fMascaraData(dataView(pI).Item("Data")), FontDados, lMargemE, lMargemE + 24, lMargemS + lLinha + 5, "C")
                ImprimeTexto(sgp_variaveis_globais.fMascaraHora(dataView(pI).Item("Hora")), FontDados, lMargemE + 24, lMargemE + 48, lMargemS + lLinha + 5, "C")
                ImprimeTexto(FormatNumber(dataView(pI).Item("Bico"), 0), FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 5, "D")
                ImprimeTexto(lTipoCombustivel, FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 5, "C")
                ImprimeTexto(FormatNumber(dataView(pI).Item("Quantidade"), 3), FontDados, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(dataView(pI).Item("Valor Unitario"), 2), FontDados, lMargemE + 92, lMargemE + 116, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(dataView(pI).Item("Valor Total"), 2), FontDados, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(dataView(pI).Item("Numero do Cupom"), 0), FontDados, lMargemE + 140, lMargemE + 164, lMargemS + lLinha + 5, "D")

            End If

        End If

        lLinha = lLinha + 5

        Relatorio = Nothing

    End Sub

    ''' <summary>
    ''' Draws pString in the cell from pXI to pXF whose bottom edge is pYF. It uses lE, so it can
    ''' only be called while a page is being printed.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        ' ****************************************************************************
        ' FUNÇÃO.....: ImprimeTexto
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Rotina para imprimir um texto no relatório.
        ' ALTERAÇÃO..:  
        ' ****************************************************************************

        'Create a new StringFormat object to center the string.
        Dim sFormat As New StringFormat
        Dim RectF As New RectangleF

        RectF.X = pXI
        ' pYF is the bottom of the text band. With h as the font line height in page units, the
        ' rectangle runs from pYF - h - 0.3 to pYF + 0.2. For example, with h = 3.4 and pYF = 45,
        ' the text is centred between 41.3 and 45.2.
        RectF.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3

        ' This works out to h + 0.5. Text wider than its cell wraps and is clipped to this height,
        ' so long values in narrow columns such as CB (10 mm) are cut off.
        RectF.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        RectF.Width = pXF - pXI

        ' C centres the text, E aligns it left and D aligns it right. Any other code keeps the
        ' StringFormat default, which is left.
        Select Case pPosicao
            Case "C"
                sFormat.Alignment = StringAlignment.Center
            Case "E"
                sFormat.Alignment = StringAlignment.Near
            Case "D"
                sFormat.Alignment = StringAlignment.Far
        End Select

        sFormat.LineAlignment = StringAlignment.Center

        ' Draw the string in the rectangle.
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, RectF, sFormat)

    End Sub

    Private Sub ImprimeTotal(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' ****************************************************************************
        ' FUNÇÃO.....: ImprimeTotal
        ' CRIAÇÃO....: 22/11/02
        ' DESCRIÇÃO..: Rotina executada para imprimir os totais no final do relatório.
        ' ALTERAÇÃO..
        '
        ' ****************************************************************************

        Const lAlturaLinha As Decimal = 5

        Dim Relatorio As Graphics = Rel.Graphics

        Relatorio.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, lAlturaLinha)

        ' Only the numeric columns are ruled here, so "TOTAL GERAL" sits in one merged cell from
        ' Data to CB.
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 116, lMargemS + lLinha, lMargemE + 116, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + lAlturaLinha)
        Relatorio.DrawLine(lPenaDesenho, lMargemE + 164, lMargemS + lLinha, lMargemE + 164, lMargemS + lLinha + lAlturaLinha)

        ImprimeTexto("TOTAL GERAL", FontDadosNegrito, lMargemE + 24, lMargemE + 58, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotalQuantidade, 3), FontDadosNegrito, lMargemE + 68, lMargemE + 92, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotal, 2), FontDadosNegrito, lMargemE + 116, lMargemE + 140, lMargemS + lLinha + 5, "D")
        ImprimeTexto(FormatNumber(lTotalAbast, 0), FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "D")
        ImprimeTexto("QTD", FontDadosNegrito, lMargemE + 164, lMargemE + lLargura, lMargemS + lLinha + 5, "E")

        lLinha = lLinha + 5

        Relatorio = Nothing

        ' The total is always the last item of the report, so printing it ends the page sequence.
        lMaisPagina = False

    End Sub

    ''' <summary>
    ''' Prints rows from lIndexDados + 1 until the page is full or the rows run out, adding to the
    ''' subtotals and totals as it goes. The form fields carry this state to the next PrintPage
    ''' call.
    ''' </summary>
    Private Sub LoopDados(ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' ****************************************************************************
        ' FUNÇÃO.....: LoopDados
        ' CRIAÇÃO....: 03/02/03
        ' DESCRIÇÃO..: Rotina executada para imprimir os dados no relatório.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Dim lI As Short
        ' Verificar se existe dados a serem impressos.
        If lImprimeDados = True Then

            ' Imprime o cabeçalho dos dados.
            ImprimeDados(Rel, True, 0)

            ' Verificar todos os registros que existe.
            ' Começa do próximo item registro.
            For lI = lIndexDados + 1 To dataView.Count - 1

                ' This is saved before any page-break exit so the next page resumes after this
                ' row.
                lIndexDados = lI

                ' Verificar se existe uma mudança de data.
                If lData <> dataView(lI).Item("Data") Then
                    ' Caso não seja a primeira vez é executado o bloco abaixo.
                    If lSubTotal > 0 And rbtOrdValorDataBico.Checked = False Then
                        ' Imprime o sub-total.
                        ImprimeDados(Rel, False, -1)

                        lSubTotalAbast = 0
                        lSubTotalQuantidade = 0
                        lSubTotal = 0

                    End If

                    ' lData is set only after the old date's subtotal is printed, because that
                    ' subtotal reads lData.
                    lData = dataView(lI).Item("Data")

                End If

                ' Imprime os dados.
                ImprimeDados(Rel, False, lI)

                ' Variáveis para sub-total.
                lSubTotalAbast = lSubTotalAbast + 1
                lSubTotalQuantidade = lSubTotalQuantidade + dataView(lI).Item("Quantidade")
                lSubTotal = lSubTotal + dataView(lI).Item("Valor Total")

                ' Variáveis para Total.
                lTotalAbast = lTotalAbast + 1
                lTotalQuantidade = lTotalQuantidade + dataView(lI).Item("Quantidade")
                lTotal = lTotal + dataView(lI).Item("Valor Total")

                ' Verifica se é fim da página.
                ' Se for o fim da página sai da busca dos dados sem verificar se todos os dados foram impressos.
                If lLinha > 255 Then

                    ' Verifica se é o último registro.
                    If lIndexDados < dataView.Count - 1 Then
                        lMaisPagina = True
                        Exit Sub
                    End If
                End If
            Next

            ' Clearing this stops LoopRelatorio from calling LoopDados again once every row has
            ' been printed. A deferred total can still print after that.
            If lIndexDados = dataView.Count - 1 Then
                lImprimeDados = False
            End If

        End If

        ' Imprime sub-total caso não exista total a imprimir e esteja ordenando pela data.
        If lSubTotal > 0 And rbtOrdValorDataBico.Checked = False Then
            ImprimeDados(Rel, False, -1)
        End If

        ' Verificar se é o fim da página, caso não seja imprime o total.
        If lLinha > 255 Then
            lMaisPagina = True
            lImprimeTotal = True
        Else
            ImprimeTotal(Rel)
        End If

    End Sub

    ''' <summary>
    ''' PrintPage handler, called once per page until HasMorePages is False.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        ' ****************************************************************************
        ' FUNÇÃO.....: LoopRelatorio
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Rotina executada para imprimir o relatório.
        ' ALTERAÇÃO..
        '
        ' ****************************************************************************

        lE = Rel

        Dim lEixoX As Single
        Dim lEixoY As Single

        ' Guarda inicio do eixo x.
        lEixoX = Rel.MarginBounds.Left

        ' Pega a altura do FontTitulo.
        Dim Altura As Single = FontTitulo.GetHeight(Rel.Graphics)

        Dim Relatorio As Graphics = Rel.Graphics
        ' Everything drawn after this line is in millimetres. The margins, column offsets, row
        ' heights and the 255 page limit all assume this unit. Font.GetHeight(Graphics) in
        ' ImprimeTexto also returns millimetres, but only because the unit is set here before the
        ' first text is printed.
        Relatorio.PageUnit = GraphicsUnit.Millimeter
        lPenaDesenho.Width = 0.3

        lEixoY = lMargemS + 3
        lEixoX = lMargemE + 3

        ImprimeCabecalho(Rel)

        ' A total deferred from the previous page prints directly under this page's header. In
        ' that case lImprimeDados is already False, so no rows follow.
        If lImprimeTotal = True Then ImprimeTotal(Rel)

        If lImprimeDados = True Then LoopDados(Rel)

        ' Informar se terá mais páginas.
        Rel.HasMorePages = False

        ' Verifica se terminou de imprimir os relatórios e zera as variáveis para que ao clicar no menu de relatório possa emitir novamente.
        If lFimImpDados = True And lContinuaDados = False Then
            ZeraVariaveis()
        End If

        ' Caso a variável esteja TRUE o relatório é impresso novamente até que seja alterado para FALSE.
        Rel.HasMorePages = lMaisPagina

        ' The preview's print button runs the same document again from the first page. Resetting
        ' here after the last page makes that run start at row 0 and page 1, with zero totals.
        If lMaisPagina = False Then
            ZeraVariaveis()
        End If

        lE = Rel

        Relatorio = Nothing

    End Sub

    Private Sub PreencheCboBico()
        ' ****************************************************************************
        ' FUNÇÃO.....: PreencheCboBico
        ' CRIAÇÃO....: 21/11/02
        ' DESCRIÇÃO..: Rotina executada para preencher o ComboBox cboBico.
        ' ALTERAÇÃO..
        '
        ' ****************************************************************************

        Dim I As Short
        Dim Sql As String = ""

        ' Carrega todos os bicos da empresa.
        Sql = Sql & "SELECT Bomba.Codigo, CONVERT(VARCHAR, Bomba.Codigo) + ' - ' + Combustivel.Nome AS Nome"
        Sql = Sql & "  FROM Bomba, Combustivel"
        Sql = Sql & " WHERE Bomba.Empresa = " & gEmpresa
        Sql = Sql & "   AND Bomba.Empresa = Combustivel.Empresa"
        Sql = Sql & "   AND Bomba.[Tipo de Combustivel] = Combustivel.Codigo"
        Sql = Sql & " ORDER BY Bomba.Codigo"

        Me.cboBico.Items.Clear()

        ' Value 0 stands for all nozzles. It is added first so that SelectedIndex 0 below selects
        ' it by default.
        Me.cboBico.Items.Add(New Compatibility.VB6.ListBoxItem("Todos os Bicos", 0))

        dsTabela = Bomba.MontaDS(Sql)
        dataView = dsTabela.Tables(0).DefaultView

        For I = 0 To dataView.Count - 1
            Me.cboBico.Items.Add(New Compatibility.VB6.ListBoxItem(dataView(I).Item("Nome"), dataView(I).Item("Codigo")))
        Next I

        Me.cboBico.SelectedIndex = 0

    End Sub

    Private Sub Relatorio()
        ' ****************************************************************************
        ' FUNÇÃO.....: Relatorio
        ' CRIAÇÃO....: 21/11/02
        ' DESCRIÇÃO..: Rotina executada para montar o relatório.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        ' Declarando variáveis.
        Dim PrintPreviewDialog1 As PrintPreviewDialog
        ' Each report gets a new PrintDocument, so LoopRelatorio is attached to it exactly once.
        Dim pd As New PrintDocument

        ' Declarando o evento que chamará o método para impressão do relatório.
        AddHandler pd.PrintPage, New PrintPageEventHandler(AddressOf LoopRelatorio)

        ' Carregando as configurações de variáveis.
        PrintPreviewDialog1 = New PrintPreviewDialog()

        ' Atribuindo o PrintDocument à propriedade Document de PrintPreviewDialog.
        With PrintPreviewDialog1
            .Document = pd

            ' Abrindo maximizada a janela de pré-visualização.
            .WindowState = FormWindowState.Maximized

            ' Definindo o zoom da visualização, 1=100% etc.
            .PrintPreviewControl.Zoom() = 1

            ' Definindo o texto do cabeçalho da janela de pré-visualização.
            .Text = "RELAÇÃO DE ABASTECIMENTO DA AUTOMAÇÃO"

            ' Mostrando a janela de pré-visualização ao usuário
            .ShowDialog()
        End With
        PrintPreviewDialog1.Dispose()
        pd.Dispose()
    End Sub

    Private Function ValidaCampos() As Boolean
        ' ****************************************************************************
        ' FUNÇÃO.....: ValidaCampos
        ' CRIAÇÃO....: 22/11/02
        ' DESCRIÇÃO..: Rotina para validar os campos e retornar à FALSO caso haja um 
        '              campo obrigatório não preenchido.
        ' ALTERAÇÃO..: 01/03/04 - Adicionada uma validação para verificar se a data
        '                  final é menor que a data inicial. 
        '              
        ' ****************************************************************************

        ValidaCampos = False

        ' Verificar se a data da emissão foi informada.
        If IsDate(Me.txtDataEmissao.Text) = False Then
            MessageBox.Show("Informe uma data de emissão que seja válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.txtDataEmissao.Focus()

            ' Verificar se a data inicial foi informada.
        ElseIf IsDate(Me.txtDataInicial.Text) = False Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.txtDataInicial.Focus()

            ' Verificar se a data final foi informada.
        ElseIf IsDate(Me.txtDataFinal.Text) = False Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.txtDataFinal.Focus()

            'Verificar se data final é maior que a data inicial
        ElseIf CType(txtDataInicial.Text, Date) > CType(txtDataFinal.Text, Date) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            txtDataFinal.Focus()

            ' Verificar se o bico foi informado.
        ElseIf Me.cboBico.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Bico.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.cboBico.Focus()

        Else
            ValidaCampos = True
        End If

    End Function

    Private Sub ZeraVariaveis()
        ' ****************************************************************************
        ' FUNÇÃO.....: ZeraVariaveis
        ' CRIAÇÃO....: 21/11/02
        ' DESCRIÇÃO..: Rotina executada para zerar e inicializar as variáveis.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        lInicioImpDados = False
        lFimImpDados = False

        ' -1 makes the loop in LoopDados start at row 0. After that it holds the last row printed,
        ' which is how each page knows where to resume.
        lIndexDados = -1
        lContinuaDados = False
        lMaisPagina = False
        lImprimeDados = True
        lImprimeTotal = False

        lPagina = 0

        ' "00:00:00" converts to midnight of the first day of year 1. The first row is therefore
        ' taken as a date change unless its Data holds that same value.
        lData = "00:00:00"

        lSubTotalAbast = 0
        lSubTotalQuantidade = 0
        lSubTotal = 0

        lTotalAbast = 0
        lTotalQuantidade = 0
        lTotal = 0
    End Sub

#End Region

#Region " EVENTOS "


    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        ' ****************************************************************************
        ' FUNÇÃO.....: btnImprimir_Click
        ' CRIAÇÃO....: 21/11/02
        ' DESCRIÇÃO..: Rotina executada ao clicar no botão de emitir o relatório.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        If ValidaCampos() = False Then
            Exit Sub
        End If

        ' Auditoria
        GravaAuditoria(1, Me.Name, 6, "Dt.Inicial: " & Me.txtDataInicial.Text & " Dt.Final: " & Me.txtDataFinal.Text & " Bico: " & Me.cboBico.Text)

        Dim lTabela As String
        lCodigoBico = 0

        ' Localiza o código do bico.
        If Bomba.LocalizarCodigo(gEmpresa, Val(Mid(Me.cboBico.Text, 1, 2))) = True Then
            lCodigoBico = Bomba.Codigo
        End If

        If rbtAberto.Checked = True Then
            lTabela = "Movimento_Abastecimento"
            lTipoMovimento = "ABERTO"
        Else
            lTabela = "BaixaAbastecimento"
            lTipoMovimento = "BAIXADO"
        End If

        lInicioImpDados = True

        ' Monta o SELECT para pegar os dados.
        lSQl = "SELECT Data, Hora, Bico, Quantidade, [Valor Unitario], [Valor Total], [Numero do Cupom]"
        lSQl = lSQl & "  FROM " & lTabela
        lSQl = lSQl & " WHERE Empresa = " & gEmpresa
        lSQl = lSQl & "   AND Data >= " & preparaData(Me.txtDataInicial.Text)
        ' Both ends of the date range are inclusive.
        lSQl = lSQl & "   AND Data <= " & preparaData(Me.txtDataFinal.Text)

        ' With code 0 no bico filter is added, so every nozzle of the company is listed.
        If lCodigoBico > 0 Then lSQl = lSQl & "   AND Bico = " & lCodigoBico

        ' Altera a Ordem de acordo com a seleção.
        If rbtOrdValorDataBico.Checked = True Then

            lSQl = lSQl & " ORDER BY [Valor Total], Data, Bico"
            lOrdem = rbtOrdValorDataBico.Text

        ElseIf rbtOrdDataBicoValor.Checked = True Then

            lSQl = lSQl & " ORDER BY Data, Bico, [Valor Total]"
            lOrdem = rbtOrdDataBicoValor.Text

        ElseIf rbtOrdDataHoraBico.Checked = True Then

            lSQl = lSQl & " ORDER BY Data, Hora, Bico"
            lOrdem = rbtOrdDataHoraBico.Text

        End If

        dsTabela = Bomba.MontaDS(lSQl)
        ' The print loop reads this view. It replaces the bico list view loaded in
        ' PreencheCboBico.
        dataView = dsTabela.Tables(0).DefaultView

        ' ZeraVariaveis must run before the preview opens. An empty result shows a message and
        ' opens no preview.
        If dataView.Count > 0 Then
            ZeraVariaveis()
            Relatorio()
        Else
            MessageBox.Show("Não existe abastecimento no período informado!", "Relatório não será impresso!", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If


    End Sub

    Private Sub cboBico_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBico.KeyPress
        ' ****************************************************************************
        ' FUNÇÃO.....: cboBico_KeyPress
        ' CRIAÇÃO....: 21/11/02
        ' DESCRIÇÃO..: Evento executado ao clicar no tecle no campo.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Dim lTecla As Short = Asc(e.KeyChar)

        ' Enter is consumed and moves the focus to the print button.
        If lTecla = Keys.Enter Then
            ' Elimina o efeito BEEP ao teclar ENTER.
            lTecla = 0
            Me.btnImprimir.Focus()
        End If

        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub

#Region " EVENTOS DA DATA DE EMISSÃO "

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataEmissao_Enter
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento executado ao entrar no campo para preparar a Data.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Me.txtDataEmissao.Text = fDesmascaraData(Me.txtDataEmissao.Text)
        ' Entering the field shows the unmasked date and selects its first four characters, so
        ' typing replaces them.
        Me.txtDataEmissao.SelectionStart = 0
        Me.txtDataEmissao.SelectionLength = 4

    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataEmissao_KeyPress
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento executado no controle quando uma tecla é pressionada
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Dim lTecla As Short = Asc(e.KeyChar)

        ' Enter moves the focus along Emissão, Data inicial, Data final, Bico, Imprimir.
        If lTecla = Keys.Enter Then
            ' Elimina o efeito BEEP ao teclar ENTER.
            lTecla = 0
            Me.txtDataInicial.Focus()
        End If

        ' A key whose code is 0 after this call is discarded through e.Handled.
        ValidaInteiro(lTecla)

        If lTecla = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataEmissao_Leave
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento do campo que executa ao sair do controle para formatar o
        '              campo da Data da comanda.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Me.txtDataEmissao.Text = fMascaraData(Me.txtDataEmissao.Text)

    End Sub

#End Region

#Region " EVENTOS DA DATA INICIAL "

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataInicial_Enter
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento executado ao entrar no campo para preparar a Data.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Me.txtDataInicial.Text = fDesmascaraData(Me.txtDataInicial.Text)
        Me.txtDataInicial.SelectionStart = 0
        Me.txtDataInicial.SelectionLength = 4

    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataInicial_KeyPress
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento executado no controle quando uma tecla é pressionada
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Dim lTecla As Short = Asc(e.KeyChar)

        If lTecla = Keys.Enter Then

            ' Elimina o efeito BEEP ao teclar ENTER.
            lTecla = 0
            Me.txtDataFinal.Focus()


        End If

        ValidaInteiro(lTecla)

        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataInicial_Leave
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento do campo que executa ao sair do controle para formatar o
        '              campo da Data da comanda.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Me.txtDataInicial.Text = fMascaraData(Me.txtDataInicial.Text)

    End Sub


#End Region

#Region " EVENTOS DA DATA FINAL "

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataFinal_Enter
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento executado ao entrar no campo para preparar a Data.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Me.txtDataFinal.Text = fDesmascaraData(Me.txtDataFinal.Text)
        Me.txtDataFinal.SelectionStart = 0
        Me.txtDataFinal.SelectionLength = 4

    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataFinal_KeyPress
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento executado no controle para verificar se a tecla é uma lista é verdadeiro será 
        '              executado a função ValidaInteiro para validar uma lista de
        '              caracteres que são inteiros para os campos Inteiro, depois veficica se o 
        '              se é invertido e caso os inseriri e posicionar no início.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Dim lTecla As Short = Asc(e.KeyChar)

        If lTecla = Keys.Enter Then

            ' Elimina o efeito BEEP ao teclar ENTER.
            lTecla = 0
            Me.cboBico.Focus()

        End If

        ValidaInteiro(lTecla)

        If lTecla = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        ' ****************************************************************************
        ' FUNÇÃO.....: txtDataFinal_Leave
        ' CRIAÇÃO....: 10/11/02
        ' DESCRIÇÃO..: Evento do campo que executa ao sair do controle para formatar o 
        '              campo da Data da comanda.
        ' ALTERAÇÃO..:
        '
        ' ****************************************************************************

        Me.txtDataFinal.Text = fMascaraData(Me.txtDataFinal.Text)

    End Sub

#End Region
#End Region

End Class
