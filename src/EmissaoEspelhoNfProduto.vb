' Lists the product and fuel entries recorded on a chosen date in a checkbox grid, and prints a
' one-page summary for each checked entry through a print preview. AtualizaGridInclusao fills the
' grid from two grouped queries. Relatorio hands a PrintDocument to a preview dialog, whose
' PrintPage events go to LoopRelatorio. LoopRelatorio walks the grid rows with lIndex and copies
' the date, number, total and type of each checked row into form fields, then calls
' ImprimeEspelhoNotaProduto, which queries the items, prints the header through ImprimeCabecalho
' and draws the item table. All drawing shares lLinha as the running vertical offset in
' millimetres and goes through ImprimeTexto, which needs lE to hold the current page's event
' arguments.
Imports System.Drawing.Printing

''' <summary>
''' The form-level fields below carry state between the grid code and the print callbacks; the print
''' fields are overwritten for each page.
''' </summary>
Public Class EmissaoEspelhoNfProduto
    Inherits System.Windows.Forms.Form

    Private lFlagCadastro As Short
    Private lSQl As String
    ''' <summary>
    ''' Holds the event arguments of the page being drawn. LoopRelatorio stores them here before any
    ''' drawing, and ImprimeTexto takes its Graphics from them, so text can only be drawn once a
    ''' page event has set this.
    ''' </summary>
    Private lE As PrintPageEventArgs
    Private FontTitulo As New System.Drawing.Font("Verdana", 15)
    Private FontNormal As New System.Drawing.Font("Verdana", 10)
    Private FontNegrito As New Font("Verdana", 10, FontStyle.Bold)
    Private FontDados As New System.Drawing.Font("Verdana", 6)
    ''' <summary>
    ''' Margins and sizes are in millimetres, because LoopRelatorio switches each page's Graphics to
    ''' millimetre units; with these values the table spans x = 10 to x = 195 (10 + 185).
    ''' </summary>
    Private lMargemS As Single = 20    '-- Margem Superior
    Private lMargemE As Single = 10   '-- Margem da Esquerda
    Private lAltura As Single = 285
    Private lLargura As Single = 185
    ''' <summary>
    ''' Vertical offset below the top margin for the next row to draw; ImprimeCabecalho sets it to
    ''' 25 and each table row adds 5.
    ''' </summary>
    Private lLinha As Single

    Private lPenaDesenho As New System.Drawing.Pen(System.Drawing.Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Grid row of the page being printed; it starts at -1 so that the increment at the top of
    ''' LoopRelatorio lands on row 0.
    ''' </summary>
    Private lIndex As Short
    ''' <summary>
    ''' Set while a page is being built for a checked row; ZeraVariaveisControleRelatorio resets it
    ''' together with lIndex.
    ''' </summary>
    Private lPaginaAberta As Boolean
    ''' <summary>
    ''' Details of the entry being printed, copied from the grid row or looked up for each page;
    ''' ImprimeCabecalho reads them after ImprimeEspelhoNotaProduto has filled them.
    ''' </summary>
    Private lDataNota As Date
    Private lNumeroNota As String
    Private lCodigoFornecedor As Short
    Private lTipoEntrada As Short
    Private lNomeUsuario As String
    ''' <summary>
    ''' "P" marks a product entry and "C" a fuel entry, taken from the hidden Tipo column; it
    ''' selects the queries and lookups in ImprimeEspelhoNotaProduto.
    ''' </summary>
    Private lTipoProduto As String
    ''' <summary>
    ''' For fuel entries this keeps the summed total from the grid; for product entries it is reset
    ''' and rebuilt from the item lines.
    ''' </summary>
    Private lTotalNota As Decimal

    ''' <summary>
    ''' Column layout for the grid, rebuilt by CriaColunasGrid on every refresh.
    ''' </summary>
    Private lTableStyle As DataGridTableStyle

    ''' <summary>
    ''' Number of rows in the grid. It bounds the print loop and MarcaDesmarcaGrid, and a value of
    ''' zero disables printing.
    ''' </summary>
    Private lQtdGrid As Short
    ''' <summary>
    ''' Backing data for the grid. It is replaced with a new DataSet on every refresh, so checkbox
    ''' marks do not survive a change of date.
    ''' </summary>
    Private dsDadosGrid As New System.Data.DataSet
    Private dsTabela As New DataSet
    Private dataView As New DataView
    Private Bomba As New CadastroDLL.cBomba
    Private Combustivel As New CadastroDLL.cCombustivel
    Private EntradaProduto As New CadastroDLL.cEntradaProduto
    Private EntradaProdutoCabecalho As New CadastroDLL.cEntradaProdutoCabecalho
    Private Estoque As New CadastroDLL.cEstoque
    Private Fornecedor As New CadastroDLL.cFornecedor
    Private Produto As New CadastroDLL.cProduto
    Private Usuario As New CadastroDLL.cUsuario

    ''' <summary>
    ''' On opening, the form logs the audit entry, sets the date to today and loads that day's
    ''' entries before focusing the print button.
    ''' </summary>
    Private Sub EmissaoEspelhoNfProduto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sgp_variaveis_globais.GravaAuditoria(1, Name, 1, "")
        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(CStr(Now))
        AtualizaGridInclusao()
        btnImprimir.Focus()
    End Sub

    ''' <summary>
    ''' Closing the form writes the closing audit entry through Finaliza.
    ''' </summary>
    Private Sub EmissaoEspelhoNfProduto_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for the date in txtDataEmissao. The grid table's columns come from a
    ''' one-row query whose aliases give the names and types. One row is then added per product
    ''' document and per fuel note, with products first. Any failure shows the error text in a
    ''' message box.
    ''' </summary>
    Private Sub AtualizaGridInclusao()
        Dim dsDados As New System.Data.DataSet
        Dim dvDados As New System.Data.DataView
        Dim tbDados As New System.Data.DataTable
        Dim lIndex1, lIndex2 As Short
        Dim lDataRowGrid As DataRow
        Dim lTotal As Decimal

        ' This is reset first, so a failure before the grid is bound leaves the print button
        ' disabled in the Finally block.
        lQtdGrid = 0
        '-- Configura o Grid
        CriaColunasGrid("Table1")

        '-- Obtem Dados do Banco de Dados
        lSQl = "SELECT TOP 1 [Exclusivo Posto] AS Imprime, [Data do Acerto] AS Data, [Codigo de Barra] AS Numero, "
        ' This query only supplies the column names and types: Imprime, Data, Numero,
        ' NomeFornecedor, Total, Tipo and TipoEntrada, with the last two taking the type of
        ' Unidade. Its row is never copied into the grid.
        lSQl &= "Unidade AS NomeFornecedor, [Preco de Venda] AS Total, Unidade as Tipo, Unidade as TipoEntrada"
        lSQl &= "  FROM Produto"

        Try
            dsDados = EntradaProduto.MontaDS(lSQl)

            dsDadosGrid = New DataSet
            ' A table added without a name is given the name Table1 by the DataSet, which is the
            ' name used by the grid's DataMember and by the table style.
            dsDadosGrid.Tables.Add(tbDados)
            For lIndex1 = 0 To dsDados.Tables(0).Columns.Count - 1
                ' Copies each column name and data type into the empty grid table.
                dsDadosGrid.Tables(0).Columns.Add(dsDados.Tables(0).Columns.Item(lIndex1).ColumnName, dsDados.Tables(0).Columns.Item(lIndex1).DataType)
            Next

            '-- Obtem Dados do Banco de Dados - Produto
            lSQl = ""
            ' Produces one row per product document. The join with Fornecedor is made in the WHERE
            ' clause, and grouping by date, number, supplier and entry type sums Total do Custo
            ' over the document's items.
            lSQl &= "SELECT Entrada_Produto.[Data da Entrada] AS Data, Entrada_Produto.[Numero do Documento] AS Numero,"
            lSQl &= "       SUM(Entrada_Produto.[Total do Custo]) AS Total, Fornecedor.Nome AS NomeFornecedor, "
            lSQl &= "       Entrada_Produto.[Tipo da Entrada]"
            lSQl &= "  FROM Entrada_Produto, Fornecedor"
            ' Both tables are limited to the current company, gEmpresa.
            lSQl &= " WHERE Entrada_Produto.Empresa = " & CStr(gEmpresa)
            lSQl &= "   AND Fornecedor.Empresa = " & CStr(gEmpresa)
            lSQl &= "   AND Fornecedor.Codigo = Entrada_Produto.[Codigo do Fornecedor]"
            ' CDate throws if the text is not a date, and the Catch block reports the error.
            lSQl &= "   AND Entrada_Produto.[Data da Entrada] = " & sgp_variaveis_globais.preparaData(CDate(txtDataEmissao.Text))
            lSQl &= " GROUP BY Entrada_Produto.[Data da Entrada], Entrada_Produto.[Numero do Documento], Fornecedor.Nome, Entrada_Produto.[Tipo da Entrada]"
            lSQl &= " ORDER BY Entrada_Produto.[Data da Entrada], Entrada_Produto.[Numero do Documento], Fornecedor.Nome, Entrada_Produto.[Tipo da Entrada]"
            dsDados = EntradaProduto.MontaDS(lSQl)

            tbDados = dsDados.Tables(0)
            dvDados = dsDados.Tables(0).DefaultView

            ' Copies each grouped row into the grid, unchecked and marked "P" as a product entry.
            For lIndex1 = 0 To dvDados.Count - 1
                lDataRowGrid = dsDadosGrid.Tables(0).NewRow
                lDataRowGrid.Item("Imprime") = False
                lDataRowGrid.Item("Data") = dvDados.Item(lIndex1).Item("Data")
                lDataRowGrid.Item("Numero") = dvDados.Item(lIndex1).Item("Numero")
                lDataRowGrid.Item("NomeFornecedor") = dvDados.Item(lIndex1).Item("NomeFornecedor")
                lDataRowGrid.Item("Total") = dvDados.Item(lIndex1).Item("Total")
                lDataRowGrid.Item("Tipo") = "P"
                ' Entry types 1 to 4 get a description. Any other code leaves TipoEntrada null,
                ' which shows blank through the column's NullText.
                If dvDados.Item(lIndex1).Item("Tipo da Entrada") = "1" Then
                    lDataRowGrid.Item("TipoEntrada") = "NF de Entrada"
                ElseIf dvDados.Item(lIndex1).Item("Tipo da Entrada") = "2" Then
                    lDataRowGrid.Item("TipoEntrada") = "Acerto de Estoque"
                ElseIf dvDados.Item(lIndex1).Item("Tipo da Entrada") = "3" Then
                    lDataRowGrid.Item("TipoEntrada") = "Inventário"
                ElseIf dvDados.Item(lIndex1).Item("Tipo da Entrada") = "4" Then
                    lDataRowGrid.Item("TipoEntrada") = "Transferência"
                End If
                dsDadosGrid.Tables(0).Rows.Add(lDataRowGrid)
                ' Commits each row as it is added, so the grid table holds no pending changes.
                dsDadosGrid.AcceptChanges()
            Next

            '-- Obtem Dados do Banco de Dados - Combustivel
            lSQl = ""
            ' Fuel notes are grouped the same way by date, note number and supplier, summing Valor
            ' da Entrada.
            lSQl &= "SELECT Entrada_Combustivel.Data, Entrada_Combustivel.[Numero da Nota] AS Numero,"
            lSQl &= "       SUM(Entrada_Combustivel.[Valor da Entrada]) AS Total, Fornecedor.Nome AS NomeFornecedor"
            lSQl &= "  FROM Entrada_Combustivel, Fornecedor"
            lSQl &= " WHERE Entrada_Combustivel.Empresa = " & CStr(gEmpresa)
            lSQl &= "   AND Fornecedor.Empresa = " & CStr(gEmpresa)
            lSQl &= "   AND Fornecedor.Codigo = Entrada_Combustivel.[Codigo do Fornecedor]"
            lSQl &= "   AND Entrada_Combustivel.Data = " & sgp_variaveis_globais.preparaData(CDate(txtDataEmissao.Text))
            lSQl &= " GROUP BY Entrada_Combustivel.Data, Entrada_Combustivel.[Numero da Nota], Fornecedor.Nome"
            lSQl &= " ORDER BY Entrada_Combustivel.Data, Entrada_Combustivel.[Numero da Nota], Fornecedor.Nome"
            dsDados = EntradaProduto.MontaDS(lSQl)

            dvDados = dsDados.Tables(0).DefaultView

            For lIndex1 = 0 To dvDados.Count - 1
                lDataRowGrid = dsDadosGrid.Tables(0).NewRow
                lDataRowGrid.Item("Imprime") = False
                lDataRowGrid.Item("Data") = dvDados.Item(lIndex1).Item("Data")
                lDataRowGrid.Item("Numero") = dvDados.Item(lIndex1).Item("Numero")
                lDataRowGrid.Item("NomeFornecedor") = dvDados.Item(lIndex1).Item("NomeFornecedor")
                lDataRowGrid.Item("Total") = dvDados.Item(lIndex1).Item("Total")
                ' "C" makes LoopRelatorio and ImprimeEspelhoNotaProduto treat this row as a fuel
                ' note.
                lDataRowGrid.Item("Tipo") = "C"
                lDataRowGrid.Item("TipoEntrada") = "Entrada de Combustível"
                dsDadosGrid.Tables(0).Rows.Add(lDataRowGrid)
                dsDadosGrid.AcceptChanges()
            Next

            '-- Popula Grid
            With dtgDados
                ' The styles are cleared first so that only the freshly built style for Table1
                ' remains on the grid.
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = dsDadosGrid
                .DataMember = "Table1"
                ' The row count is taken only after the grid is bound, so it stays 0 if any
                ' earlier step failed.
                lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
            End With
        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            '-- foca o botao Imprimir
            If lQtdGrid > 0 Then
                btnImprimir.Enabled = True
                btnImprimir.Focus()
            Else
                btnImprimir.Enabled = False
                btnSair.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid's column style for the named table. The order of the columns fixes the
    ''' indexes that LoopRelatorio reads with dtgDados.Item: 0 Imprime, 1 Data, 2 Numero, 3
    ''' NomeFornecedor, 4 Total, 5 Tipo, 6 TipoEntrada. Reordering the columns here changes what
    ''' gets printed.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        Dim leColunaBoolean As DataGridBoolColumn
        Dim leColunaTexto As DataGridTextBoxColumn

        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        '-- Cria Coluna Boolean
        leColunaBoolean = New DataGridBoolColumn
        With leColunaBoolean
            .MappingName = "Imprime" '-- Nome da Coluna (mapping name)
            .HeaderText = "Imprime" '-- Nome que aparece no Grid
            .Width = 40 '-- Largura da coluna
            .NullText = ""
            .ReadOnly = False
            ' A null cell displays and reads as unchecked.
            .NullValue = .FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(leColunaBoolean)

        '-- Cria Coluna Texto 1
        leColunaTexto = New DataGridTextBoxColumn
        With leColunaTexto
            .MappingName = "Data" '-- Nome da Coluna (mapping name)
            .HeaderText = "Data" '-- Nome que aparece no Grid
            .Width = 70 '-- Largura da coluna
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(leColunaTexto)

        '-- Cria Coluna Texto 2
        leColunaTexto = New DataGridTextBoxColumn
        With leColunaTexto
            .MappingName = "Numero" '-- Nome da Coluna (mapping name)
            .HeaderText = "Número da Nota" '-- Nome que aparece no Grid
            .Width = 100 '-- Largura da coluna
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(leColunaTexto)

        '-- Cria Coluna Texto 3
        leColunaTexto = New DataGridTextBoxColumn
        With leColunaTexto
            .MappingName = "NomeFornecedor" '-- Nome da Coluna (mapping name)
            .HeaderText = "Fornecedor" '-- Nome que aparece no Grid
            .Width = 150 '-- Largura da coluna
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(leColunaTexto)

        '-- Cria Coluna Texto 4
        leColunaTexto = New DataGridTextBoxColumn
        With leColunaTexto
            .MappingName = "Total" '-- Nome da Coluna (mapping name)
            .HeaderText = "Total" '-- Nome que aparece no Grid
            .Width = 70 '-- Largura da coluna
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(leColunaTexto)

        '-- Cria Coluna Texto 5 - oculta
        leColunaTexto = New DataGridTextBoxColumn
        With leColunaTexto
            .MappingName = "Tipo" '-- Nome da Coluna (mapping name)
            .HeaderText = "Tipo" '-- Nome que aparece no Grid
            ' A width of 1 hides the column but keeps it at index 5, where LoopRelatorio reads the
            ' P or C type.
            .Width = 1 '-- Largura da coluna
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(leColunaTexto)

        '-- Cria Coluna Texto 6
        leColunaTexto = New DataGridTextBoxColumn
        With leColunaTexto
            .MappingName = "TipoEntrada" '-- Nome da Coluna (mapping name)
            .HeaderText = "Tipo de Documento" '-- Nome que aparece no Grid
            .Width = 140 '-- Largura da coluna
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(leColunaTexto)
    End Sub

    ''' <summary>
    ''' Writes the closing audit entry.
    ''' </summary>
    Private Sub Finaliza()
        sgp_variaveis_globais.GravaAuditoria(1, Name, 11, "")
    End Sub

    ''' <summary>
    ''' Draws the 25 mm header box and the header text for the entry being printed. It relies on
    ''' lCodigoFornecedor, lTipoEntrada, lNomeUsuario, lDataNota and lNumeroNota being set
    ''' beforehand, and it resets lLinha to 25 so the item table starts just below the box.
    ''' </summary>
    Private Sub ImprimeCabecalho(ByVal e As PrintPageEventArgs)
        Dim lGraphics As Graphics = e.Graphics()
        Dim lNomeFornecedor As String
        Dim lTipoEntradaDescricao As String

        lLinha = 25
        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, lLinha)
        lGraphics = Nothing

        ' If the supplier lookup fails, the name stays empty and the line prints only its label.
        If Fornecedor.LocalizarCodigo(gEmpresa, lCodigoFornecedor) Then
            lNomeFornecedor = Fornecedor.Nome
        End If

        ' Codes 1 to 4 come from the product entry, and ImprimeEspelhoNotaProduto assigns 5 to
        ' every fuel note. Any other code prints the label with no description.
        If lTipoEntrada = 1 Then
            lTipoEntradaDescricao = "1-Normal"
        ElseIf lTipoEntrada = 2 Then
            lTipoEntradaDescricao = "2-Acerto de Estoque"
        ElseIf lTipoEntrada = 3 Then
            lTipoEntradaDescricao = "3-Inventário"
        ElseIf lTipoEntrada = 4 Then
            lTipoEntradaDescricao = "4-Transferência"
        ElseIf lTipoEntrada = 5 Then
            lTipoEntradaDescricao = "5-Combustível"
        End If

        '-- Imprime dados da loja e do relatório
        ImprimeTexto(gNomeEmpresa, FontNormal, lMargemE + 1, lMargemE + 110, lMargemS + 5, "E")
        ImprimeTexto(gCidadeEmpresa & ",", FontNormal, lMargemE + 110, lMargemE + lLargura - 25, lMargemS + 5, "D")
        ImprimeTexto(sgp_variaveis_globais.fMascaraData(CStr(Now.Date)), FontNormal, lLargura - 25, lMargemE + lLargura, lMargemS + 5, "D")

        ImprimeTexto("ESPELHO DE NOTA FISCAL", FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 10, "E")
        ImprimeTexto("TIPO MOVIMENTO: " & lTipoEntradaDescricao, FontNormal, lMargemE + 90, lMargemE + lLargura, lMargemS + 10, "D")
        ImprimeTexto("FORNECEDOR: " & lNomeFornecedor, FontNormal, lMargemE + 1, lMargemE + lLargura, lMargemS + 15, "E")
        ImprimeTexto("DATA: " & sgp_variaveis_globais.fMascaraData(CStr(lDataNota)), FontNormal, lMargemE + 1, lMargemE + 87, lMargemS + 20, "E")
        ImprimeTexto("NUMERO DA NF: " & lNumeroNota, FontNormal, lMargemE + 90, lMargemE + lLargura, lMargemS + 20, "D")
        ImprimeTexto("DIGITADA POR: " & lNomeUsuario, FontNormal, lMargemE + 1, lMargemE + 100, lMargemS + 25, "E")
    End Sub

    ''' <summary>
    ''' Prints one entry. It loads the entry's item lines, fills the header fields, draws the header
    ''' and a seven-column table, then draws a totals row. The columns split at 12, 80, 100, 120,
    ''' 140 and 160 mm from the left margin, and each row is 5 mm high.
    ''' </summary>
    Private Sub ImprimeEspelhoNotaProduto(ByVal e As PrintPageEventArgs)
        Dim lIndex1 As Short
        Dim lLucroString As String
        Dim lDiferenca As Decimal

        ' Product entries come from Entrada_Produto and fuel notes from Entrada_Combustivel; both
        ' queries match on company, date and document number.
        If lTipoProduto = "P" Then
            lSQl = "SELECT [Codigo do Produto], [Tipo da Entrada], [Preco de Custo], Quantidade, [Total do Custo],"
            lSQl &= "      [Codigo do Fornecedor], [Data da Digitacao], [Observacao]"
            lSQl &= "  FROM Entrada_Produto"
            lSQl &= " WHERE Empresa = " & CStr(gEmpresa)
            lSQl &= "   AND [Data da Entrada] = " & sgp_variaveis_globais.preparaData(lDataNota)
            lSQl &= "   AND [Numero do Documento] = " & sgp_variaveis_globais.preparaTexto(lNumeroNota)
            lSQl &= " ORDER BY [Data da Entrada], [Numero do Documento]"
        ElseIf lTipoProduto = "C" Then
            lSQl = "SELECT [Tipo de Combustivel], [Valor do Litro], Quantidade, [Valor da Entrada],"
            lSQl &= "      [Codigo do Fornecedor]"
            lSQl &= "  FROM Entrada_Combustivel"
            lSQl &= " WHERE Empresa = " & CStr(gEmpresa)
            lSQl &= "   AND Data = " & sgp_variaveis_globais.preparaData(lDataNota)
            lSQl &= "   AND [Numero da Nota] = " & sgp_variaveis_globais.preparaTexto(lNumeroNota)
            lSQl &= " ORDER BY Data, [Numero da Nota], [Tipo de Combustivel]"
        End If

        ' The supplier for the header is taken from the first item row, so the query is expected
        ' to return at least one row; dataView.Item(0) throws otherwise.
        dsTabela = EntradaProduto.MontaDS(lSQl)
        Dim dtDadosLinha As DataTable = dsTabela.Tables(0)

        dataView = dsTabela.Tables(0).DefaultView

        lCodigoFornecedor = dataView.Item(0).Item("Codigo do Fornecedor")

        If lTipoProduto = "P" Then
            lTipoEntrada = dataView.Item(0).Item("Tipo da Entrada")

            lNomeUsuario = ""
            ' The user name is filled only when both lookups succeed. This lookup also loads the
            ' header record whose TotalNota is compared with the item sum after the table.
            If EntradaProdutoCabecalho.LocalizarCodigo(gEmpresa, lDataNota, lNumeroNota) Then
                If Usuario.LocalizarCodigo(EntradaProdutoCabecalho.CodigoUsuario) Then
                    lNomeUsuario = Usuario.Nome
                End If
            End If
        ElseIf lTipoProduto = "C" Then
            ' Fuel notes print as type 5 with no user name.
            lTipoEntrada = 5
            lNomeUsuario = ""
        End If

        ' Called only after the header fields above are set; it resets lLinha to 25 before the
        ' table begins.
        ImprimeCabecalho(e)

        Dim lGraphics As Graphics = e.Graphics()

        ' Draws the column title row, 5 mm high, with the same dividers as the item rows.
        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 12, lMargemS + lLinha, lMargemE + 12, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 80, lMargemS + lLinha, lMargemE + 80, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 100, lMargemS + lLinha, lMargemE + 100, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 160, lMargemS + lLinha, lMargemE + 160, lMargemS + lLinha + 5)

        ImprimeTexto("Cod.", FontNormal, lMargemE, lMargemE + 12, lMargemS + lLinha + 5, "C")
        ImprimeTexto("Nome do Produto", FontNormal, lMargemE + 12, lMargemE + 80, lMargemS + lLinha + 5, "C")
        ImprimeTexto("Custo", FontNormal, lMargemE + 80, lMargemE + 100, lMargemS + lLinha + 5, "C")
        ImprimeTexto("Quantidade", FontNormal, lMargemE + 100, lMargemE + 120, lMargemS + lLinha + 5, "C")
        ImprimeTexto("Total", FontNormal, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "C")
        ImprimeTexto("V.Venda", FontNormal, lMargemE + 140, lMargemE + 160, lMargemS + lLinha + 5, "C")
        ImprimeTexto("Lucro", FontNormal, lMargemE + 160, lMargemE + 185, lMargemS + lLinha + 5, "C")
        ' After the title row lLinha is 30, so item row i starts at 20 + 30 + 5i mm from the
        ' drawing origin; for example, the first item row starts at 50 mm.
        lLinha = lLinha + 5

        ' Only product entries rebuild the total from their lines. Fuel notes keep the grid total
        ' set by LoopRelatorio, and that value is what prints on their totals row.
        If lTipoProduto = "P" Then
            lTotalNota = 0
        End If

        For lIndex1 = 0 To dataView.Count - 1
            lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
            lGraphics.DrawLine(lPenaDesenho, lMargemE + 12, lMargemS + lLinha, lMargemE + 12, lMargemS + lLinha + 5)
            lGraphics.DrawLine(lPenaDesenho, lMargemE + 80, lMargemS + lLinha, lMargemE + 80, lMargemS + lLinha + 5)
            lGraphics.DrawLine(lPenaDesenho, lMargemE + 100, lMargemS + lLinha, lMargemE + 100, lMargemS + lLinha + 5)
            lGraphics.DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
            lGraphics.DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + 5)
            lGraphics.DrawLine(lPenaDesenho, lMargemE + 160, lMargemS + lLinha, lMargemE + 160, lMargemS + lLinha + 5)

            If lTipoProduto = "P" Then
                ' Prints the product code, then the product name only when the product lookup
                ' succeeds.
                ImprimeTexto(dataView.Item(lIndex1).Item("Codigo do Produto"), FontNormal, lMargemE, lMargemE + 12, lMargemS + lLinha + 5, "D")
                If Produto.LocalizarCodigo(dataView.Item(lIndex1).Item("Codigo do Produto")) Then
                    ImprimeTexto(Produto.Nome, FontNormal, lMargemE + 12, lMargemE + 80, lMargemS + lLinha + 5, "E")
                End If
                ImprimeTexto(FormatNumber(dataView.Item(lIndex1).Item("Preco de Custo"), 2), FontNormal, lMargemE + 80, lMargemE + 100, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(dataView.Item(lIndex1).Item("Quantidade"), 2), FontNormal, lMargemE + 100, lMargemE + 120, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(dataView.Item(lIndex1).Item("Total do Custo"), 2), FontNormal, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "D")
                ' Each line total is rounded to two decimals before it is added. For example,
                ' 10.006 and 4.994 are added as 10.01 + 4.99 = 15.00.
                lTotalNota = lTotalNota + FormatNumber(dataView.Item(lIndex1).Item("Total do Custo"), 2)
                If Estoque.LocalizarCodigo(gEmpresa, dataView.Item(lIndex1).Item("Codigo do Produto")) Then
                    ImprimeTexto(FormatNumber(Estoque.PrecoVenda, 2), FontNormal, lMargemE + 140, lMargemE + 160, lMargemS + lLinha + 5, "D")
                    ' Margin over cost is (sale - cost) * 100 / cost. For example, cost 4.00 and
                    ' sale 5.00 give 25.00%. The margin stays blank when the cost is zero. Sale price and margin
                    ' stay blank when the product has no stock record for the company.
                    If dataView.Item(lIndex1).Item("Preco de Custo") <> 0 Then
                        lLucroString = FormatNumber(((Estoque.PrecoVenda - dataView.Item(lIndex1).Item("Preco de Custo")) * 100) / dataView.Item(lIndex1).Item("Preco de Custo"), 2) & "%"
                        ImprimeTexto(lLucroString, FontNormal, lMargemE + 160, lMargemE + 185, lMargemS + lLinha + 5, "D")
                    End If
                End If
            ElseIf lTipoProduto = "C" Then
                ' For fuel, the type code fills the code column and the name comes from the fuel
                ' record.
                ImprimeTexto(dataView.Item(lIndex1).Item("Tipo de Combustivel"), FontNormal, lMargemE, lMargemE + 12, lMargemS + lLinha + 5, "D")
                If Combustivel.LocalizarCodigo(gEmpresa, dataView.Item(lIndex1).Item("Tipo de Combustivel")) Then
                    ImprimeTexto(Combustivel.Nome, FontNormal, lMargemE + 12, lMargemE + 80, lMargemS + lLinha + 5, "E")
                End If
                ImprimeTexto(FormatNumber(dataView.Item(lIndex1).Item("Valor do Litro"), 2), FontNormal, lMargemE + 80, lMargemE + 100, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(dataView.Item(lIndex1).Item("Quantidade"), 2), FontNormal, lMargemE + 100, lMargemE + 120, lMargemS + lLinha + 5, "D")
                ImprimeTexto(FormatNumber(dataView.Item(lIndex1).Item("Valor da Entrada"), 2), FontNormal, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "D")
                If Bomba.LocalizarTipoCombustivel(gEmpresa, dataView.Item(lIndex1).Item("Tipo de Combustivel")) Then
                    ImprimeTexto(FormatNumber(Bomba.PrecoVenda, 2), FontNormal, lMargemE + 140, lMargemE + 160, lMargemS + lLinha + 5, "D")
                    ' Same margin on the price per litre, using the pump's sale price for that
                    ' fuel type. Blank when no pump has that fuel type or the price per litre is zero.
                    If dataView.Item(lIndex1).Item("Valor do Litro") <> 0 Then
                        lLucroString = FormatNumber(((Bomba.PrecoVenda - dataView.Item(lIndex1).Item("Valor do Litro")) * 100) / dataView.Item(lIndex1).Item("Valor do Litro"), 2) & "%"
                        ImprimeTexto(lLucroString, FontNormal, lMargemE + 160, lMargemE + 185, lMargemS + lLinha + 5, "D")
                    End If
                End If
            End If
            lLinha = lLinha + 5

        Next


        ' Product entries print the header's TotalNota in bold and compare it with the rounded sum
        ' of the lines.
        If lTipoProduto = "P" Then
            ImprimeTexto(FormatNumber(EntradaProdutoCabecalho.TotalNota, 2), FontNegrito, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "D")

            lDiferenca = EntradaProdutoCabecalho.TotalNota - lTotalNota

            ' A gap of more than 0.02 in either direction prints the line sum after "* Erro"; a
            ' nonzero gap within 0.02 prints as Dif. For example, a header of 100.00 with lines
            ' summing to 99.99 prints Dif. 0.01, while lines summing to 99.90 print the error
            ' mark.
            If lDiferenca < -0.02 Or lDiferenca > 0.02 Then
                ImprimeTexto("* Erro " & lTotalNota, FontNegrito, lMargemE + 140, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            ElseIf lDiferenca <> 0 Then
                ImprimeTexto("Dif. " & FormatNumber(lDiferenca, 2), FontNegrito, lMargemE + 140, lMargemE + lLargura, lMargemS + lLinha + 5, "C")
            End If
        Else
            ' Fuel notes print the grid total that LoopRelatorio copied into lTotalNota.
            ImprimeTexto(FormatNumber(lTotalNota, 2), FontNegrito, lMargemE + 120, lMargemE + 140, lMargemS + lLinha + 5, "D")
        End If

        ' The totals row box is drawn after its text, at the same lLinha, with dividers only
        ' around the Total column; lLinha then moves past it.
        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 120, lMargemS + lLinha, lMargemE + 120, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 140, lMargemS + lLinha, lMargemE + 140, lMargemS + lLinha + 5)
        ImprimeTexto("TOTAL", FontNegrito, lMargemE, lMargemE + 115, lMargemS + lLinha + 5, "D")
        lLinha = lLinha + 5

        lGraphics = Nothing
    End Sub

    ''' <summary>
    ''' Draws one 5 mm row that holds two products side by side in 6-point type, each with a code, a
    ''' name, a value and four quantity columns between fixed dividers. When pCodigo1 is "COD.", the
    ''' row is treated as a title row and every cell is centred. Otherwise codes, values and the
    ''' start column are right-aligned, names are left-aligned, and the last three columns of each
    ''' half stay centred.
    ''' </summary>
    Private Sub ImprimeProduto(ByVal Rel As PrintPageEventArgs, ByVal pCodigo1 As String, ByVal pNome1 As String, ByVal pValor1 As String, ByVal pInicio1 As String, ByVal pEntrada1 As String, ByVal pSaida1 As String, ByVal pSaldo1 As String, ByVal pCodigo2 As String, ByVal pNome2 As String, ByVal pValor2 As String, ByVal pInicio2 As String, ByVal pEntrada2 As String, ByVal pSaida2 As String, ByVal pSaldo2 As String)
        Dim lPosicao1 As String = "C"
        Dim lPosicao2 As String = "C"
        Dim lPosicao3 As String = "C"
        Dim lGraphics As Graphics

        If pCodigo1 <> "COD." Then
            lPosicao1 = "D"
            lPosicao2 = "E"
        End If

        lGraphics = Rel.Graphics()

        lGraphics.DrawRectangle(lPenaDesenho, lMargemE, lMargemS + lLinha, lLargura, 5)

        lGraphics.DrawLine(lPenaDesenho, lMargemE + 7, lMargemS + lLinha, lMargemE + 7, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 48, lMargemS + lLinha, lMargemE + 48, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 58, lMargemS + lLinha, lMargemE + 58, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 68, lMargemS + lLinha, lMargemE + 68, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 76, lMargemS + lLinha, lMargemE + 76, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 84, lMargemS + lLinha, lMargemE + 84, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 92, lMargemS + lLinha, lMargemE + 92, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 99, lMargemS + lLinha, lMargemE + 99, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 141, lMargemS + lLinha, lMargemE + 141, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 151, lMargemS + lLinha, lMargemE + 151, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 161, lMargemS + lLinha, lMargemE + 161, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 169, lMargemS + lLinha, lMargemE + 169, lMargemS + lLinha + 5)
        lGraphics.DrawLine(lPenaDesenho, lMargemE + 177, lMargemS + lLinha, lMargemE + 177, lMargemS + lLinha + 5)

        ' The text boxes end 4 mm into the 5 mm row, so the small type sits inside the box.
        ImprimeTexto(pCodigo1, FontDados, lMargemE, lMargemE + 7, lMargemS + lLinha + 4, lPosicao1)
        ImprimeTexto(pNome1, FontDados, lMargemE + 7, lMargemE + 48, lMargemS + lLinha + 4, lPosicao2)
        ImprimeTexto(pValor1, FontDados, lMargemE + 48, lMargemE + 58, lMargemS + lLinha + 4, lPosicao1)
        ImprimeTexto(pInicio1, FontDados, lMargemE + 58, lMargemE + 68, lMargemS + lLinha + 4, lPosicao1)
        ImprimeTexto(pEntrada1, FontDados, lMargemE + 68, lMargemE + 76, lMargemS + lLinha + 4, lPosicao3)
        ImprimeTexto(pSaida1, FontDados, lMargemE + 76, lMargemE + 84, lMargemS + lLinha + 4, lPosicao3)
        ImprimeTexto(pSaldo1, FontDados, lMargemE + 84, lMargemE + 92, lMargemS + lLinha + 4, lPosicao3)
        ImprimeTexto(pCodigo2, FontDados, lMargemE + 92, lMargemE + 99, lMargemS + lLinha + 4, lPosicao1)
        ImprimeTexto(pNome2, FontDados, lMargemE + 99, lMargemE + 141, lMargemS + lLinha + 4, lPosicao2)
        ImprimeTexto(pValor2, FontDados, lMargemE + 141, lMargemE + 151, lMargemS + lLinha + 4, lPosicao1)
        ImprimeTexto(pInicio2, FontDados, lMargemE + 151, lMargemE + 161, lMargemS + lLinha + 4, lPosicao1)
        ImprimeTexto(pEntrada2, FontDados, lMargemE + 161, lMargemE + 169, lMargemS + lLinha + 4, lPosicao3)
        ImprimeTexto(pSaida2, FontDados, lMargemE + 169, lMargemE + 177, lMargemS + lLinha + 4, lPosicao3)
        ImprimeTexto(pSaldo2, FontDados, lMargemE + 177, lMargemE + 185, lMargemS + lLinha + 4, lPosicao3)

        ' Advances to the next row by the same 5 mm used in the item table.
        lLinha = lLinha + 5

        lGraphics = Nothing

    End Sub

    ''' <summary>
    ''' Draws a string inside the horizontal span pXI to pXF, aligned by pPosicao: "C" centres it,
    ''' "E" aligns it left and "D" aligns it right; any other value keeps StringFormat's default
    ''' left alignment. The box is one font height plus 0.5 tall and ends 0.2 below pYF. With a font
    ''' height of 4, for example, Y = pYF - 4.3 and the height is 4.5. Font heights are measured on
    ''' the Graphics held in lE, so that Graphics must already use millimetre units.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim lStringFormat As New StringFormat
        Dim lLayout As New RectangleF
        With lLayout
            .X = pXI
            .Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
            .Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
            .Width = pXF - pXI
        End With
        Select Case pPosicao
            Case "C"
                lStringFormat.Alignment = StringAlignment.Center
            Case "E"
                lStringFormat.Alignment = StringAlignment.Near
            Case "D"
                lStringFormat.Alignment = StringAlignment.Far
        End Select
        ' The text is centred vertically within the box.
        lStringFormat.LineAlignment = StringAlignment.Center
        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, lLayout, lStringFormat)
    End Sub

    ''' <summary>
    ''' PrintPage handler: each call prints the next checked grid row as one page, then sets
    ''' HasMorePages by looking ahead for another checked row. Example with rows checked as F, T, F,
    ''' T: the first call moves from row 0 to row 1 and prints it, sees that row 2 is unchecked,
    ''' finds row 3 and sets lIndex to 2. The second call increments lIndex to 3, prints that row
    ''' and, since it is the last row, ends the job and resets the counters.
    ''' </summary>
    Private Sub LoopRelatorio(ByVal sender As Object, ByVal Rel As PrintPageEventArgs)

        '-- Conta "Index"
        lIndex = lIndex + 1

        '-- Verifica se o index é um produto que será listado, ou se está posicionado em um produto que não é para listar.
        If dtgDados.Item(lIndex, 0) = False Then
            '-- Esta em um produto que não será impresso.
            '-- Vai para o proximo produto que será impresso
            For lIndexAux As Short = lIndex To CShort(lQtdGrid - 1)
                ' Moves to the first checked row at or after lIndex and marks the page to be
                ' rebuilt. If no checked row is left, lIndex stays on an unchecked row and this
                ' call draws nothing.
                If dtgDados.Item(lIndexAux, 0) = True Then
                    lPaginaAberta = False '-- Faz a pagina ser reaberta, para começar a ser montada novamente.
                    lIndex = lIndexAux '-- Posiciona o index no produto encontrado para ser impresso.
                    Exit For
                End If
            Next
        End If

        '-- Verifica se o index está em um produto a ser impresso que não tem pagina em aberto.
        If dtgDados.Item(lIndex, 0) = True Then

            If lPaginaAberta = False Then
                Rel.HasMorePages = True
                lPaginaAberta = True
            End If

            ' Reads the cells by column index, in the order set by CriaColunasGrid; Total is
            ' converted through fValidaValor.
            lDataNota = dtgDados.Item(lIndex, 1)
            lNumeroNota = dtgDados.Item(lIndex, 2)
            lTotalNota = sgp_variaveis_globais.fValidaValor(dtgDados.Item(lIndex, 4))
            lTipoProduto = dtgDados.Item(lIndex, 5)

            ' Must be set before ImprimeEspelhoNotaProduto runs, because every ImprimeTexto call
            ' measures and draws through lE.
            lE = Rel
            Dim lMarginBounds As Rectangle = Rel.MarginBounds
            Dim lLeft As Single = lMarginBounds.Left
            Dim lHeight As Single = FontTitulo.GetHeight(Rel.Graphics)
            Dim lGraphicsPagina As Graphics = Rel.Graphics

            ' All coordinates in this form are millimetres, so each page's Graphics is switched
            ' before any drawing; the pen width of 0.3 is then also in millimetres.
            lGraphicsPagina.PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3

            Dim lTopo As Single = lMargemS + 3
            lLeft = lMargemE + 3

            ImprimeEspelhoNotaProduto(Rel)

            lE = Rel
            lGraphicsPagina = Nothing
            lPaginaAberta = False
        End If


        '-- Verifica se o Index esta na ultima linha
        If lIndex = lQtdGrid - 1 Then
            '-- Termina a listagem
            Rel.HasMorePages = False
            ' Reaching the last row ends the job and resets lIndex and lPaginaAberta, so a later
            ' run of the same document, such as printing from the preview, starts again at row 0.
            ZeraVariaveisControleRelatorio()
        Else
            '-- Verifica se existe proxima pagina
            Rel.HasMorePages = False
            ' HasMorePages was just set to False; only a checked row further on turns it back on.
            If dtgDados.Item(lIndex + 1, 0) = False Then
                '-- Proximoa linha não esta marcada, verifica no restante do grid se tem alguma linha marcada
                For lIndexAux As Short = lIndex + 1 To CShort(lQtdGrid - 1)
                    If dtgDados.Item(lIndexAux, 0) = True Then
                        Rel.HasMorePages = True
                        lPaginaAberta = True
                        ' Set to one less than the found row, because the next call increments
                        ' lIndex before reading it.
                        lIndex = lIndexAux - 1
                        Exit For
                    End If
                Next
            Else
                '-- Linha seguinte esta marcada para impressao
                Rel.HasMorePages = True
            End If

            ' No checked row remains, so the counters are reset for the next run.
            If Rel.HasMorePages = False Then
                ZeraVariaveisControleRelatorio()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks or clears the Imprime cell of every grid row for the mark-all and clear-all buttons;
    ''' it does nothing when the grid is empty.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim lIndex As Short

        If lQtdGrid > 0 Then
            For lIndex = 0 To lQtdGrid - 1
                dtgDados.Item(lIndex, 0) = pMarca
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows the print preview at 100% zoom. The preview pulls pages by raising PrintPage, which
    ''' LoopRelatorio handles. The counters are reset first so the first page starts at row 0, and
    ''' the dialog and the document are both disposed once the dialog closes.
    ''' </summary>
    Private Sub Relatorio()
        Dim lPreview As PrintPreviewDialog
        Dim lPrint As New PrintDocument

        ZeraVariaveisControleRelatorio()

        '-- Determina qual é o procedimento (Chamado Apos Print)
        AddHandler lPrint.PrintPage, AddressOf LoopRelatorio

        '-- Determina qual é o documento a ser impresso no preview
        lPreview = New PrintPreviewDialog
        With lPreview
            .Document = lPrint
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1.0
            .Text = "Catálogo de Produtos"
            .ShowDialog()
        End With
        lPreview.Dispose()
        lPrint.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True only when the date text parses as a date; otherwise it shows a warning and puts
    ''' the focus back on the field.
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

    ''' <summary>
    ''' Called before a print run starts and again once the last page has been produced.
    ''' </summary>
    Private Sub ZeraVariaveisControleRelatorio()
        lIndex = -1
        lPaginaAberta = False
    End Sub

    ''' <summary>
    ''' On entry, the mask is removed for editing and the first two characters are selected.
    ''' </summary>
    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        txtDataEmissao.Text = sgp_variaveis_globais.fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 2
    End Sub

    ''' <summary>
    ''' Enter moves the focus to the print button instead of being typed, and the key code is then
    ''' passed to ValidaInteiro. If the code is 0 after these steps, the key is marked as handled so
    ''' the character is not inserted.
    ''' </summary>
    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = CInt(Keys.Return) Then
            KeyAscii = 0
            btnImprimir.Focus()
        End If
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' On leaving, the mask is reapplied. A valid date reloads the grid for that day and discards
    ''' earlier marks; an invalid date shows a warning and returns the focus to the field.
    ''' </summary>
    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = sgp_variaveis_globais.fMascaraData(txtDataEmissao.Text)

        If Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Data Inválida", "Dados Inválido", MessageBoxButtons.OK)
            txtDataEmissao.Focus()
        Else
            AtualizaGridInclusao()
        End If
    End Sub

    ''' <summary>
    ''' Prints only when the date is valid, after recording an audit entry that includes the date
    ''' text.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If ValidaCampos() Then
            sgp_variaveis_globais.GravaAuditoria(1, Name, 6, "Data: " & txtDataEmissao.Text)
            Relatorio()
        End If
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub
End Class
