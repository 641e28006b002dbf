''' <summary>
''' Windows form for recording goods-received documents. Each document has a header (date, document
''' number, entry type, sub-stock, supplier, note totals) and item lines edited in a DataGrid, and
''' both are stored through the CadastroDLL objects held in the fields. lOpcao sets the mode: browse
''' (0) steps through headers and shows them with AtualizaTela, which loads the items through
''' AtualizaGrid, while Novo (1) and Alterar (2) unlock the data group until OK or Cancel. On OK,
''' ValidaCampos checks the header, the note sum and the grid. AtualizaTabela then writes the header
''' and items and books the quantities into Estoque and SubEstoque, first removing and reversing the
''' old document when altering. For type 1 entries RecalculaCustoUnitario spreads the note total
''' over the items and pushes the new unit costs into the product records.
''' </summary>
Public Class MovimentoEntradaProduto
    Inherits System.Windows.Forms.Form


    Private lFlagMovimento As Short     'Determina se ao dar UnLoad e voltar para o form, apresenta a tela inicial ou não.
    ''' <summary>
    ''' Edit mode: 0 browsing, 1 new document (btnNovo), 2 altering the shown one (btnAlterar).
    ''' AtualizaTabela, RecalculaGrid and txtNumeroDocumento_Leave branch on it, and OK and Cancel
    ''' set it back to 0.
    ''' </summary>
    Private lOpcao As Short
    ''' <summary>
    ''' Company that was active when the form last initialised; Load compares it with gEmpresa to
    ''' force a fresh start after a company switch.
    ''' </summary>
    Private lEmpresa As Short
    ''' <summary>
    ''' Key of the document on screen, copied from the header by AtualizaTela and after a successful
    ''' insert. During an alteration it still holds the old key, which AtualizaTabela uses to delete
    ''' and reverse the previous version and Cancel uses to reload it.
    ''' </summary>
    Private lDataEntrada As Date
    Private lNumeroDocumento As String
    ''' <summary>
    ''' Shared SQL buffer; each query method rebuilds it from an empty string before use.
    ''' </summary>
    Private lSQl As String
    ''' <summary>
    ''' Guard for dtgDados_CurCellChange: it is cleared while RecalculaGrid runs, so the cell moves
    ''' RecalculaGrid makes do not start another recalculation.
    ''' </summary>
    Private ExecutaCellChanged As Boolean = True
    Private lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Cell the cursor was on before the current move. RecalculaGrid compares lUltimaColuna with
    ''' the new column to tell which step the user just made.
    ''' </summary>
    Private lUltimaLinha As Short
    Private lUltimaColuna As Short
    ''' <summary>
    ''' Set by RecalculaGrid when the user leaves the quantity column of an empty last line; the
    ''' cell-change handler then moves focus to txtDesconto.
    ''' </summary>
    Private lPerdeFocoGrid As Boolean = False

    'Objetos da mvDAL
    Private EntradaProduto As New CadastroDLL.cEntradaProduto
    ''' <summary>
    ''' The header object also serves as the navigation position: the Localizar calls move it and
    ''' AtualizaTela reads its properties onto the screen.
    ''' </summary>
    Private EntradaProdutoCabecalho As New CadastroDLL.cEntradaProdutoCabecalho
    Private Estoque As New CadastroDLL.cEstoque
    Private Fornecedor As New CadastroDLL.cFornecedor
    Private Produto As New CadastroDLL.cProduto
    Private SubEstoque As New CadastroDLL.cSubEstoque
    Private TipoSubEstoque As New CadastroDLL.cTipoSubEstoque

    ''' <summary>
    ''' Runs on every Load and fills the three combos. Unless lFlagMovimento is nonzero for the same
    ''' company, it then clears the mode and shows the company's last document, or leaves only Novo
    ''' and Sair enabled when there is none.
    ''' </summary>
    Private Sub MovimentoEntradaProduto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")

        PreencheCboTipoEntrada()

        ' The supplier combo lists only suppliers of gEmpresa, sorted by name, and binds Codigo as
        ' the value that AtualizaTabela stores.
        cboFornecedor.DataSource = Fornecedor.MontaDS("SELECT Codigo, Nome FROM Fornecedor WHERE Empresa = " & gEmpresa & " ORDER BY Nome").Tables("Fornecedor").DefaultView
        cboFornecedor.DisplayMember = "Nome"
        cboFornecedor.ValueMember = "Codigo"

        ' Sub-stock types are not filtered by company; the trimmed name is exposed as Nome2 for
        ' display.
        cboSubEstoque.DataSource = TipoSubEstoque.MontaDS("SELECT Codigo, RTRIM(Nome) AS Nome2 FROM TipoSubEstoque ORDER BY Nome").Tables("TipoSubEstoque").DefaultView
        cboSubEstoque.DisplayMember = "Nome2"
        cboSubEstoque.ValueMember = "Codigo"

        ' A company switch since the last initialisation forces the full reset below even when
        ' lFlagMovimento was set.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If

        'Se acabou de entrar no form, localiza ultimo registro
        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()
            If EntradaProdutoCabecalho.LocalizarUltimo(gEmpresa) Then
                AtualizaTela()
                AtivaBotoes()
                btnNovo.Focus()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
        End If
        ' Cleared every time, so the next Load reinitialises unless the flag is set again before
        ' then.
        lFlagMovimento = 0
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Writes a new unit cost into the product record. Returns True when the stored cost already
    ''' equals pNovoCusto or the update succeeds. Returns False, after an error message, when the
    ''' product is not found or Alterar fails; the equal-totals branch of RecalculaCustoUnitario
    ''' takes its own result from this.
    ''' </summary>
    Private Function AlteraCustoProduto(ByVal pCodigoProduto As Integer, ByVal pNovoCusto As Decimal) As Boolean
        AlteraCustoProduto = False
        'Verifica se o custo é diferente 
        If Produto.LocalizarCodigo(pCodigoProduto) Then
            If Produto.PrecoCusto <> pNovoCusto Then
                Produto.PrecoCusto = pNovoCusto
                If Produto.Alterar(pCodigoProduto, gEmpresa, gEmpresa) Then
                    AlteraCustoProduto = True
                Else
                    MessageBox.Show("Não foi possível alterar no cadastro de produto o custo!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                'Caso sejam iguais ignora atualização e segue em frente, pois não foi informado um novo custo melhor que o cadastro!
                AlteraCustoProduto = True
            End If
        Else
            MessageBox.Show("Não foi possível localizar o cadastro de produto para alterar custo!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function


    ''' <summary>
    ''' Browse-mode layout: action buttons and the navigation group on, OK and Cancel hidden, data
    ''' group locked. Users with gNivelAcesso above 4 lose Novo, Alterar and Excluir when gEmpresa
    ''' lies outside gCfgEmpresaI to gCfgEmpresaF; with that range 1 to 3 and gEmpresa 5, only
    ''' Pesquisa, Sair and navigation stay usable.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        If gNivelAcesso > 4 Then
            If gEmpresa < gCfgEmpresaI Or gEmpresa > gCfgEmpresaF Then
                btnNovo.Enabled = False
                btnAlterar.Enabled = False
                btnExcluir.Enabled = False
            End If
        End If
        btnPesquisa.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grbMove.Visible = True
        grbDados.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's five-column style (code, product-name combo, unit cost, quantity, line
    ''' total) and binds it to the items of the given document. It then sums the line totals into
    ''' txtTotalProduto. Every other grid routine in the form reads columns by index 0 to 4 in this
    ''' order.
    ''' </summary>
    Private Sub AtualizaGrid(ByVal pDataEntrada As Date, ByVal pNumeroDocumento As String)
        Dim dg As DataGridTableStyle, dt As DataGridTextBoxColumn, dtc As DataGridCombobox.DataGridComboBoxColumn
        Dim x As Short, lQtdLinhas As Int16
        Dim lTotal As Decimal = 0

        'Monta grid Manualmente Primeiro
        dg = New DataGridTableStyle
        ' The style takes effect only because its MappingName matches the name of the table the
        ' DataSet returns, "Entrada_Produto".
        dg.MappingName = "Entrada_Produto"
        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "Codigo do Produto"
            .HeaderText = "Cod."
            .Width = 50
            .NullText = ""
            .ReadOnly = False
        End With
        dg.GridColumnStyles.Add(dt)

        'Forma Gambiarra para resolver o lance do datasource e valuemember do combobox na coluna
        dtc = New DataGridCombobox.DataGridComboBoxColumn
        With dtc
            ' The combo column maps to CodigoProduto, a second copy of the product code selected
            ' in the query. It can show the product name for that code while column 0 keeps the
            ' raw code.
            .MappingName = "CodigoProduto"
            .HeaderText = "Nome do Produto"
            .Width = 300
            .ColumnComboBox.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto ORDER BY Nome").Tables("Produto").DefaultView
            .ColumnComboBox.DisplayMember = "Nome"
            .ColumnComboBox.ValueMember = "Codigo"
            ' Row height follows the combo height so the embedded combo fits in a cell being
            ' edited.
            dg.PreferredRowHeight = .ColumnComboBox.Height
            .NullText = ""
            .ReadOnly = False
        End With
        dg.GridColumnStyles.Add(dtc)

        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "PrecoCusto"
            .HeaderText = "Preço Custo"
            .Width = 110
            .NullText = ""
            ' Unit cost shows four decimals; quantity and totals use the two-decimal "n" format.
            .Format = "###,###0.0000"
            .ReadOnly = False
        End With
        dg.GridColumnStyles.Add(dt)

        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "Quantidade"
            .HeaderText = "Quant."
            .Width = 110
            .NullText = ""
            .Format = "n"
            .ReadOnly = False
        End With
        dg.GridColumnStyles.Add(dt)

        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "TotalCusto"
            .HeaderText = "Total Custo"
            .Width = 110
            .NullText = ""
            .Format = "n"
            .ReadOnly = False
        End With
        dg.GridColumnStyles.Add(dt)

        lSQl = ""
        ' The product code is selected twice: once for the editable code column and once as
        ' CodigoProduto for the name combo. The join with Produto leaves out any item whose code
        ' has no Produto row.
        lSQl = lSQl & "SELECT Entrada_Produto.[Codigo do Produto], Entrada_Produto.[Codigo do Produto] as CodigoProduto,"
        lSQl = lSQl & "       Entrada_Produto.[Custo Unitario Bruto] As PrecoCusto, Entrada_Produto.Quantidade,"
        ' The query computes the line total as cost times quantity rounded to 2 places, so a
        ' negative quantity yields a negative total; the loop below corrects that.
        lSQl = lSQl & "       ROUND(Entrada_Produto.[Custo Unitario Bruto] * Entrada_Produto.Quantidade,2) As TotalCusto"
        lSQl = lSQl & "  FROM Entrada_Produto, Produto"
        lSQl = lSQl & " WHERE Produto.Codigo = Entrada_Produto.[Codigo do Produto]"
        lSQl = lSQl & "   AND Entrada_Produto.Empresa = " & gEmpresa
        lSQl = lSQl & "   AND Entrada_Produto.[Data da Entrada] = " & preparaData(pDataEntrada)
        lSQl = lSQl & "   AND Entrada_Produto.[Numero do Documento] = " & preparaTexto(pNumeroDocumento)
        lSQl = lSQl & " ORDER BY Entrada_Produto.[Codigo do Produto]"

        With dtgDados
            .TableStyles.Clear()
            .TableStyles.Add(dg)
            .DataSource = EntradaProduto.MontaDS(lSQl).Tables("Entrada_Produto").DefaultView
            ' The row count comes from the grid's currency manager for this data source, the same
            ' way the other grid routines count lines.
            lQtdLinhas = .BindingContext(.DataSource, .DataMember).Count
        End With
        If lQtdLinhas > 0 Then
            For x = 0 To lQtdLinhas - 1
                ' Negative quantities get a positive line total: quantity -3 at cost 2.50 gives
                ' 7.50 instead of -7.50, so the footer sum treats them like any other line.
                If dtgDados.Item(x, 3) < 0 Then
                    dtgDados.Item(x, 4) = FormatNumber((dtgDados.Item(x, 3) * (-1) * dtgDados.Item(x, 2)), 2)
                End If
                lTotal = lTotal + dtgDados.Item(x, 4)
            Next x
        End If
        txtTotalProduto.Text = FormatNumber(lTotal, 2)
    End Sub

    ''' <summary>
    ''' Saves the on-screen document. Returns True only when every item insert succeeded, the entry
    ''' type is 1 and RecalculaCustoUnitario succeeds; a successful save of another type returns
    ''' False. Early exits skip the closing AtualizaTela, while a full run ends by reloading the
    ''' saved document.
    ''' </summary>
    Private Function AtualizaTabela() As Boolean
        Dim x As Int16, lQtdLinhas As Int16
        Dim lFlagOk As Boolean = False
        Dim lFlagErro As Boolean = False

        lQtdLinhas = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        AtualizaTabela = lFlagErro
        If lQtdLinhas > 0 Then
            'Inicia gravação, caso seja alteração exclui registros anteriores e depois grava
            If lOpcao = 2 Then
                GravaAuditoria(1, Me.Name, 10, " De: Data:" & fMascaraData(EntradaProdutoCabecalho.DataEntrada) & " Documento:" & EntradaProdutoCabecalho.NumeroDocumento)
                ' The new key needs a duplicate check only when it changed. If the new key is
                ' taken, the old record is reloaded onto the screen, which overwrites the user's
                ' edits.
                If CDate(txtDataEntrada.Text) <> lDataEntrada Or Trim(txtNumeroDocumento.Text) <> Trim(lNumeroDocumento) Then
                    If EntradaProdutoCabecalho.LocalizarCodigo(gEmpresa, txtDataEntrada.Text, txtNumeroDocumento.Text) Then
                        MessageBox.Show("Documento de entrada existente!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If EntradaProdutoCabecalho.LocalizarCodigo(gEmpresa, lDataEntrada, lNumeroDocumento) Then
                            AtualizaTela()
                        End If
                        Exit Function
                    End If
                End If
                'Exclui cabeçalho, devolve quantidade ao saldo, exclui itens de entrada
                If EntradaProdutoCabecalho.Excluir(gEmpresa, lDataEntrada, lNumeroDocumento) Then
                    If EstornaEstoque() Then
                        If Not EntradaProduto.ExcluirDataDocumento(gEmpresa, lDataEntrada, lNumeroDocumento) Then
                            MessageBox.Show("Não foi possível excluir os registros de Entrada de Produtos!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir o registro de Cabecalho de Entrada de Produtos!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
            Else
                GravaAuditoria(1, Me.Name, 10, "Data:" & txtDataEntrada.Text & " Documento:" & txtNumeroDocumento.Text)
            End If

            'Agora grava cabeçalho e itens de entrada
            EntradaProdutoCabecalho.Empresa = gEmpresa
            ' The header object is reused: after the delete above it is refilled from the screen,
            ' with Outros fixed at 0 and today's date as the typing date.
            EntradaProdutoCabecalho.DataEntrada = txtDataEntrada.Text
            EntradaProdutoCabecalho.NumeroDocumento = txtNumeroDocumento.Text
            EntradaProdutoCabecalho.CodigoFornecedor = Val(cboFornecedor.SelectedValue)
            ' The entry type is the leading digit of the combo text, so "2-Acerto de Estoque"
            ' gives 2; PreencheCboTipoEntrada must keep that prefix.
            EntradaProdutoCabecalho.TipoEntrada = Val(Mid(cboTipoEntrada.Text, 1, 1))
            EntradaProdutoCabecalho.SubEstoque = Val(cboSubEstoque.SelectedValue)
            EntradaProdutoCabecalho.TotalProduto = fValidaValor(txtTotalProduto.Text)
            EntradaProdutoCabecalho.Desconto = fValidaValor(txtDesconto.Text)
            EntradaProdutoCabecalho.Substituicao = fValidaValor(txtSubstituicao.Text)
            EntradaProdutoCabecalho.Outros = 0
            EntradaProdutoCabecalho.TotalNota = fValidaValor(txtTotalNota.Text)
            EntradaProdutoCabecalho.DataDigitacao = Now.Date
            EntradaProdutoCabecalho.CodigoUsuario = gUsuario
            EntradaProdutoCabecalho.Observacao = ""

            If lOpcao = 2 Then
                GravaAuditoria(1, Me.Name, 10, " Para: Data:" & txtDataEntrada.Text & " Documento:" & txtNumeroDocumento.Text)
            End If

            If EntradaProdutoCabecalho.Incluir() Then
                ' The key fields move to the new key only after the header insert succeeds, so
                ' RecalculaCustoUnitario and a later Cancel work on the saved document.
                lDataEntrada = EntradaProdutoCabecalho.DataEntrada
                lNumeroDocumento = EntradaProdutoCabecalho.NumeroDocumento
            Else
                MessageBox.Show("Não foi possível incluir o registro de Cabecalho de Entrada de Produtos!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            ' Fields shared by every item line are set once; the loop below only changes the
            ' per-line values before each Incluir.
            EntradaProduto.Empresa = gEmpresa
            EntradaProduto.DataEntrada = txtDataEntrada.Text
            EntradaProduto.NumeroDocumento = txtNumeroDocumento.Text
            EntradaProduto.TipoEntrada = Val(Mid(cboTipoEntrada.Text, 1, 1))
            EntradaProduto.CodigoFornecedor = Val(cboFornecedor.SelectedValue())
            EntradaProduto.DataDigitacao = Now.Date
            EntradaProduto.CodigoFornecedor = Val(cboFornecedor.SelectedValue())
            EntradaProduto.CodigoUsuario = gUsuario
            EntradaProduto.SubEstoque = Val(cboSubEstoque.SelectedValue)
            EntradaProduto.Observacao = ""

            For x = 0 To lQtdLinhas - 1
                ' Selects each line before reading it: column 0 is the code, 2 the unit cost, 3
                ' the quantity, 4 the line total. The unit cost goes into both PrecoCusto and
                ' CustoUnitarioBruto.
                dtgDados.CurrentRowIndex = x
                EntradaProduto.CodigoProduto = dtgDados.Item(dtgDados.CurrentRowIndex, 0)
                EntradaProduto.PrecoCusto = fValidaValor(dtgDados.Item(dtgDados.CurrentRowIndex, 2))
                EntradaProduto.CustoUnitarioBruto = fValidaValor(dtgDados.Item(dtgDados.CurrentRowIndex, 2))
                EntradaProduto.Quantidade = dtgDados.Item(dtgDados.CurrentRowIndex, 3)
                EntradaProduto.TotalCusto = fValidaValor(dtgDados.Item(dtgDados.CurrentRowIndex, 4))
                If EntradaProduto.Incluir() Then
                    lFlagOk = True
                    ' Each saved line adds its quantity to Estoque and to the chosen sub-stock,
                    ' passing True to AlterarQuantidade, whereas EstornaEstoque passes False when
                    ' reversing. A stock failure only shows a message and the loop goes on; a
                    ' failed item insert stops the loop with lFlagOk False.
                    If Estoque.Adicionar(gEmpresa, EntradaProduto.CodigoProduto, EntradaProduto.Quantidade) Then
                        If Not SubEstoque.AlterarQuantidade(gEmpresa, EntradaProduto.CodigoProduto, EntradaProduto.SubEstoque, EntradaProduto.Quantidade, True) Then
                            MessageBox.Show("Não foi possível alterar o Sub-Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        MessageBox.Show("Não foi possível alterar o Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    lFlagOk = False
                    MessageBox.Show("Não foi possível incluir registro!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            Next x
        End If
        If lFlagOk Then
            'Se a entrada for tipo 1-Normal, então procede a atualização da média
            If CDbl(EntradaProduto.TipoEntrada) = 1 Then
                If RecalculaCustoUnitario() Then
                    AtualizaTabela = True
                End If
            End If
        End If
        ' Reloads from the header object so the masked date, formatted totals and a fresh grid
        ' show what was stored.
        AtualizaTela()
    End Function

    ''' <summary>
    ''' Copies the header object onto the screen and records its key in lDataEntrada and
    ''' lNumeroDocumento for Cancel, Excluir and the stock reversal. The entry type maps to the
    ''' combo index as code minus 1, so type 3 selects "3-Inventário".
    ''' </summary>
    Private Sub AtualizaTela()
        lDataEntrada = EntradaProdutoCabecalho.DataEntrada
        lNumeroDocumento = EntradaProdutoCabecalho.NumeroDocumento
        txtDataEntrada.Text = fMascaraData(EntradaProdutoCabecalho.DataEntrada)
        txtNumeroDocumento.Text = EntradaProdutoCabecalho.NumeroDocumento
        cboTipoEntrada.SelectedIndex = CDbl(EntradaProdutoCabecalho.TipoEntrada) - 1
        cboSubEstoque.SelectedValue = EntradaProdutoCabecalho.SubEstoque
        cboFornecedor.SelectedValue = EntradaProdutoCabecalho.CodigoFornecedor
        txtDesconto.Text = FormatNumber(EntradaProdutoCabecalho.Desconto, 2)
        txtSubstituicao.Text = FormatNumber(EntradaProdutoCabecalho.Substituicao, 2)
        txtTotalNota.Text = FormatNumber(EntradaProdutoCabecalho.TotalNota, 2)
        ' Items are reloaded from the database, and that also recomputes txtTotalProduto; the
        ' header's stored TotalProduto is not displayed.
        AtualizaGrid(EntradaProdutoCabecalho.DataEntrada, EntradaProdutoCabecalho.NumeroDocumento)
    End Sub

    ''' <summary>
    ''' Builds into lTableStyle the same five-column layout as AtualizaGrid, mapped to the table
    ''' named by pNomeTabela; btnNovo_Click calls it with "Table1". Each call reloads the full
    ''' product list, not filtered by company, for the name combo.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        Dim dg As DataGridTableStyle, dt As DataGridTextBoxColumn, dtc As DataGridCombobox.DataGridComboBoxColumn

        dg = New DataGridTableStyle
        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela
        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "Codigo do Produto"
            .HeaderText = "Cod."
            .Width = 50
            .NullText = ""
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(dt)

        'Foma Gambiarra para resolver o lance do datasource e valuemember do combobox
        dtc = New DataGridCombobox.DataGridComboBoxColumn
        With dtc
            .MappingName = "CodigoProduto"
            .HeaderText = "Nome do Produto"
            .Width = 300
            .NullText = ""
            .ReadOnly = False
            .ColumnComboBox.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto ORDER BY Nome").Tables("Produto").DefaultView
            .ColumnComboBox.DisplayMember = "Nome"
            .ColumnComboBox.ValueMember = "Codigo"
            dg.PreferredRowHeight = .ColumnComboBox.Height
        End With
        lTableStyle.GridColumnStyles.Add(dtc)

        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "PrecoCusto"
            .HeaderText = "Preço Custo"
            .Width = 110
            .NullText = ""
            .Format = "###,###0.0000"
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(dt)

        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "Quantidade"
            .HeaderText = "Quant."
            .Width = 110
            .NullText = ""
            .Format = "n"
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(dt)

        dt = New DataGridTextBoxColumn
        With dt
            .MappingName = "TotalCusto"
            .HeaderText = "Total Custo"
            .Width = 110
            .NullText = ""
            .Format = "n"
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(dt)
    End Sub

    ''' <summary>
    ''' Locks every action and navigation control and hides OK and Cancel. Callers then re-enable
    ''' only what the new state allows, for example Novo and Sair when there is no document.
    ''' </summary>
    Private Sub DesativaBotoes()
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisa.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        grbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub

    ''' <summary>
    ''' Enters alteration mode on the shown document. lOpcao 2 makes AtualizaTabela delete and
    ''' rewrite it under the key held in lDataEntrada and lNumeroDocumento, which stays unchanged
    ''' while the user edits.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False

        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        txtDataEntrada.Focus()
    End Sub

    ''' <summary>
    ''' Steps the header back one record; at the start a message is shown and focus goes to Próximo.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")
        If EntradaProdutoCabecalho.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Discards edits by reloading the document whose key was last recorded. When that key finds no
    ''' header, the screen is cleared and only Novo and Sair remain enabled.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        lOpcao = 0
        If EntradaProdutoCabecalho.LocalizarCodigo(gEmpresa, lDataEntrada, lNumeroDocumento) Then
            AtualizaTela()
            AtivaBotoes()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            LimpaTela()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the shown document after a confirmation whose default is No; 6 is the Yes result.
    ''' The order is header delete, stock reversal, item delete. The reversal uses lDataEntrada and
    ''' lNumeroDocumento while the deletes use the text boxes; in browse mode the text boxes are
    ''' locked and hold the same key.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4, "")
        If IsDate(txtDataEntrada.Text) Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = 6 Then
                GravaAuditoria(1, Me.Name, 10, "Data:" & txtDataEntrada.Text & " Documento:" & txtNumeroDocumento.Text)
                If EntradaProdutoCabecalho.Excluir(gEmpresa, txtDataEntrada.Text, txtNumeroDocumento.Text) Then
                    If EstornaEstoque() Then
                        If EntradaProduto.ExcluirDataDocumento(gEmpresa, txtDataEntrada.Text, txtNumeroDocumento.Text) Then
                            LimpaTela()
                            ' After deletion the form shows the company's last remaining document,
                            ' or falls back to the empty state with only Novo and Sair.
                            If EntradaProdutoCabecalho.LocalizarUltimo(gEmpresa) Then
                                AtualizaTela()
                                AtivaBotoes()
                            Else
                                DesativaBotoes()
                                btnNovo.Enabled = True
                                btnSair.Enabled = True
                                btnNovo.Focus()
                            End If
                        Else
                            MessageBox.Show("Não foi possível excluir registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir registro de cabeçalho!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches to insert mode. lOpcao 1 makes txtNumeroDocumento_Leave check for duplicate keys
    ''' and makes RecalculaGrid always overwrite the unit cost with the product's stored cost.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        lOpcao = 1
        CriaColunasGrid("Table1")
        Inclui()
    End Sub

    ''' <summary>
    ''' Saves only after ValidaCampos passes. AtualizaTabela runs while lOpcao still holds 1 or 2,
    ''' because it chooses between insert and rewrite from it; the mode is reset afterwards and the
    ''' Boolean result is not used.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() Then
            AtivaBotoes()
            AtualizaTabela()
            lOpcao = 0
        End If
    End Sub

    ''' <summary>
    ''' Jumps to the first header and puts focus on Próximo so the user can keep stepping forward.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")
        If EntradaProdutoCabecalho.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")
        If EntradaProdutoCabecalho.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the company's last document, the same position Load starts from.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")
        If EntradaProdutoCabecalho.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus into the grid, the end of the header's Enter-key chain; the key is
    ''' swallowed whenever KeyAscii ends at 0.
    ''' </summary>
    Private Sub cboFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFornecedor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : dtgDados.Focus()
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves from the sub-stock combo to the supplier combo.
    ''' </summary>
    Private Sub cboSubEstoque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSubEstoque.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : cboFornecedor.Focus()
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves to the sub-stock combo. Other keys go through ValidaInteiro, and the key is
    ''' suppressed if KeyAscii is 0 after that call.
    ''' </summary>
    Private Sub cboTipoEntrada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoEntrada.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : cboSubEstoque.Focus()
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' The date is shown masked and edited unmasked. Entering strips the mask with fDesmascaraData
    ''' and selects the first four characters for overtyping; leaving puts the mask back with
    ''' fMascaraData.
    ''' </summary>
    Private Sub txtDataEntrada_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEntrada.Enter
        txtDataEntrada.Text = fDesmascaraData(txtDataEntrada.Text)
        txtDataEntrada.SelectionStart = 0 : txtDataEntrada.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' The Enter chain starts here: date, document, entry type, sub-stock, supplier, grid.
    ''' </summary>
    Private Sub txtDataEntrada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEntrada.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : txtNumeroDocumento.Focus()
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataEntradaLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEntrada.Leave
        txtDataEntrada.Text = fMascaraData(txtDataEntrada.Text)
    End Sub

    Private Sub txtDesconto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesconto.Enter
        txtDesconto.SelectAll()
    End Sub

    ''' <summary>
    ''' The money fields chain Desconto, Substituição, Total Nota, then the OK button on Enter,
    ''' filtering keys through ValidaValor.
    ''' </summary>
    Private Sub txtDesconto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesconto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : txtSubstituicao.Focus()
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' An empty field becomes 0 and the value is shown again with two decimals, so ValidaCampos
    ''' always finds a number.
    ''' </summary>
    Private Sub txtDesconto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesconto.Leave
        If txtDesconto.Text = "" Then txtDesconto.Text = 0
        txtDesconto.Text = FormatNumber(fValidaValor(txtDesconto.Text), 2)
    End Sub

    Private Sub txtNumeroDocumento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroDocumento.Enter
        txtNumeroDocumento.SelectAll()
    End Sub

    ''' <summary>
    ''' The document number filters keys through ValidaInteiro, like the date field.
    ''' </summary>
    Private Sub txtNumeroDocumento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroDocumento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : cboTipoEntrada.Focus()
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtNumeroDocumento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroDocumento.Leave
        'Se estiver em modo inclusão e a data e numero de documento estiveram preenchidos,
        'vefifica se já existem. Não podem existir documentos iguais.
        If lOpcao = 1 Then
            ' The lookup runs only when both halves of the key are filled; an invalid date or a
            ' blank number skips it.
            If IsDate(txtDataEntrada.Text) And Not Trim(txtNumeroDocumento.Text) = "" Then
                If EntradaProdutoCabecalho.LocalizarCodigo(gEmpresa, txtDataEntrada.Text, txtNumeroDocumento.Text) Then
                    MessageBox.Show("Documento de entrada existente!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtNumeroDocumento.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtSubstituicao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubstituicao.Enter
        txtSubstituicao.SelectAll()
    End Sub

    Private Sub txtSubstituicao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSubstituicao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : txtTotalNota.Focus()
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtSubstituicao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubstituicao.Leave
        If txtSubstituicao.Text = "" Then txtSubstituicao.Text = 0
        txtSubstituicao.Text = FormatNumber(fValidaValor(txtSubstituicao.Text), 2)
    End Sub

    Private Sub txtTotalNota_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalNota.Enter
        txtTotalNota.SelectAll()
    End Sub

    Private Sub txtTotalNota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalNota.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then KeyAscii = 0 : btnOk.Focus()
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same normalisation as Desconto; the value then feeds the note-sum check in ValidaCampos and
    ''' the cost spread in RecalculaCustoUnitario.
    ''' </summary>
    Private Sub txtTotalNota_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalNota.Leave
        If txtTotalNota.Text = "" Then txtTotalNota.Text = 0
        txtTotalNota.Text = FormatNumber(fValidaValor(txtTotalNota.Text), 2)
    End Sub

    ''' <summary>
    ''' Turns the recalculation guard back on each time the grid gets focus, since the handler turns
    ''' it off before sending focus to txtDesconto.
    ''' </summary>
    Private Sub dtgDados_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.Enter
        ExecutaCellChanged = True
    End Sub

    ''' <summary>
    ''' Runs RecalculaGrid once per user move. The guard is cleared during the call because
    ''' RecalculaGrid assigns CurrentCell, which raises this event again; those nested events only
    ''' update lUltimaLinha and lUltimaColuna. The position fields are written after RecalculaGrid
    ''' returns, so it can still compare the new column with the previous one.
    ''' </summary>
    Protected Sub dtgDados_CurCellChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        If ExecutaCellChanged = True Then
            lPerdeFocoGrid = False
            ExecutaCellChanged = False
            RecalculaGrid()

            'Execurar código do Click
            lUltimaLinha = dtgDados.CurrentRowIndex
            lUltimaColuna = dtgDados.CurrentCell.ColumnNumber
            ExecutaCellChanged = True
        Else
            'Apenas atualiza contador de posição do grid
            lUltimaLinha = dtgDados.CurrentRowIndex
            lUltimaColuna = dtgDados.CurrentCell.ColumnNumber
        End If
        ' RecalculaGrid sets lPerdeFocoGrid at the end of the last line. The guard stays off, so
        ' the focus change does not start another recalculation before dtgDados_Enter turns it
        ' back on.
        If lPerdeFocoGrid = True Then
            ExecutaCellChanged = False
            txtDesconto.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reverses the stock effect of the document stored under lDataEntrada and lNumeroDocumento.
    ''' For each of its item rows in the database, the quantity is subtracted from Estoque and from
    ''' that row's sub-stock. The result is reset for every row, so it reports only the last row's
    ''' outcome, and a document with no stored items returns False.
    ''' </summary>
    Private Function EstornaEstoque() As Boolean
        Dim ds As New DataSet, dv As New DataView, Lp As Integer
        EstornaEstoque = False
        lSQl = ""
        lSQl = lSQl & "SELECT [Codigo do Produto], SubEstoque, Quantidade"
        lSQl = lSQl & "  FROM Entrada_Produto"
        lSQl = lSQl & " WHERE Empresa = " & gEmpresa
        lSQl = lSQl & "   AND [Data da Entrada] = " & preparaData(lDataEntrada)
        lSQl = lSQl & "   AND [Numero do Documento] = " & preparaTexto(lNumeroDocumento)
        ds = EntradaProduto.MontaDS(lSQl)
        dv = ds.Tables(0).DefaultView
        For Lp = 0 To dv.Count - 1
            EstornaEstoque = False
            ' The sub-stock is read from each stored row rather than from the combo, so the
            ' reversal hits the sub-stock the item was booked to.
            If Estoque.Subtrair(gEmpresa, dv(Lp)("Codigo do Produto"), dv(Lp)("Quantidade")) Then
                If SubEstoque.AlterarQuantidade(gEmpresa, dv(Lp)("Codigo do Produto"), dv(Lp)("SubEstoque"), dv(Lp)("Quantidade"), False) Then
                    'Retorna os itens de entrada ao estoque e ao sub-estoque
                    EstornaEstoque = True
                Else
                    MessageBox.Show("Não foi possível estornar o Sub-Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não foi possível estornar o Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Next Lp
        ds = Nothing
        dv = Nothing
    End Function

    ''' <summary>
    ''' Only writes an audit entry.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' Prepares a blank document: clears and unlocks the header fields, locks the other buttons and
    ''' shows OK and Cancel.
    ''' </summary>
    Private Sub Inclui()
        grbDados.Enabled = True
        LimpaTela()
        DesativaBotoes()
        btnNovo.Enabled = False

        btnOk.Visible = True
        btnCancelar.Visible = True
        'Limpa e permite atualizações no grid...
        AtualizaGrid(CDate("31/12/2500"), "1")
        txtDataEntrada.Focus()
    End Sub

    ''' <summary>
    ''' Blanks only direct children of grbDados whose runtime type name is exactly TextBox or
    ''' ComboBox. Controls inside nested containers or of derived types are left as they are, and
    ''' the grid is not cleared here.
    ''' </summary>
    Private Sub LimpaTela()
        'Limpa Todos os campos da tela
        Dim x As Short

        For x = 0 To grbDados.Controls.Count - 1
            If grbDados.Controls(x).GetType().Name = "TextBox" Then
                grbDados.Controls(x).Text = ""
            ElseIf grbDados.Controls(x).GetType().Name = "ComboBox" Then
                grbDados.Controls(x).Text = ""
                grbDados.Controls(x).Text = ""
            End If
        Next x
    End Sub

    ''' <summary>
    ''' Each item's text must start with its one-digit type code. AtualizaTabela reads it with
    ''' Mid(…,1,1) and AtualizaTela selects index code minus 1, so the four items must stay in code
    ''' order 1 to 4.
    ''' </summary>
    Private Sub PreencheCboTipoEntrada()
        cboTipoEntrada.Items.Clear()
        cboTipoEntrada.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("1-Normal", 1))
        cboTipoEntrada.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("2-Acerto de Estoque", 2))
        cboTipoEntrada.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("3-Inventário", 3))
        cboTipoEntrada.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("4-Transferência", 4))
    End Sub

    ''' <summary>
    ''' Checks the header fields in screen order and stops at the first problem, focusing that
    ''' control. Then the note must balance and the grid must pass ValidaCamposGrid.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        'Retorna se os campos estão preenchidos
        ValidaCampos = False
        If Not IsDate(txtDataEntrada.Text) Then
            MessageBox.Show("Informe a data da entrada'.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEntrada.Focus()
        ElseIf Trim(txtNumeroDocumento.Text) = "" Then
            MessageBox.Show("Informe o número do documento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroDocumento.Focus()
        ElseIf cboTipoEntrada.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de entrada.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoEntrada.Focus()
        ElseIf cboSubEstoque.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o tipo de estoque de entrada.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboSubEstoque.Focus()
        ElseIf cboFornecedor.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um fornecedor.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFornecedor.Focus()
        ElseIf fValidaValor(txtTotalNota.Text) <> (fValidaValor(txtTotalProduto.Text) + fValidaValor(txtSubstituicao.Text) - fValidaValor(txtDesconto.Text)) Then
            MessageBox.Show("Erro na somatória da nota." & vbLf & "O Valor total deve ser: " & FormatNumber(fValidaValor(txtTotalProduto.Text) + fValidaValor(txtSubstituicao.Text) - fValidaValor(txtDesconto.Text), 2), "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtTotalNota.Focus()
        ElseIf Not ValidaCamposGrid() Then
            dtgDados.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

    ''' <summary>
    ''' Recomputes item costs from the note total for the saved document (lDataEntrada,
    ''' lNumeroDocumento) and writes each new unit cost to its product through AlteraCustoProduto.
    ''' When the note and product totals are equal, each product takes its line's gross unit cost
    ''' unchanged; otherwise the difference is spread over the lines.
    ''' </summary>
    Private Function RecalculaCustoUnitario() As Boolean
        'Recalculo Custo Unitário conforme custo da entrada
        Dim ds As New DataSet, dv As New DataView, Lp As Integer
        Dim lcCustoTotalItem As Decimal, lcCustoTotalGeral As Decimal = 0
        Dim lcTotalItem As Decimal, lcfator As Decimal
        Dim lcCustoUnitario As Decimal
        Dim lcDifCusto As Decimal = 0

        RecalculaCustoUnitario = False
        lSQl = ""
        lSQl = lSQl & "SELECT [Codigo do Produto], [Custo Unitario Bruto], Quantidade"
        lSQl = lSQl & "  FROM Entrada_Produto"
        lSQl = lSQl & " WHERE Empresa = " & gEmpresa
        lSQl = lSQl & "   AND [Data da Entrada] = " & preparaData(lDataEntrada)
        lSQl = lSQl & "   AND [Numero do Documento] = " & preparaTexto(lNumeroDocumento)
        ds = EntradaProduto.MontaDS(lSQl)
        dv = ds.Tables(0).DefaultView
        'Sempre trabalha pela nota. Se for apenas um lançamento na entrada faz direto
        If fValidaValor(txtTotalNota.Text) <> fValidaValor(txtTotalProduto.Text) Then
            ' With a single line the whole note total goes to it: quantity 4 and note 60.00 give
            ' unit cost 15.0000 and a line total of 60.00.
            If dv.Count = 1 Then
                ' Format to four decimals rounds the unit cost before it is stored; the line total
                ' keeps the full note value.
                lcCustoUnitario = Format(fValidaValor(txtTotalNota.Text) / dv(Lp)("Quantidade"), "00000000.0000")
                lcCustoTotalItem = fValidaValor(txtTotalNota.Text)
                If EntradaProduto.LocalizarCodigo(gEmpresa, lDataEntrada, dv(Lp)("Codigo do Produto"), lNumeroDocumento) Then
                    EntradaProduto.PrecoCusto = lcCustoUnitario
                    EntradaProduto.TotalCusto = lcCustoTotalItem
                    If EntradaProduto.Alterar(gEmpresa, lDataEntrada, dv(Lp)("Codigo do Produto"), lNumeroDocumento) Then
                        'Se alterou entrada, então altera cadastrcom nova média.
                        RecalculaCustoUnitario = True
                        AlteraCustoProduto(dv(Lp)("Codigo do Produto"), EntradaProduto.PrecoCusto)
                    Else
                        MessageBox.Show("Não foi possível alterar o ítem de entrada!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Item de entrada não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                For Lp = 0 To dv.Count - 1
                    ' The result is reset for every line, so it reflects only whether the last
                    ' line's update succeeded.
                    RecalculaCustoUnitario = False
                    'Calcula fator: Valor Produto X fator = Valor Nota
                    lcfator = ((dv(Lp)("Custo Unitario Bruto") * dv(Lp)("Quantidade")) * 100) / fValidaValor(txtTotalProduto.Text)
                    'Calcula custo total do item baseado no fator
                    lcCustoTotalItem = Format(((fValidaValor(txtTotalNota.Text) - fValidaValor(txtTotalProduto.Text)) * lcfator) / 100, "0000000000.0000")
                    'Acerta centavos, somando ao item a diferença no total da nota calculada do último item
                    lcCustoTotalItem = lcCustoTotalItem + Format(dv(Lp)("Custo Unitario Bruto") * dv(Lp)("Quantidade"), "0000000000.0000")
                    'Calcula novo total unitario
                    lcCustoUnitario = Format(lcCustoTotalItem / dv(Lp)("Quantidade"), "00000000.0000")
                    'Calcula diferença. Se for o último item deve ser igual ao total da nota.
                    lcDifCusto = lcDifCusto + lcCustoTotalItem
                    ' lcDifCusto adds up the new line totals. On the last line any rounding gap
                    ' between that sum and the note total is added to that line, and its unit cost
                    ' is recomputed; a running sum of 59.99 against a note of 60.00 adds 0.01 to
                    ' the last line.
                    If Lp = dv.Count - 1 And lcDifCusto <> fValidaValor(txtTotalNota.Text) Then
                        lcTotalItem = fValidaValor(txtTotalNota.Text) - lcDifCusto
                        lcCustoTotalItem = lcCustoTotalItem + lcTotalItem
                        lcDifCusto = lcDifCusto + lcTotalItem
                        lcCustoUnitario = Format(lcCustoTotalItem / dv(Lp)("Quantidade"), "00000000.0000")
                    End If
                    ' Each item is reloaded by company, date, product code and document number
                    ' before its PrecoCusto and TotalCusto are overwritten and saved.
                    If EntradaProduto.LocalizarCodigo(gEmpresa, lDataEntrada, dv(Lp)("Codigo do Produto"), lNumeroDocumento) Then
                        EntradaProduto.PrecoCusto = lcCustoUnitario
                        EntradaProduto.TotalCusto = lcCustoTotalItem
                        If EntradaProduto.Alterar(gEmpresa, lDataEntrada, dv(Lp)("Codigo do Produto"), lNumeroDocumento) Then
                            'Se alterou entrada, então altera cadastrcom nova média.
                            RecalculaCustoUnitario = True
                            AlteraCustoProduto(dv(Lp)("Codigo do Produto"), EntradaProduto.PrecoCusto)
                        Else
                            MessageBox.Show("Não foi possível alterar o ítem de entrada!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        MessageBox.Show("Item de entrada não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Next Lp
            End If
        Else
            ' The totals match, so nothing is spread: each product's stored cost becomes the gross
            ' unit cost of its line. As above, only the last line's outcome decides the result.
            For Lp = 0 To dv.Count - 1
                If AlteraCustoProduto(dv(Lp)("Codigo do Produto"), dv(Lp)("Custo Unitario Bruto")) Then
                    RecalculaCustoUnitario = True
                Else
                    RecalculaCustoUnitario = False
                End If
            Next Lp
        End If

        ds = Nothing
        dv = Nothing
    End Function

    ''' <summary>
    ''' Recalculates the current line after each cursor move and steers the cursor between columns.
    ''' It matches product code and name against each other, fills the unit cost, derives the line
    ''' total, then sums all line totals into txtTotalProduto. Any exception shows ErrorToString,
    ''' and Finally still writes whatever total was summed before the error.
    ''' </summary>
    Private Sub RecalculaGrid()
        Dim X As Int16, Lp As Int16
        Dim lLinha As Int16
        Dim lColuna As Int16
        Dim lQtdLinhas As Int16
        Dim lTotal As Decimal = 0

        lLinha = dtgDados.CurrentRowIndex
        lColuna = dtgDados.CurrentCell.ColumnNumber
        lQtdLinhas = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count

        Try
            ' When the cursor is on the name column, a positive code in column 0 is looked up and
            ' the product name is written to column 1.
            If lColuna = 1 Then
                If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) Then
                    If Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) > 0 Then
                        If Produto.LocalizarCodigo(Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0))) Then
                            dtgDados.Item(dtgDados.CurrentRowIndex, 1) = Produto.Nome
                        Else
                            MessageBox.Show("Produto não Cadastrado!", "Produto Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            End If
            ' A filled name is matched back to its code, so picking a product in the combo updates
            ' column 0.
            If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 1)) Then
                If Produto.LocalizarNome(dtgDados.Item(dtgDados.CurrentRowIndex, 1)) Then
                    dtgDados.Item(dtgDados.CurrentRowIndex, 0) = Produto.Codigo
                End If
                If lColuna = 1 Or lColuna = 2 Then
                    If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) Then
                        If Produto.LocalizarCodigo(Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0))) Then
                            dtgDados.Item(dtgDados.CurrentRowIndex, 1) = Produto.Nome
                            ' In insert mode the unit cost is always replaced with the product's
                            ' stored cost. In an alteration it is filled only when empty, so
                            ' prices already typed are kept.
                            If lOpcao = 1 Or IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 2)) Then
                                'Customizado para alterar o atributo de valor unitário p/ valor do custo
                                dtgDados.Item(dtgDados.CurrentRowIndex, 2) = Produto.PrecoCusto
                            End If
                        Else
                            MessageBox.Show("Produto não Cadastrado!", "Produto Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
                ' Arriving at column 0 from column 4 derives the unit cost from the total on the
                ' current line: total 30.00 with quantity 4 gives 7.5000.
                If lColuna = 0 And lUltimaColuna = 4 Then
                    If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 3)) Then
                        dtgDados.Item(dtgDados.CurrentRowIndex, 2) = Format(dtgDados.Item(dtgDados.CurrentRowIndex, 4) / dtgDados.Item(dtgDados.CurrentRowIndex, 3), "00000000.0000")
                    End If
                End If
                ' The line total is unit cost times the absolute quantity, so 2.50 with quantity
                ' -4 gives 10.00; a zero quantity gives 0.
                If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 3)) Then
                    If fValidaValor(dtgDados.Item(dtgDados.CurrentRowIndex, 3)) > 0 Then
                        dtgDados.Item(dtgDados.CurrentRowIndex, 4) = Format(dtgDados.Item(dtgDados.CurrentRowIndex, 2) * dtgDados.Item(dtgDados.CurrentRowIndex, 3), "00000000.00")
                    ElseIf fValidaValor(dtgDados.Item(dtgDados.CurrentRowIndex, 3)) < 0 Then
                        dtgDados.Item(dtgDados.CurrentRowIndex, 4) = Format(dtgDados.Item(dtgDados.CurrentRowIndex, 2) * (dtgDados.Item(dtgDados.CurrentRowIndex, 3) * (-1)), "00000000.00")
                    Else
                        dtgDados.Item(dtgDados.CurrentRowIndex, 4) = 0
                    End If
                End If
            End If
            ' Cursor steering. From code to name it skips to the cost column when a code is
            ' present, and from cost to quantity it selects the quantity cell again. At the end of
            ' a line it jumps to the next line's code, except on a last line without quantity,
            ' where lPerdeFocoGrid hands focus to txtDesconto.
            If lColuna = 1 And lUltimaColuna = 0 Then
                If IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) Then
                    dtgDados.CurrentCell = New DataGridCell(lLinha, 1)
                Else
                    dtgDados.CurrentCell = New DataGridCell(lLinha, 2)
                End If
            ElseIf lColuna = 3 And lUltimaColuna = 2 Then
                dtgDados.CurrentCell = New DataGridCell(lLinha, 3)
            ElseIf lColuna = 4 And lUltimaColuna = 3 Then
                If lLinha = lQtdLinhas - 1 And IsDBNull(dtgDados.Item(lLinha, 3)) Then
                    lPerdeFocoGrid = True
                Else
                    dtgDados.CurrentCell = New DataGridCell(lLinha + 1, 0)
                End If
            End If

            For X = 0 To lQtdLinhas - 1
                If Not IsDBNull(dtgDados.Item(X, 4)) Then
                    lTotal = lTotal + fValidaValor(dtgDados.Item(X, 4))
                End If
            Next X
        Catch
            MessageBox.Show(ErrorToString, "Erro no cálculo de colunas!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            txtTotalProduto.Text = FormatNumber(lTotal, 2)
        End Try
    End Sub

    ''' <summary>
    ''' Walks every line and stops at the first one with no positive code, a unit cost not above
    ''' zero, or a zero quantity, selecting the offending cell; negative quantities pass. An empty
    ''' grid returns False. Only when every line passes does the duplicate check decide the result.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        'Retorna se os campos estão preenchidos e se o produto não está em duplicidade
        Dim mFlagGravar As Boolean = False
        Dim mFlagOk As Boolean = False
        Dim lQtdLinhas As Int16
        Dim Lp As Int16

        lQtdLinhas = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        ValidaCamposGrid = False

        If lQtdLinhas > 0 Then
            For Lp = 0 To lQtdLinhas - 1
                dtgDados.CurrentRowIndex = Lp
                mFlagGravar = False
                ' OrElse keeps CShort from running on a DBNull code.
                If IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) OrElse CShort(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) <= 0 Then
                    dtgDados.CurrentCell = New DataGridCell(Lp, 0)
                    MessageBox.Show("Informe o código do produto.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mFlagOk = False
                    Exit For
                End If
                If fValidaValor(dtgDados.Item(dtgDados.CurrentRowIndex, 2)) <= 0 Then
                    dtgDados.CurrentCell = New DataGridCell(Lp, 2)
                    MessageBox.Show("Informe o valor unitário.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mFlagOk = False
                    Exit For
                End If
                If fValidaValor(dtgDados.Item(dtgDados.CurrentRowIndex, 3)) = 0 Then
                    dtgDados.CurrentCell = New DataGridCell(Lp, 3)
                    MessageBox.Show("Informe a quantidade.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    mFlagOk = False
                    Exit For
                End If
                mFlagOk = True
                mFlagGravar = True
            Next Lp
        End If
        If mFlagOk Then
            mFlagGravar = VerificaDuplicidadeProdutoNoGrid()
        End If
        ValidaCamposGrid = mFlagGravar
    End Function

    Private Function VerificaDuplicidadeProdutoNoGrid() As Boolean
        Dim lQtdLinhas As Int16
        Dim X As Int16, Lp As Int16
        ' vetor is indexed by grid row and has slots 0 to 500.
        Dim vetor(500) As Integer
        Dim mFlagOk As Boolean = False
        Dim mFlagDuplicidade As Boolean = True

        lQtdLinhas = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        VerificaDuplicidadeProdutoNoGrid = False

        Try
            If lQtdLinhas > 0 Then
                For X = 0 To lQtdLinhas - 1
                    If CShort(dtgDados.Item(X, 0)) > 0 Then
                        vetor(X) = dtgDados.Item(X, 0)
                    End If
                Next X
                For X = 0 To lQtdLinhas - 1
                    mFlagOk = False
                    For Lp = 0 To lQtdLinhas - 1
                        If vetor(Lp) = CInt(dtgDados.Item(X, 0)) Then
                            If mFlagOk = False Then
                                mFlagOk = True
                            Else
                                dtgDados.CurrentCell = New DataGridCell(X, 0)
                                MessageBox.Show("O produto informado está em duplicidade e não será aceito.", "Produto em duplicidade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                dtgDados.Focus()
                                mFlagDuplicidade = False
                                Exit For
                            End If
                        End If
                    Next Lp
                    If Not mFlagDuplicidade Then
                        Exit For
                    End If
                Next X
            End If
            If mFlagDuplicidade Then
                VerificaDuplicidadeProdutoNoGrid = True
            End If
        Catch ex As Exception
            MessageBox.Show("Erro não identificado ao tentar verficar duplicidade de produto.", "Erro ao verificar Duplicidade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


End Class
