' Handles two tabs of the daily movement form: stock transfers between sub-stocks, and cash supply
' entries. On the transfer side, TransferenciaPreparaTransferencia fills a grid with products that
' are below their standard stock. TransferenciaValidaCampos then chains to
' TransferenciaValidaCampos2 and TransferenciaValidaCampos3 to check that grid row by row, and
' TransferenciaExcluir reverses quantities and deletes inside a transaction. On the cash supply
' side, SuprimentoCaixaAtualTabe writes the grid rows, SuprimentoCaixaAtualTela stores the record
' key in form fields, and SuprimentoCaixaAtualizaGrid reloads the grid for that key. Both sides
' share form state such as lSQl, lOpcao, lQtdPeriodo and gEmpresa, and each suggests the next date
' and period from its last record.
Imports System.Windows.Forms

Partial Public Class MovimentoDiario
    Inherits System.Windows.Forms.Form
#Region " Código gerado pelo Windows Form Designer "

#End Region

#Region " Procedimento para o TabPage Transferência de Direrentes SubEstoques"

#End Region 'Fim da Transferência interna de estoque

#Region "Suprimento de Caixa"

    'Enumerar as tabelas

#Region " Rotinas da Transferência dos Sub-Estoques "
    ''' <summary>
    ''' Fills dtgTransferencia with the products of sub-stock pSubEstoque whose quantity is below
    ''' its standard, leaving out products of group 4. For each product the suggested quantity is
    ''' the smaller of the shortfall and what sub-stock 1 holds. Example: standard 10 and current 4
    ''' give QtdRepor 6; if sub-stock 1 holds 3 the grid shows 3, and if it holds 8 the grid shows
    ''' 6. Products with no sub-stock 1 record, or with zero there, are left out of the grid.
    ''' </summary>
    Private Sub TransferenciaPreparaTransferencia(ByVal pSubEstoque As Short)
        'Prepara o estoque atual do SubEstoque de Saída
        Dim Ds As New DataSet
        Dim dv As New DataView
        Dim ds1 As New DataSet
        Dim dt As New DataTable
        Try
            'Limpar o grid
            TransferenciaCriaColunasGrid("Table1")
            lQtdGrid = 0

            'Ler todos os produtos do SubEstoque
            lSQl = "SELECT SubEstoque.[Codigo do Produto]"
            lSQl = lSQl & ", SubEstoque.Quantidade As QtdAtual "
            lSQl = lSQl & ", EstoquePadrao.Quantidade As QtdPadrao "
            lSQl = lSQl & ", (EstoquePadrao.Quantidade - SubEstoque.Quantidade) As QtdRepor"
            lSQl = lSQl & "  FROM SubEstoque, EstoquePadrao, Produto"
            lSQl = lSQl & " WHERE SubEstoque.Empresa = " & gEmpresa
            lSQl = lSQl & "   AND SubEstoque.[Codigo do Tipo do SubEstoque] = " & pSubEstoque
            lSQl = lSQl & "   AND EstoquePadrao.Empresa = " & gEmpresa
            lSQl = lSQl & "   AND EstoquePadrao.[Codigo do Produto] = SubEstoque.[Codigo do Produto]"
            lSQl = lSQl & "   AND EstoquePadrao.[Codigo do Tipo do SubEstoque] = " & pSubEstoque
            lSQl = lSQl & "   AND SubEstoque.Quantidade < EstoquePadrao.Quantidade"
            lSQl = lSQl & "   And EstoquePadrao.[Codigo do Produto] = Produto.Codigo"
            lSQl = lSQl & "   And Produto.[Codigo do Grupo] <> 4"

            ' Columns of the result are, in order, code, QtdAtual, QtdPadrao and QtdRepor, so
            ' Item(0) below is the product code and Item(3) is the quantity to replenish.
            Ds = Produto.MontaDS(lSQl)
            ' A DataTable added without a name gets the default name Table1, which is the
            ' DataMember bound further down.
            ds1.Tables.Add(dt)

            Dim i As Short
            ' The three grid columns are created only when the result has a Codigo do Produto
            ' column. Quantidade takes the type of column 1 (QtdAtual). Without that column the
            ' new table stays empty, and the row assignments below fall into the Catch.
            For i = 0 To Ds.Tables(0).Columns.Count - 1
                If Ds.Tables(0).Columns(i).ColumnName = "Codigo do Produto" Then
                    ds1.Tables(0).Columns.Add(Ds.Tables(0).Columns(i).ColumnName, Ds.Tables(0).Columns(i).DataType)
                    ds1.Tables(0).Columns.Add("CodigoProduto", Ds.Tables(0).Columns(i).DataType)
                    ds1.Tables(0).Columns.Add("Quantidade", Ds.Tables(0).Columns(1).DataType)
                End If
            Next

            'Carrega Produtos com Estoques abaixo do padrão no Grid
            With Ds.Tables(0)
                'Pegar a quantidade de produtos que o sub-estoque atual tem abaixo do seu padrão
                lQtdGrid = Ds.Tables(0).Rows.Count
                If lQtdGrid > 0 Then
                    Dim dRow As DataRow
                    Dim lI As Short
                    For lI = 0 To lQtdGrid - 1
                        'Pegar a Quantidade de produtos que tem do produto pGrupo no sub-estoque selecionado
                        dRow = ds1.Tables(0).NewRow
                        ' The lookup always uses sub-stock type 1, not pSubEstoque, as the source
                        ' whose quantity caps the suggestion.
                        If SubEstoque.LocalizarCodigo(gEmpresa, Val(.Rows(lI).Item(0)), 1) Then
                            If SubEstoque.Quantidade > 0 Then
                                dRow.Item("Codigo do Produto") = .Rows(lI).Item(0)
                                dRow.Item("CodigoProduto") = .Rows(lI).Item(0)
                                'Se o Estoque atual for maior que o Padrão do Sub-estoque de Entrada
                                'então traga a do SubEstoque de Saída
                                If SubEstoque.Quantidade >= .Rows(lI).Item(3) Then
                                    dRow.Item("Quantidade") = .Rows(lI).Item(3)
                                Else
                                    dRow.Item("Quantidade") = SubEstoque.Quantidade
                                End If
                                ds1.Tables(0).Rows.Add(dRow)
                                ' Accepting after each add marks the rows as unchanged, so the
                                ' grid starts from them as loaded data rather than pending
                                ' additions.
                                ds1.AcceptChanges()
                            End If
                        End If
                    Next
                End If
            End With
            ' lTableStyle is not declared in this method, so it refers to a form member; its
            ' columns apply only if its MappingName matches Table1.
            With dtgTransferencia
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = ds1
                .DataMember = "Table1"
            End With
        Catch ex As Exception
            ' Without an argument, ErrorToString returns the message of the current Err, which the
            ' Catch has set.
            MessageBox.Show(ErrorToString(), "Erro: TransferenciaPreparaTransferencia!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Suggests the next transfer slot after the last saved one. Example: with lQtdPeriodo 4, a
    ''' last record of period 4 on the 10th gives period 1 on the 11th, while period 2 gives period
    ''' 3 on the same day. If there is no previous record, the screen is left unchanged.
    ''' </summary>
    Private Sub TransferenciaBuscaProximoCaixa()
        If TransferenciaInternaEstoque.LocalizarUltimo(gEmpresa) Then
            'Compor um novo registro baseado no anterior
            Dim lPeriodo As Short
            Dim lData As Date
            lPeriodo = TransferenciaInternaEstoque.Periodo + 1
            lData = TransferenciaInternaEstoque.Data
            If lPeriodo > lQtdPeriodo Then
                lData = DateAdd(DateInterval.Day, 1, lData)
                lPeriodo = 1
            End If
            'Colocar o período na lista
            cboTransferenciaPeriodo.SelectedIndex = lPeriodo - 1
            txtTransferenciaData.Text = fMascaraData(CStr(lData))
        End If
    End Sub

    ''' <summary>
    ''' The record to delete is keyed by date, period, island number, entry sub-stock and employee
    ''' code, all read from the screen. Afterwards the last remaining transfer is shown; if there is
    ''' none, only New and Exit stay enabled.
    ''' </summary>
    Private Sub TransferenciaExcluir()
        'Verifica se a data foi informada
        If IsDate(txtTransferenciaData.Text) Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                'Extornar a quantidade transferida
                ' The reversal and the delete are one transaction: when the delete fails, the
                ' reversed quantities are put back.
                Conectar.IniciaTransacao()
                TransferenciaExtornaQuantidade()
                If TransferenciaInternaEstoque.ExcluirDataPer(gEmpresa, CDate(txtTransferenciaData.Text), Val(cboTransferenciaPeriodo.Text), Val(txtTransferenciaNumeroIlha.Text), Val(cboTransferenciaSubEstoqueEntrada.SelectedValue), Val(txtTransferenciaCodigoFuncionario.Text)) Then
                    Conectar.ConfirmaTransacao()
                    LimpaTela()
                    ' LimpaTela runs first, so the screen is empty if no previous transfer is
                    ' found.
                    If TransferenciaInternaEstoque.LocalizarUltimo(gEmpresa) Then
                        TransferenciaAtualTela()
                        AtivaBotoes()
                    Else
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    Conectar.DesfazTransacao()
                    MessageBox.Show("Não foi possível excluir registro!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Matches controls by their exact type name, so only direct children of the group box that are
    ''' exactly TextBox or ComboBox are cleared. Controls inside nested containers are not reached.
    ''' </summary>
    Private Sub TransferenciaLimpaTela()
        Dim iControles As Short
        For iControles = 0 To grbTransferenciaEstoque.Controls.Count - 1
            If grbTransferenciaEstoque.Controls.Item(iControles).GetType.Name = "TextBox" Then
                grbTransferenciaEstoque.Controls.Item(iControles).Text = ""
            ElseIf grbTransferenciaEstoque.Controls.Item(iControles).GetType.Name = "ComboBox" Then
                grbTransferenciaEstoque.Controls.Item(iControles).Text = ""
                ' Setting Text alone does not clear a selection; SelectedIndex -1 does, and the
                ' validation routines test for -1.
                CType(grbTransferenciaEstoque.Controls.Item(iControles), ComboBox).SelectedIndex = -1
            End If
        Next
        ' The checkbox sits outside the type-name loop above, so it is reset separately.
        chkTransferenciaTransferido.Checked = False
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message, moves focus to the
    ''' field and returns False. The grid rows are checked last, through TransferenciaValidaCampos2.
    ''' </summary>
    Private Function TransferenciaValidaCampos() As Boolean
        'Funcao que verifica se os campos da tela foram preenchidos
        Dim lOk As Boolean = False
        If Not IsDate(txtTransferenciaData.Text) Then
            MessageBox.Show("Informe a data do movimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtTransferenciaData.Focus()
        ElseIf cboTransferenciaPeriodo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o período.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTransferenciaPeriodo.Focus()
        ElseIf cboTransferenciaSubEstoqueSaida.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o tipo de estoque de saída.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTransferenciaSubEstoqueSaida.Focus()
        ElseIf cboTransferenciaSubEstoqueEntrada.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o tipo de estoque de entrada.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTransferenciaSubEstoqueEntrada.Focus()
        ElseIf cboTransferenciaSubEstoqueEntrada.SelectedIndex = cboTransferenciaSubEstoqueSaida.SelectedIndex Then
            MessageBox.Show("O estoque de entrada não pode ser igual ao o de saída.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTransferenciaSubEstoqueEntrada.Focus()
        ElseIf Not TransferenciaValidaCampos2() Then
            dtgTransferencia.Focus()
        Else
            lOk = True
        End If
        Return lOk
    End Function

    ''' <summary>
    ''' Walks every bound row and moves the grid's current row to each one as it goes, so the
    ''' selection ends on the last row checked. A row passes when its code is above 0, its quantity
    ''' in column 2 is above 0, and TransferenciaValidaCampos3 accepts it. The walk stops at the
    ''' first failing row and returns False. An empty grid also returns False, so a transfer needs
    ''' at least one row.
    ''' </summary>
    Private Function TransferenciaValidaCampos2() As Boolean
        'Funcao que verifica se os campos da tela foram preenchidos
        Dim lI As Short
        Dim lQtd As Integer
        Dim bExiste As Boolean
        Dim bOK As Boolean
        lQtd = dtgTransferencia.BindingContext(dtgTransferencia.DataSource, dtgTransferencia.DataMember).Count
        bExiste = False
        bOK = False
        If lQtd > 0 Then
            For lI = 0 To lQtd - 1
                dtgTransferencia.CurrentRowIndex = lI
                bExiste = False
                ' An empty or DBNull cell reads as 0 and fails the check.
                If Val(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 0).ToString()) <= 0 Then
                    dtgTransferencia.CurrentCell = New DataGridCell(lI, 0)
                    MessageBox.Show("Informe o código do produto.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    bOK = False
                    Exit For
                ElseIf fValidaValor(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 2)) <= 0 Then
                    dtgTransferencia.CurrentCell = New DataGridCell(lI, 2)
                    MessageBox.Show("Informe a quantidade de transferência.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    bOK = False
                    Exit For
                ElseIf Not TransferenciaValidaCampos3(lI) Then
                    bOK = False
                    dtgTransferencia.CurrentCell = New DataGridCell(lI, 2)
                    dtgTransferencia.Focus()
                    Exit For
                Else
                    bOK = True
                    bExiste = True
                End If
            Next
        End If
        'Validar no momento que o registro que ja consta nao existe mais
        If bOK Then bExiste = True
        Return bExiste
    End Function

    ''' <summary>
    ''' Looks up the product in the exit sub-stock chosen on screen. The stock cap applies only when
    ''' lOpcao is 1: a stock of 5 with 7 in the grid is rejected, while 5 passes. In other modes any
    ''' quantity is accepted as long as the sub-stock record exists.
    ''' </summary>
    Private Function TransferenciaValidaCampos3(ByVal pI As Short) As Boolean
        'Funcao que verifica se os campos da tela foram preenchidos
        Dim lOk As Boolean = True
        'Verificar a quantidade que existe no Estoque Principal
        If SubEstoque.LocalizarCodigo(gEmpresa, CLng(dtgTransferencia.Item(pI, 0)), Val(cboTransferenciaSubEstoqueSaida.SelectedValue)) Then
            'No caso de uma alteração verificar se a quantidade anterior mais o que tem em estoque
            'ficam menores ou iguais a anterior 
            If lOpcao = 1 And fValidaValor(dtgTransferencia.Item(pI, 2)) > SubEstoque.Quantidade Then
                dtgTransferencia.CurrentCell = New DataGridCell(pI, 0)
                MessageBox.Show("A quantidade não pode ser maior que " & FormatNumber(SubEstoque.Quantidade, 2), "Quantidade não aceita!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lOk = False
            End If
        Else
            MessageBox.Show("SubEstoque inexistente!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lOk = False
        End If
        Return lOk
    End Function

    ''' <summary>
    ''' Always four periods; the item at index n is period n + 1, which
    ''' TransferenciaBuscaProximoCaixa relies on when it sets SelectedIndex.
    ''' </summary>
    Private Sub PreencheCboTransferenciaPeriodo()
        'Preenche o combo de períodos do caixa
        cboTransferenciaPeriodo.Items.Clear()
        cboTransferenciaPeriodo.Items.Add(New Compatibility.VB6.ListBoxItem(CStr(1), 1))
        cboTransferenciaPeriodo.Items.Add(New Compatibility.VB6.ListBoxItem(CStr(2), 2))
        cboTransferenciaPeriodo.Items.Add(New Compatibility.VB6.ListBoxItem(CStr(3), 3))
        cboTransferenciaPeriodo.Items.Add(New Compatibility.VB6.ListBoxItem(CStr(4), 4))
    End Sub

#End Region
#End Region

#Region "Rotinas do Suprimento de Caixa"
    ''' <summary>
    ''' Writes every grid row as a cash supply record and returns True only if all of them were
    ''' inserted, because the loop exits at the first failure and bExiste then stays False. An empty
    ''' grid returns False but still refreshes the screen. When lOpcao is not 2, no transaction is
    ''' started here, so rows inserted before a failure remain.
    ''' </summary>
    Private Function SuprimentoCaixaAtualTabe() As Boolean
        'Trouxe esta Sub-Rotina para funcionar como função
        'Para ajudar a saber se incluiu o Suprimento de Caixa
        Dim lI As Short
        Dim lQtd As Integer
        Dim bExiste As Boolean
        bExiste = False
        lQtd = dtgSuprimentoCaixa.BindingContext(dtgSuprimentoCaixa.DataSource, dtgSuprimentoCaixa.DataMember).Count
        bExiste = False
        If lQtd > 0 Then
            'Existe a opção de Alteração que excluira os dados para dps reincluí-los
            If lOpcao = 2 Then
                ' In alteration mode every row of the key saved by SuprimentoCaixaAtualTela is
                ' deleted, then the grid is reinserted, in one transaction: if an insert below
                ' fails, the deleted rows are restored.
                Conectar.IniciaTransacao()
                ' The key comes from the fields stored by SuprimentoCaixaAtualTela, so it is the
                ' record last shown, not the values now typed on screen. A failed delete returns
                ' False before the screen refresh.
                If Not SuprimentoCaixa.ExcluirDataPer(gEmpresa, lSuprimentoCaixaData, lSuprimentoCaixaPeriodo, lSuprimentoCaixaIlha) Then
                    Conectar.DesfazTransacao()
                    MessageBox.Show("Não foi possível excluir registro!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
            End If
            'Inclui o suprimento de caixa
            SuprimentoCaixa.Empresa = gEmpresa
            SuprimentoCaixa.Data = CDate(txtSuprimentoCaixaData.Text)
            SuprimentoCaixa.Periodo = Val(cboSuprimentoCaixaPeriodo.Text)
            SuprimentoCaixa.NumeroIlha = Val(txtSuprimentoCaixaNumeroIlha.Text)
            For lI = 0 To lQtd - 1
                'Pega-se a próxima linha
                dtgSuprimentoCaixa.CurrentRowIndex = lI
                'Para prevenir caso o usuario passe o mouse por cima do grid
                SuprimentoCaixa.CodigoComposicao = 1
                ' The cell of column 0 is passed to LocalizarNome; if no match is found, the
                ' composition code stays 1.
                If ComposicaoCaixa.LocalizarNome(dtgSuprimentoCaixa.Item(dtgSuprimentoCaixa.CurrentRowIndex, 0)) Then
                    SuprimentoCaixa.CodigoComposicao = ComposicaoCaixa.Codigo
                End If
                SuprimentoCaixa.Valor = fValidaValor(dtgSuprimentoCaixa.Item(dtgSuprimentoCaixa.CurrentRowIndex, 1))
                'Inclui o registro
                If SuprimentoCaixa.Incluir() Then
                    bExiste = True
                Else
                    bExiste = False
                    MessageBox.Show("Não foi possível incluir registro!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit For
                End If
            Next
            ' The transaction is confirmed only when the last insert succeeded, which after the
            ' loop means every insert did.
            If lOpcao = 2 Then
                If bExiste Then
                    Conectar.ConfirmaTransacao()
                Else
                    Conectar.DesfazTransacao()
                End If
            End If
        End If
        If bExiste Then SuprimentoCaixaAtualTabe = True
        ' Reads the key back from the SuprimentoCaixa object. After the inserts it holds the
        ' header just written, with CodigoComposicao taken from the last row.
        SuprimentoCaixaAtualTela()
    End Function

    ''' <summary>
    ''' Stores the shown record's key in form fields before filling the screen.
    ''' SuprimentoCaixaAtualTabe uses these fields for its delete in alteration mode, so this must
    ''' run for the record being edited before it is saved.
    ''' </summary>
    Private Sub SuprimentoCaixaAtualTela()
        'Guardar a chave
        lSuprimentoCaixaData = SuprimentoCaixa.Data
        lSuprimentoCaixaPeriodo = SuprimentoCaixa.Periodo
        lSuprimentoCaixaIlha = SuprimentoCaixa.NumeroIlha
        lSuprimentoCaixaCodigo = SuprimentoCaixa.CodigoComposicao
        txtSuprimentoCaixaData.Text = fMascaraData(SuprimentoCaixa.Data)
        ' Period p maps to combo index p - 1, assuming the period combo lists periods in ascending
        ' order from 1.
        cboSuprimentoCaixaPeriodo.SelectedIndex = SuprimentoCaixa.Periodo - 1
        txtSuprimentoCaixaNumeroIlha.Text = SuprimentoCaixa.NumeroIlha
        SuprimentoCaixaAtualizaGrid(lSuprimentoCaixaData, lSuprimentoCaixaPeriodo, lSuprimentoCaixaIlha)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid layout, then loads the rows for one company, date, period and island. The
    ''' table style's MappingName SuprimentoCaixa must match the name of the table returned by
    ''' MontaDS, or the column styles are not applied. The composition column shows Nome from
    ''' Composicao_Caixa but stores Codigo.
    ''' </summary>
    Private Sub SuprimentoCaixaAtualizaGrid(ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short)
        Dim lColunaCodigoProduto As DataGridCombobox.DataGridComboBoxColumn
        Dim lColunaValor As DataGridTextBoxColumn
        Dim lTotal As Short
        Dim lTableStyle As New DataGridTableStyle

        With lTableStyle
            .MappingName = "SuprimentoCaixa"
        End With

        'Mapear composição
        lColunaCodigoProduto = New DataGridCombobox.DataGridComboBoxColumn
        With lColunaCodigoProduto
            .MappingName = "CodigoComposicao"
            .HeaderText = "Nome da Composição"
            .Width = 300
            'montar o combobox
            .ColumnComboBox.DataSource = ComposicaoCaixa.MontaDS("SELECT Codigo, Nome FROM Composicao_Caixa ORDER BY Nome").Tables("Composicao_Caixa").DefaultView
            .ColumnComboBox.DisplayMember = "Nome"
            .ColumnComboBox.ValueMember = "Codigo"
            ' definir a altura do ComboBox dentro da coluna:
            lTableStyle.PreferredRowHeight = .ColumnComboBox.Height
        End With
        ' adicionar a coluna ao DataGridTableStyle:
        lTableStyle.GridColumnStyles.Add(lColunaCodigoProduto)

        'Valor
        lColunaValor = New DataGridTextBoxColumn
        With lColunaValor
            .MappingName = "Valor"
            .HeaderText = "Valor"
            ' 1234.5 is shown as 1,234.50 under a culture with comma grouping; the separators
            ' follow the current culture.
            .Format = "##,###,##0.00"
            .Width = 110
        End With
        'adicionar a coluna ao DataGridTableStyle:
        lTableStyle.GridColumnStyles.Add(lColunaValor)

        'Depois da criação da estrutura do gride atribuir valores
        'Ler os Suprimentos de Caixa
        lSQl = "SELECT SuprimentoCaixa.[Codigo da Composicao] AS CodigoComposicao, "
        lSQl = lSQl & "SuprimentoCaixa.Valor "
        lSQl = lSQl & " FROM SuprimentoCaixa"
        ' Filters by company, date, period and island, the key that SuprimentoCaixaAtualTabe
        ' deletes and reinserts.
        lSQl = lSQl & " WHERE SuprimentoCaixa.Empresa = " & gEmpresa
        lSQl = lSQl & " AND SuprimentoCaixa.Data = " & preparaData(pData)
        lSQl = lSQl & " AND SuprimentoCaixa.Periodo = " & pPeriodo
        ' pIlha is passed to MontaDS together with this SQL, which has a single ? placeholder.
        lSQl = lSQl & " AND SuprimentoCaixa.[Numero da Ilha] = ?"
        lSQl = lSQl & " ORDER BY SuprimentoCaixa.[Codigo da Composicao]"
        With dtgSuprimentoCaixa
            .TableStyles.Clear()
            .TableStyles.Add(lTableStyle)
            .DataSource = SuprimentoCaixa.MontaDS(lSQl, pIlha).Tables("SuprimentoCaixa").DefaultView
            lTotal = SuprimentoCaixa.MontaDS(lSQl, pIlha).Tables("SuprimentoCaixa").Rows.Count
        End With
        ' Removing before adding keeps exactly one subscription, even though this method runs on
        ' every refresh.
        RemoveHandler dtgSuprimentoCaixa.CurrentCellChanged, AddressOf dtgSuprimentoCaixa_CurCellChange
        AddHandler dtgSuprimentoCaixa.CurrentCellChanged, AddressOf dtgSuprimentoCaixa_CurCellChange
    End Sub

    ''' <summary>
    ''' Prepares a new cash supply. It suggests the next date and period after the last record, then
    ''' builds the grid with the date 31/12/2500, period 1 and island 0, so the user sees the grid
    ''' columns with whatever rows that key holds.
    ''' </summary>
    Private Sub SuprimentoCaixaInclui()
        grbSuprimentoCaixa.Enabled = True
        Inclui()
        'Puxar automaticamente o código de composição da ultima inserção
        SuprimentoCaixaBuscaProximoCaixa()
        'Incluir também na grid para auxiliar o usuário
        SuprimentoCaixaAtualizaGrid(CDate("31/12/2500"), 1, 0)
        txtSuprimentoCaixaData.Focus()
    End Sub

    ''' <summary>
    ''' Runs its body only once per form instance, guarded by lIniciouSuprimentoCaixa. It fills the
    ''' period combo and then either shows the last record or enables only New and Exit.
    ''' </summary>
    Private Sub SuprimentoCaixaIniciar()
        If Not lIniciouSuprimentoCaixa Then
            lIniciouSuprimentoCaixa = True
            PreencheCboSuprimentoCaixaPeriodo()
            If SuprimentoCaixa.LocalizarUltimo(gEmpresa) Then
                SuprimentoCaixaAtualTela()
                AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            If btnNovo.Enabled Then btnNovo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Works the same as the transfer version, but from the last SuprimentoCaixa record. Example:
    ''' period 2 of 4 on the 5th gives period 3 on the 5th; period 4 gives period 1 on the 6th.
    ''' </summary>
    Private Sub SuprimentoCaixaBuscaProximoCaixa()
        If SuprimentoCaixa.LocalizarUltimo(gEmpresa) Then
            Dim lPeriodo As Short
            Dim lData As Date
            lPeriodo = SuprimentoCaixa.Periodo + 1
            lData = SuprimentoCaixa.Data
            If lPeriodo > lQtdPeriodo Then
                lData = DateAdd(DateInterval.Day, 1, lData)
                lPeriodo = 1
            End If
            'Colocar o período na lista
            cboSuprimentoCaixaPeriodo.SelectedIndex = lPeriodo - 1
            txtSuprimentoCaixaData.Text = fMascaraData(CStr(lData))
        End If
    End Sub

    ''' <summary>
    ''' Deletes with the values currently on screen in a single call, with no transaction started
    ''' here. On success it shows the last remaining record, or leaves only New and Exit enabled
    ''' when none is left.
    ''' </summary>
    Private Sub SuprimentoCaixaExcluir()
        'Verifica se a data foi informada
        If IsDate(txtSuprimentoCaixaData.Text) Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                'Exclui todos os Suprimento de Caixa de uma determinada data com seu periodo e ilha
                If SuprimentoCaixa.ExcluirDataPer(gEmpresa, CDate(txtSuprimentoCaixaData.Text), Val(cboSuprimentoCaixaPeriodo.Text), Val(txtSuprimentoCaixaNumeroIlha.Text)) Then
                    LimpaTela()
                    If SuprimentoCaixa.LocalizarUltimo(gEmpresa) Then
                        SuprimentoCaixaAtualTela()
                        AtivaBotoes()
                    Else
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir registro!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears only TextBox and ComboBox controls that are direct children of grbSuprimentoCaixa,
    ''' matched by exact type name.
    ''' </summary>
    Private Sub SuprimentoCaixaLimpaTela()
        Dim iControles As Short
        For iControles = 0 To grbSuprimentoCaixa.Controls.Count - 1
            If grbSuprimentoCaixa.Controls.Item(iControles).GetType.Name = "TextBox" Then
                grbSuprimentoCaixa.Controls.Item(iControles).Text = ""
            ElseIf grbSuprimentoCaixa.Controls.Item(iControles).GetType.Name = "ComboBox" Then
                grbSuprimentoCaixa.Controls.Item(iControles).Text = ""
                CType(grbSuprimentoCaixa.Controls.Item(iControles), ComboBox).SelectedIndex = -1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the date, then the period, then the grid rows through SuprimentoCaixaValidaCampos2.
    ''' It stops at the first failure, moves focus to that field and returns False; True means every
    ''' check passed.
    ''' </summary>
    Private Function SuprimentoCaixaValidaCampos() As Boolean
        'Funcao que verifica se os campos da tela foram preenchidos
        Dim lOk As Boolean = False
        If Not IsDate(txtSuprimentoCaixaData.Text) Then
            MessageBox.Show("Informe a data do movimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSuprimentoCaixaData.Focus()
        ElseIf cboSuprimentoCaixaPeriodo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o período.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboSuprimentoCaixaPeriodo.Focus()
        ElseIf Not SuprimentoCaixaValidaCampos2() Then
            dtgSuprimentoCaixa.Focus()
        Else
            lOk = True
        End If
        Return lOk
    End Function
#End Region 'Fim Suprimento de Caixa
End Class
