' Keeps the list of products assigned to one storage location for the current company, held in the
' MovimentoLocalizacaoProduto table. Navigation buttons move the data object g to another record.
' AtualizaTela then copies g's location and product codes into lCodigoLocalizacao and
' lCodigoProduto, selects the location in the combo and reloads the grid through AtualizaGrid.
' Novo and Alterar set lOpcao to 1 or 2 and unlock the data group. OK runs ValidaCampos and then
' AtualizaTabela, which in alter mode deletes every row of the old location and inserts one row
' per grid line. While the user edits the grid, ExecutaCellChanged, lUltimaColuna and
' lPerdeFocoGrid let RecalculaGrid run once per cell change, fill in code and name, and move the
' cursor.
Option Strict Off
Option Explicit On
Imports CadastroDLL
Public Class MovimentoLocalizacaoProduto
	Inherits System.Windows.Forms.Form
	
	'Private Variaveis
	Private lFlagMovimento, lOpcao, lEmpresa As Short
    ''' <summary>
    ''' Key of the record on screen. Cancelar relocates it, and Excluir and alter mode delete its
    ''' location's rows. It is refreshed by AtualizaTela and by a save.
    ''' </summary>
    Private lCodigoLocalizacao As Short
    Private lCodigoProduto As Integer
	Private lSQl As String
	''' <summary>
	''' Re-entry guard for the CurrentCellChanged handler: while False, a cell change only records
	''' its position and does not call RecalculaGrid.
	''' </summary>
	Private ExecutaCellChanged As Boolean = True
    Private lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Cell that was current after the previous cell change. RecalculaGrid compares lUltimaColuna
    ''' with the newly entered column to detect a row being finished.
    ''' </summary>
    Private lUltimaLinha As Short
    Private lUltimaColuna As Short
	''' <summary>
	''' Set by RecalculaGrid when the last row is finished with no product. The cell-change handler
	''' then sends focus to the OK button.
	''' </summary>
	Private lPerdeFocoGrid As Boolean = False

	'Banco de Dados
	Private g As New cMovimentoLocalizacaoProduto
    Private LocalizacaoProduto As New cLocalizacaoProduto
    Private Produto As New cProduto
    ''' <summary>
    ''' Fills the location combo, then shows the last record of gEmpresa. If the company has no
    ''' records, only Novo and Sair are enabled.
    ''' </summary>
    Private Sub MovimentoLocalizacaoProduto_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1)

        'Popula cbo de localização
        cboLocalizacao.DataSource = LocalizacaoProduto.MontaDS("SELECT Codigo, Nome FROM LocalizacaoProduto ORDER BY Nome").Tables("LocalizacaoProduto").DefaultView
        cboLocalizacao.DisplayMember = "Nome"
        cboLocalizacao.ValueMember = "Codigo"

        'Verifica se Houve troca de Empresa
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If
        'Rotina que Exibe o Último Item Cadastrado
        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()
            ' LocalizarUltimo positions g on the company's last record, and AtualizaTela reads its
            ' fields from g, so the two calls must stay in this order.
            If g.LocalizarUltimo(gEmpresa) Then
                AtualizaTela()
                AtivaBotoes()
                btnNovo.Focus()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
        End If
        lFlagMovimento = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Browse mode: navigation group shown, data group locked, OK and Cancel hidden. The search
    ''' button ends up disabled because the last assignment wins.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnPesquisa.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grbMove.Visible = True
        grbDados.Enabled = False
        btnPesquisa.Enabled = False
    End Sub
    ''' <summary>
    ''' Rebuilds the grid's two-column style and reloads the rows of one location for gEmpresa, then
    ''' writes the row count to txtTotalProduto. Inclui passes 0 here to set up the grid for a new
    ''' entry.
    ''' </summary>
    Private Sub AtualizaGrid(ByVal pCodigoLocalizacao As Short)
        Dim lIndice As Short
        Dim lContador As Short
        Dim lTotalItem As Decimal = 0

        ' The style applies only while its MappingName matches the name of the table bound at the
        ' end of this method.
        Dim tabela As New DataGridTableStyle
        tabela.MappingName = "MovimentoLocalizacaoProduto"

        Dim column As New DataGridTextBoxColumn
        With column
            .MappingName = "Codigo do Produto"
            .HeaderText = "Cod."
            .Width = 50
            .NullText = ""
            .ReadOnly = False
        End With
        tabela.GridColumnStyles.Add(column)

        ' The combo column shows product names but holds product codes, because its list's
        ' ValueMember is Codigo.
        Dim cbocolumn As New DataGridComboBox.DataGridComboBoxColumn
        With cbocolumn
            .MappingName = "CodigoProduto"
            .HeaderText = "Nome do Produto"
            .Width = 300
            .ColumnComboBox.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto ORDER BY Nome").Tables("Produto").DefaultView
            .ColumnComboBox.DisplayMember = "Nome"
            .ColumnComboBox.ValueMember = "Codigo"
            ' Row height is made equal to the combo's height so the embedded combo fits inside a
            ' row.
            tabela.PreferredRowHeight = .ColumnComboBox.Height
            .NullText = ""
            .ReadOnly = False
        End With
        tabela.GridColumnStyles.Add(cbocolumn)

        lSQl = ""
        ' The same product code is selected twice: as the text code column, and under the alias
        ' CodigoProduto, which the combo column maps to in order to show the matching name.
        lSQl = lSQl & "SELECT MovimentoLocalizacaoProduto.[Codigo do Produto], MovimentoLocalizacaoProduto.[Codigo do Produto] as CodigoProduto"

        lSQl = lSQl & "  FROM MovimentoLocalizacaoProduto"
        ' Company and location codes are numbers concatenated straight into the SQL text, with no
        ' quoting.
        lSQl = lSQl & " WHERE MovimentoLocalizacaoProduto.Empresa = " & gEmpresa
        lSQl = lSQl & "   AND MovimentoLocalizacaoProduto.[Codigo da Localizacao] = " & pCodigoLocalizacao
        lSQl = lSQl & " ORDER BY MovimentoLocalizacaoProduto.[Codigo do Produto]"

        With dtgDados
            .TableStyles.Clear()
            .TableStyles.Add(tabela)
            .DataSource = g.MontaDS(lSQl).Tables("MovimentoLocalizacaoProduto").DefaultView

            ' Row count is taken from the grid's binding manager for the bound view.
            lContador = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count

        End With


        ' The loop only counts to lContador, so the total equals the row count. For example, 3
        ' rows show "3", and an empty location shows "0".
        If lContador > 0 Then
            For lIndice = 0 To lContador - 1
                lTotalItem += 1
            Next
        End If

        txtTotalProduto.Text = FormatNumber(lTotalItem, 0)

    End Sub
    ''' <summary>
    ''' Saves the grid. In alter mode it first deletes all rows of the location last shown, then
    ''' inserts one row per grid line under the location chosen in the combo, so changing the combo
    ''' moves the whole list.
    ''' </summary>
    Private Function AtualizaTabela() As Boolean
        'Salva Item Correspondente ao Pedido
        Dim lCont As Short
        Dim lIndice As Short
        lCont = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count

        AtualizaTabela = False

        Try
            ' With an empty grid nothing is deleted or inserted, and only the screen is refreshed.
            If lCont > 0 Then
                'Na Alteração Deleta Todos os itens da Tabela(Para que não fique item duplicado, salva apenas os não modificados e os modificados
                If lOpcao = 2 Then
                    GravaAuditoria(1, Me.Name, 10, " De: Localização:" & cboLocalizacao.Text)
                    ' Deleting everything first stops unchanged rows from being inserted twice and
                    ' drops rows the user removed. If the delete fails, the method leaves before
                    ' inserting anything.
                    If Not g.ExcluirLocalizacao(gEmpresa, lCodigoLocalizacao) Then
                        MessageBox.Show("Não foi possível excluir o registro de Cabecalho de Entrada de Produtos!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Function
                    End If
                Else
                    GravaAuditoria(1, Me.Name, 10, "Localização:" & cboLocalizacao.Text)
                End If

                g.Empresa = gEmpresa
                ' Val turns the combo's selected Codigo into the number stored in g before the
                ' inserts.
                g.CodigoLocalizacao = Val(cboLocalizacao.SelectedValue)

                If lOpcao = 2 Then
                    GravaAuditoria(1, Me.Name, 10, " Para: Localização:" & cboLocalizacao.Text)
                End If

                ' From here on Cancelar, Excluir and a later Alterar refer to the location just
                ' saved.
                lCodigoLocalizacao = g.CodigoLocalizacao

                For lIndice = 0 To lCont - 1
                    ' Moving the current row selects each line in turn, and its column-0 code
                    ' becomes the product code of the new row.
                    dtgDados.CurrentRowIndex = lIndice
                    'A Cada Registro do Grid ele grava a linha na Tabela
                    g.CodigoProduto = dtgDados.Item(dtgDados.CurrentRowIndex, 0)

                    ' If an insert fails, the loop stops. Rows inserted before it stay saved, and
                    ' in alter mode the earlier delete is not undone.
                    If g.Incluir() Then
                        ' lCodigoProduto ends as the last code inserted, and Cancelar uses it
                        ' together with the location to relocate the record.
                        lCodigoProduto = g.CodigoProduto
                    Else
                        MessageBox.Show("Não foi possível incluir registro!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit For
                    End If

                Next

            End If

            ' g still holds the saved location, so the screen reloads the grid from the database.
            AtualizaTela()

        Catch excPedido As Exception
            MessageBox.Show(Err.Number)
        End Try
    End Function
    ''' <summary>
    ''' Copies the key of g's current record into the form, selects that location in the combo and
    ''' reloads its products in the grid.
    ''' </summary>
    Private Sub AtualizaTela()
        'Variáveis Essenciais
        lCodigoLocalizacao = g.CodigoLocalizacao
        lCodigoProduto = g.CodigoProduto

        cboLocalizacao.SelectedValue = g.CodigoLocalizacao

        AtualizaGrid(g.CodigoLocalizacao)

    End Sub
    ''' <summary>
    ''' Builds the same code and name columns as AtualizaGrid into lTableStyle under the given
    ''' mapping name. btnNovo calls it with "Table1". The combo's row height is assigned to the
    ''' local style, not to lTableStyle.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)

        Dim tabela As New DataGridTableStyle
        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        Dim column As New DataGridTextBoxColumn
        With column
            .MappingName = "Codigo do Produto"
            .HeaderText = "Cod."
            .Width = 50
            .NullText = ""
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(column)

        Dim cbocolumn As New DataGridComboBox.DataGridComboBoxColumn
        With cbocolumn
            .MappingName = "CodigoProduto"
            .HeaderText = "Nome do Produto"
            .Width = 300
            .NullText = ""
            .ReadOnly = False
            .ColumnComboBox.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto ORDER BY Nome").Tables("Produto").DefaultView
            .ColumnComboBox.DisplayMember = "Nome"
            .ColumnComboBox.ValueMember = "Codigo"

            tabela.PreferredRowHeight = .ColumnComboBox.Height
        End With
        lTableStyle.GridColumnStyles.Add(cbocolumn)

    End Sub
    ''' <summary>
    ''' Locks every action and hides the navigation and OK/Cancel buttons. Each caller then
    ''' re-enables only the buttons its state allows.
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
    ''' Records audit event 11 for this form.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11)
    End Sub
    ''' <summary>
    ''' Prepares a new entry: unlocked, cleared fields, only OK and Cancel available, and the grid
    ''' rebuilt for location 0.
    ''' </summary>
    Private Sub Inclui()
        grbDados.Enabled = True
        LimpaTela()
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        AtualizaGrid(0)
        'Foco no primeiro campo
        cboLocalizacao.Focus()
    End Sub
    ''' <summary>
    ''' Clears every TextBox and ComboBox placed directly in grbDados. It matches the exact type
    ''' name, so derived control types and controls nested in inner containers are skipped. The grid
    ''' is cleared by AtualizaGrid instead.
    ''' </summary>
    Private Sub LimpaTela()
        Dim lIndice As Short

        'Roda Todos os Controles existentes no GroupBox ( Dados )
        For lIndice = CShort(0) To CShort(Me.grbDados.Controls.Count - 1)
            If Me.grbDados.Controls.Item(lIndice).GetType.Name = "TextBox" Then
                Me.grbDados.Controls.Item(lIndice).Text = ""
            ElseIf Me.grbDados.Controls.Item(lIndice).GetType.Name = "ComboBox" Then
                Me.grbDados.Controls.Item(lIndice).Text = ""
                Me.grbDados.Controls.Item(lIndice).Text = ""
            End If
        Next

    End Sub
    ''' <summary>
    ''' Checks the location first, then the grid, and focuses the first control that fails.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        'Valida Campos Obrigatórios
        ValidaCampos = False

        If cboLocalizacao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma localização de produto.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboLocalizacao.Focus()
            Exit Function
        End If

        If Not ValidaCamposGrid() Then
            dtgDados.Focus()
            Exit Function
        End If
        Return True
    End Function
    ''' <summary>
    ''' Runs on each cell change, with the column just entered. It looks a product up by code or by
    ''' name to keep columns 0 and 1 in step, moves the cursor when a row is finished, and rewrites
    ''' the product total.
    ''' </summary>
    Private Sub RecalculaGrid()
        Dim lIndice As Short
        Dim lLinha, lColuna As Short
        Dim lQuantidade As Short
        Dim lContador As Short
        Dim lTotalProduto As Decimal = 0

        lLinha = CType(dtgDados.CurrentRowIndex, Short)
        lColuna = CType(dtgDados.CurrentCell.ColumnNumber, Short)
        ' Row count comes from the form's binding context for the grid's data source.
        lQuantidade = CType(Me.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count, Short)

        Try
            ' Entering column 1 means the code in column 0 was just typed. A positive code is
            ' looked up and its name is written to column 1, and an unknown code only produces a
            ' warning.
            If lColuna = 1 Then
                'Preenche Nome através do número
                If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) Then
                    If Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) > 0 Then
                        If Produto.LocalizarCodigo(Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0))) Then
                            dtgDados.Item(dtgDados.CurrentRowIndex, 1) = Produto.Nome
                        Else
                            MessageBox.Show("Produto não Cadastrado!", "Produto Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If
            End If

            If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 1)) Then

                ' When column 1 holds a value that matches a product name, column 0 is set to that
                ' product's code, and the code is then checked again below.
                If Produto.LocalizarNome(dtgDados.Item(dtgDados.CurrentRowIndex, 1)) Then
                    dtgDados.Item(dtgDados.CurrentRowIndex, 0) = Produto.Codigo
                End If
                If lColuna = 1 Or lColuna = 2 Then

                    'Campo Número do Produto
                    If Not IsDBNull(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) Then
                        If Produto.LocalizarCodigo(Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0))) Then
                            dtgDados.Item(dtgDados.CurrentRowIndex, 1) = Produto.Nome
                        Else
                            MessageBox.Show("Produto não Cadastrado!", "Produto Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                End If
            End If
            ' Arriving at column 0 straight from column 1, the last, counts as finishing the row. If
            ' it is the last row and has no product in column 1, focus leaves the grid; otherwise
            ' the cursor moves to column 0 of the next row.
            If lColuna = 0 And lUltimaColuna = 1 Then
                'Enter na última coluna desloca para próxima Célula
                If lLinha = lQuantidade - 1 And IsDBNull(dtgDados.Item(CInt(lLinha), 1)) Then
                    lPerdeFocoGrid = True
                Else
                    dtgDados.CurrentCell = New DataGridCell(lLinha + 1, 0)
                End If
            End If

            'Total de Produto
            If lQuantidade > 0 Then
                For lIndice = 0 To lQuantidade - 1
                    lTotalProduto += 1
                Next
            End If

        Catch excRecalculo As Exception
            MessageBox.Show(Err.Description, "Erro no cálculo de colunas!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an error, so a failure before the count shows 0.
            txtTotalProduto.Text = FormatNumber(lTotalProduto, 0)
        End Try


    End Sub
    ''' <summary>
    ''' Returns True only when the grid has at least one row, every code is positive and no code
    ''' repeats. An empty grid returns False, so ValidaCampos blocks the save without a message.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim lLinha As Short
        Dim lContadorGrid As Integer

        lContadorGrid = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        Dim lGridEhValido As Boolean = False

        Try

            Dim lvalidacao As Boolean = False

            If lContadorGrid > 0 Then
                ' Each code cell is converted to Integer, the product code's type, so an empty
                ' cell throws; the error number is shown and the grid is rejected. The loop stops
                ' at the first row with a code of 0 or less and selects that cell.
                For lLinha = 0 To lContadorGrid - 1
                    dtgDados.CurrentRowIndex = lLinha
                    ' Reset on each row, so an exception on that row's conversion makes the method
                    ' return False.
                    lGridEhValido = False
                    'Verifica se o código do Produto é válido
                    If CInt(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) <= 0 Then
                        dtgDados.CurrentCell = New DataGridCell(lLinha, 0)
                        MessageBox.Show("Informe o código do produto.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lvalidacao = False
                        Exit For
                    End If
                    lvalidacao = True
                    lGridEhValido = True
                Next
            End If

            If lvalidacao Then
                ' Runs only when every row passed, and its result replaces the row check's result.
                lGridEhValido = VerificaDuplicidadeProdutoNoGrid()
            End If
        Catch excValidaGrid As Exception
            MessageBox.Show(Err.Number)
        End Try
        Return lGridEhValido
    End Function
    ''' <summary>
    ''' Returns True when no product code appears on two grid rows. On the first repeat it selects
    ''' that row's code cell and warns.
    ''' </summary>
    Private Function VerificaDuplicidadeProdutoNoGrid() As Boolean
        Dim lLinhaX, lnCounter0 As Short
        Dim lContadorGrid As Integer

        ' The array holds indexes 0 to 500, so a grid with more than 501 rows raises an error,
        ' which the handler below turns into a False result.
        Dim lProduto(500) As Integer
        Dim lVerifica As Boolean = False

        lContadorGrid = dtgDados.BindingContext(dtgDados.DataSource, dtgDados.DataMember).Count
        VerificaDuplicidadeProdutoNoGrid = False
        Dim lTudoOK As Boolean = True

        Try

            If lContadorGrid > 0 Then
                'Adiciona todos os códigos dos produtos do grid em lProduto
                For lLinhaX = 0 To lContadorGrid - 1
                    ' Only positive codes are copied, and other slots stay 0. ValidaCamposGrid
                    ' calls this only after all codes passed as positive.
                    If CInt(dtgDados.Item(CInt(lLinhaX), 0)) > 0 Then
                        lProduto(lLinhaX) = CInt(dtgDados.Item(CInt(lLinhaX), 0))
                    End If
                Next
                For lLinhaX = 0 To lContadorGrid - 1
                    lVerifica = False

                    ' Each row's code is compared with every stored code, including its own. The
                    ' first match is itself, and a second match is a repeat. Example: codes 7, 9,
                    ' 7 make row 0 match indexes 0 and 2, so row 0 is reported.
                    For lnCounter0 = 0 To lContadorGrid - 1
                        'acho o produto repedito no vetor lProduto
                        If lProduto(lnCounter0) = CInt(dtgDados.Item(CInt(lLinhaX), 0)) Then
                            'Se já achou uma vez o produto no loop encontrou o mesmo produto em outra linha do grid
                            If Not lVerifica Then
                                lVerifica = True
                            Else
                                dtgDados.CurrentCell = New DataGridCell(CInt(lLinhaX), 0)
                                MessageBox.Show("O produto informado está em duplicidade e não será aceito.", "Produto em duplicidade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                dtgDados.Focus()
                                lTudoOK = False
                                Exit For
                            End If
                        End If
                    Next
                    'Para verificação se já encontrou algum registro duplicado
                    If Not lTudoOK Then
                        Exit For
                    End If
                Next
            End If

            If lTudoOK Then
                VerificaDuplicidadeProdutoNoGrid = True
            End If

        Catch excErro As Exception
            ' After an exception the result stays False.
            MessageBox.Show("Erro não identificado ao tentar verficar duplicidade de produto.", "Erro ao verificar Duplicidade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Enters alter mode on the record on screen. The grid keeps its rows for editing, and
    ''' lCodigoLocalizacao keeps the location whose rows AtualizaTabela will delete.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3)
        'Variável que serve para configuração da rotina salvar(function AtualizaTabela)
        lOpcao = 2

        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        grbDados.Enabled = True

        'Foco no primeiro campo
        cboLocalizacao.Focus()

    End Sub
    ''' <summary>
    ''' Moves g back one record and refreshes the screen. A False result is reported as the start of
    ''' the file.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13)

        'Verificações antes de executar o Localizar Anterior sem erro
        If g.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Leaves edit mode by relocating the last saved or shown key. If that record is not found, the
    ''' form falls back to the empty state with only Novo and Sair enabled.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9)

        lOpcao = 0

        'Localiza o ultimo e exibe os dados
        If g.LocalizarCodigo(gEmpresa, lCodigoLocalizacao, lCodigoProduto) Then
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
    ''' Acts only when a location is on screen. The confirmation defaults to No. On success every
    ''' row of that location for the company is deleted, and the company's last remaining record is
    ''' shown, or the empty state when none is left.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4)
        If lCodigoLocalizacao > 0 Then
            If System.Windows.Forms.DialogResult.Yes = MessageBox.Show("Deseja Realmente Excluir Estes Registros?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) Then
                GravaAuditoria(1, Me.Name, 10, "Localização:" & cboLocalizacao.Text)
                If g.ExcluirLocalizacao(gEmpresa, lCodigoLocalizacao) Then
                    LimpaTela()
                    If g.LocalizarUltimo(gEmpresa) Then
                        AtualizaTela()
                        AtivaBotoes()
                    Else
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir registros de localização!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub
	
	''' <summary>
	''' Starts a new entry. lOpcao 1 makes AtualizaTabela insert without deleting first.
	''' </summary>
	Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2)

        lOpcao = 1

        'Cria as colunas do grid
        CriaColunasGrid("Table1")

        Inclui()

	End Sub


   
    ''' <summary>
    ''' If validation fails, the form stays in edit mode. The save must run before lOpcao is reset,
    ''' because AtualizaTabela reads it to choose between insert and replace.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        'Click no botão OK (Faz verificação de consistẽncia)
        'verifica se os valores digitados são válidos
        If ValidaCampos() Then
            AtivaBotoes()
            AtualizaTabela()
            lOpcao = 0
        End If

    End Sub
	''' <summary>
	''' Moves g to the first record and refreshes the screen. If there is none, it reports that
	''' there are no records.
	''' </summary>
	Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12)

		'Verificações antes de executar o Localizar Primeiro sem erro
        If g.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
		Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
    End Sub
    ''' <summary>
    ''' Moves g forward one record. A False result is reported as the end of the file, and focus
    ''' goes back to the Anterior button.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14)

        'Verificações antes de executar o Localizar Próximo sem erro
        If g.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the last record of the current company, the same lookup Load uses.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15)

        'Verificações antes de executar o Localizar Último sem erro
        If g.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Enter in the location combo moves focus to the grid. The key is marked handled so the combo
    ''' does not process it.
    ''' </summary>
    Private Sub cboLocalizacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLocalizacao.KeyPress
        Dim lTeclaPressionada As Short
        lTeclaPressionada = Asc(e.KeyChar)
        If lTeclaPressionada = 13 Then
            lTeclaPressionada = 0
            dtgDados.Focus()
        End If
        If lTeclaPressionada = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Re-arms the cell-change guard each time the grid gets focus, including after it was left on
    ''' a finished last row.
    ''' </summary>
    Private Sub dtgDados_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.Enter
        'Quando o foco vai para o Grid
        ExecutaCellChanged = True
    End Sub

    ''' <summary>
    ''' Calls RecalculaGrid once per user cell change, then records the cell now current. A cell
    ''' change caused by RecalculaGrid itself arrives while the guard is False, so it only records
    ''' the position.
    ''' </summary>
    Protected Sub dtgDados_CurCellChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        'Esta rotina executa o método recalcula grid quando há mudança de célula
        'Bloqueia execução enquanto a rotina RecalculaGrid é executada
        'Para evitar que a rotina RecalculaGrid seja executada várias vezes

        Try
            If ExecutaCellChanged Then
                lPerdeFocoGrid = False
                'bloqueia rotina de execução
                ExecutaCellChanged = False
                RecalculaGrid()
                'desbloqueia rotina de execução e libera para o evento ser executado
                lUltimaLinha = CType(dtgDados.CurrentRowIndex, Short)
                lUltimaColuna = CType(dtgDados.CurrentCell.ColumnNumber, Short)
                ExecutaCellChanged = True
            Else
                lUltimaLinha = CType(dtgDados.CurrentRowIndex, Short)
                lUltimaColuna = CType(dtgDados.CurrentCell.ColumnNumber, Short)
            End If

            ' The guard stays off while focus moves to OK, so leaving the grid does not trigger
            ' another recalculation until dtgDados_Enter re-arms it.
            If lPerdeFocoGrid Then
                ExecutaCellChanged = False
                btnOk.Focus()
                Exit Sub
            End If

        Catch excCell As Exception
            ' Any error here is shown only as its error number.
            MessageBox.Show(Err.Number)
        End Try
    End Sub
End Class
