''' <summary>
''' Maintains standard financial entries through one form that browses, inserts, edits and deletes
''' them. Each entry is a code and a name tied to a debit and/or credit account from the company's
''' chart of accounts, a menu program and a standard history. The field lOpcao switches the form
''' between browsing (0), inserting (1), editing (2) and deleting (3), and most event handlers check
''' it before acting. Data goes from the record object LancamentoFinanceiro to the controls through
''' AtualizaTela and back through AtualizaTabela, while AtualizaDataGrid rebinds the list of entries
''' after each move. btnOk_Click must follow btnNovo_Click or btnAlterar_Click, because it reads the
''' mode and the previous values they leave behind, and it always returns to browsing on the saved
''' or prior record.
''' </summary>
Friend Class CadastroLancamentoFinanceiro
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Mode of the form: 0 browsing, 1 inserting (set by Inclui), 2 editing (btnAlterar_Click), 3
    ''' while btnExcluir_Click deletes. The combo Leave handlers act for any value above 0, while
    ''' dgDados_CurrentCellChanged and MarcaCelulas act only at 0.
    ''' </summary>
    Dim lOpcao As Integer
    ''' <summary>
    ''' Company the form was loaded for. It starts at 0, so the first Load with gEmpresa of 3, for
    ''' example, sees 3 &lt;&gt; 0 and fills the screen. Account look-ups in the Leave handlers pass
    ''' this value, not gEmpresa.
    ''' </summary>
    Dim lEmpresa As Integer = 0
    ''' <summary>
    ''' Code of the record last shown or saved. Cancel and the Finally block of btnOk_Click reload
    ''' it, and an edit passes it to Alterar as the key of the record being changed.
    ''' </summary>
    Dim lCodigo As Short
    ''' <summary>
    ''' Values of the shown record, captured by AtualizaTela and written to the audit as the "De:"
    ''' side of an edit.
    ''' </summary>
    Dim lNomeAnterior, lDebitoAnterior, lCreditoAnterior As String
    ''' <summary>
    ''' Program of the last shown record. Besides the audit, btnNovo_Click preselects it for users
    ''' whose program field is hidden.
    ''' </summary>
    Dim lProgramaAnterior As Short
    ''' <summary>
    ''' Shared buffer for every query the form builds; each method rewrites it before use.
    ''' </summary>
    Dim lSQl As String
    ''' <summary>
    ''' Holds the current record: the Localizar calls load it, AtualizaTela reads it, and
    ''' AtualizaTabela fills it before Incluir or Alterar.
    ''' </summary>
    Dim LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro
    Dim HistoricoPadrao As New CadastroDLL.cHistoricoPadrao
    Dim PlanoConta As New CadastroDLL.cPlanoConta
    Dim Programa As New CadastroDLL.cPrograma
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The KeyDown routine has no Handles clause, so it is wired here once, after
        ' InitializeComponent has created the controls.
        AddHandler MyBase.KeyDown, AddressOf CadastroLancamentoFinanceiro_KeyDown
    End Sub
#Region "Eventos de Tela"
    ''' <summary>
    ''' Fills the four lookup combos first. It then loads the last record only when the active
    ''' company differs from the one this form already loaded.
    ''' </summary>
    Private Sub CadastroLancamentoFinanceiro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")
        ' Only accounts of the current company with type "A" are offered, sorted by name. The same
        ' query feeds both account combos.
        lSQl = "SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & gEmpresa & " AND [Tipo da Conta] = " & preparaTexto("A") & " ORDER BY Nome"
        Me.cboContaDebito.DataSource = PlanoConta.MontaDS(lSQl).Tables("Plano_Conta").DefaultView
        Me.cboContaDebito.DisplayMember = "Nome"
        Me.cboContaDebito.ValueMember = "Codigo"
        ' Each account combo takes the view from its own MontaDS call. In WinForms, two combos
        ' bound to one view share a position, so picking a debit account would also move the
        ' credit combo.
        Me.cboContaCredito.DataSource = PlanoConta.MontaDS(lSQl).Tables("Plano_Conta").DefaultView
        Me.cboContaCredito.DisplayMember = "Nome"
        Me.cboContaCredito.ValueMember = "Codigo"
        ' Programs are limited to type "MO", the same type cboPrograma_Leave passes to
        ' LocalizarNomeMenu.
        lSQl = "SELECT Codigo, [Nome para Menu] FROM Programa WHERE Tipo = " & preparaTexto("MO") & " ORDER BY [Nome para Menu]"
        Me.cboPrograma.DataSource = Programa.MontaDS(lSQl).Tables("Programa").DefaultView
        Me.cboPrograma.DisplayMember = "Nome para Menu"
        Me.cboPrograma.ValueMember = "Codigo"
        ' Standard histories are listed for every company alike.
        lSQl = "SELECT Codigo, Nome FROM HistoricoPadrao Order By Nome"
        Me.cboHistoricoPadrao.DataSource = HistoricoPadrao.MontaDS(lSQl).Tables("HistoricoPadrao").DefaultView
        Me.cboHistoricoPadrao.DisplayMember = "Nome"
        Me.cboHistoricoPadrao.ValueMember = "Codigo"

        ' Worked case: a first load with gEmpresa 3 and lEmpresa 0 runs this block and sets
        ' lEmpresa to 3.
        If gEmpresa <> lEmpresa Then
            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()
            ' When the first item of the global string equals this literal, no record is loaded
            ' and every button stays disabled by DesativaBotoes.
            If RetiraGString(1) <> "XXXXX" Then
                If LancamentoFinanceiro.LocalizarUltimo = True Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    AtivaBotoes()
                Else
                    ' With no record at all, only New and Exit stay usable.
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
                If btnNovo.Enabled = True Then btnNovo.Focus()
            End If
        End If
        Cursor.Current = Cursors.Arrow
    End Sub
    Private Sub CadastroLancamentoFinanceiro_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
#End Region
#Region "Subs e Functions"
    'Ativa a Habilitação dos Botões
    Private Sub AtivaBotoes()
        ' Puts the form in browse mode: navigation shown, OK and Cancel hidden, code field
        ' enabled, program field visible.
        Me.btnNovo.Enabled = True
        Me.btnAlterar.Enabled = True
        Me.btnExcluir.Enabled = True
        ' Users above level 4 lose New, Change and Delete when the company lies outside
        ' gCfgEmpresaI to gCfgEmpresaF. Example: level 5 with a range of 1 to 10 and company 12
        ' gets them disabled, while level 4 keeps them for any company.
        If gNivelAcesso > 4 Then
            If gEmpresa < gCfgEmpresaI Or gEmpresa > gCfgEmpresaF Then
                Me.btnNovo.Enabled = False
                Me.btnAlterar.Enabled = False
                Me.btnExcluir.Enabled = False
            End If
        End If
        Me.btnPesquisar.Enabled = True
        Me.btnSair.Enabled = True
        Me.btnOk.Visible = False
        Me.btnCancelar.Visible = False
        Me.txtCodigo.Enabled = True
        Me.grpbMove.Visible = True
        AtivaDadosEspecial(True)
    End Sub
    ''' <summary>
    ''' Shows or hides the program label and combo together. The edit and new handlers show them
    ''' only for access level 1.
    ''' </summary>
    Private Sub AtivaDadosEspecial(ByVal pAtiva As Boolean)
        Me.lblPrograma.Visible = pAtiva : Me.cboPrograma.Visible = pAtiva
    End Sub
    'Atualiza o DataGrid
    Private Sub AtualizaDataGrid()
        ' Rebuilds the grid from scratch on every call. It runs one query joining programs and
        ' company accounts, builds a table style with seven columns, and binds the grid again. It
        ' is called after each move, save and deletion, so the list stays current.
        Dim objDataGridTableStyle As New DataGridTableStyle
        Dim objDataGridTextBoxColumn As DataGridTextBoxColumn
        Dim Rows As Short
        ' A record whose program has no matching row is left out of the grid. The accounts are
        ' left joined, so a record with only a debit or only a credit account is still shown, but
        ' one whose filled account has no row in this company is left out. Only the account
        ' tables are filtered by company.
        lSQl = "SELECT LancamentoFinanceiro.Codigo, LancamentoFinanceiro.Nome, LancamentoFinanceiro.[Conta de Debito],"
        ' The aliases NomeDebito, NomeCredito and NomePrograma are the mapping names the column
        ' styles below use. Renaming one side leaves that column empty.
        lSQl = lSQl & "      Plano_Conta.Nome as NomeDebito, LancamentoFinanceiro.[Conta de Credito],"
        lSQl = lSQl & "      Plano_Conta_C.Nome as NomeCredito, Programa.[Nome para Menu] as NomePrograma"
        lSQl = lSQl & " FROM ((LancamentoFinanceiro INNER JOIN Programa ON Programa.Codigo = LancamentoFinanceiro.[Codigo do Programa])"
        lSQl = lSQl & " LEFT JOIN (SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & gEmpresa & ") AS Plano_Conta"
        lSQl = lSQl & " ON Plano_Conta.Codigo = LancamentoFinanceiro.[Conta de Debito])"
        lSQl = lSQl & " LEFT JOIN (SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & gEmpresa & ") AS Plano_Conta_C"
        lSQl = lSQl & " ON Plano_Conta_C.Codigo = LancamentoFinanceiro.[Conta de Credito]"
        ' Example: a record with an empty debit and a credit found in this company passes both
        ' tests. A record whose debit code has no account row in this company fails the first
        ' test.
        lSQl = lSQl & " WHERE (LancamentoFinanceiro.[Conta de Debito] IS NULL OR LancamentoFinanceiro.[Conta de Debito] = '' OR Plano_Conta.Codigo IS NOT NULL)"
        lSQl = lSQl & " AND (LancamentoFinanceiro.[Conta de Credito] IS NULL OR LancamentoFinanceiro.[Conta de Credito] = '' OR Plano_Conta_C.Codigo IS NOT NULL)"
        lSQl = lSQl & " ORDER BY LancamentoFinanceiro.Nome, LancamentoFinanceiro.Codigo"
        ' Must equal the DataMember set below, the table name in the DataSet from MontaDS.
        ' Otherwise the grid ignores this style and shows its default columns.
        objDataGridTableStyle.MappingName = "LancamentoFinanceiro"

        objDataGridTextBoxColumn = New DataGridTextBoxColumn
        With objDataGridTextBoxColumn
            .MappingName = "Codigo"
            .HeaderText = "Código"
            .Width = 40
        End With
        objDataGridTableStyle.GridColumnStyles.Add(objDataGridTextBoxColumn)
        objDataGridTextBoxColumn = New DataGridTextBoxColumn
        With objDataGridTextBoxColumn
            .MappingName = "Nome"
            .HeaderText = "Nome do Lançamento Padrão"
            .Width = 200
        End With
        objDataGridTableStyle.GridColumnStyles.Add(objDataGridTextBoxColumn)
        objDataGridTextBoxColumn = New DataGridTextBoxColumn
        With objDataGridTextBoxColumn
            .MappingName = "Conta de Debito"
            .HeaderText = "Débito"
            .Width = 80
        End With
        objDataGridTableStyle.GridColumnStyles.Add(objDataGridTextBoxColumn)
        objDataGridTextBoxColumn = New DataGridTextBoxColumn
        With objDataGridTextBoxColumn
            .MappingName = "NomeDebito"
            .HeaderText = "Nome da Conta Débito"
            .Width = 200
        End With
        objDataGridTableStyle.GridColumnStyles.Add(objDataGridTextBoxColumn)
        objDataGridTextBoxColumn = New DataGridTextBoxColumn
        With objDataGridTextBoxColumn
            .MappingName = "Conta de Credito"
            .HeaderText = "Crédito"
            .Width = 80
        End With
        objDataGridTableStyle.GridColumnStyles.Add(objDataGridTextBoxColumn)
        objDataGridTextBoxColumn = New DataGridTextBoxColumn
        With objDataGridTextBoxColumn
            .MappingName = "NomeCredito"
            .HeaderText = "Nome da Conta Crédito"
            .Width = 200
        End With
        objDataGridTableStyle.GridColumnStyles.Add(objDataGridTextBoxColumn)
        objDataGridTextBoxColumn = New DataGridTextBoxColumn
        With objDataGridTextBoxColumn
            .MappingName = "NomePrograma"
            .HeaderText = "Nome do Programa"
            .Width = 200
        End With
        objDataGridTableStyle.GridColumnStyles.Add(objDataGridTextBoxColumn)
        Try
            With dgDados
                ' Clearing first is required because the grid rejects a second table style with
                ' the same mapping name, and this method runs on every navigation.
                .TableStyles.Clear()
                .TableStyles.Add(objDataGridTableStyle)
                .DataSource = LancamentoFinanceiro.MontaDS(lSQl)
                .DataMember = "LancamentoFinanceiro"
                ' The row count comes from a second run of the same query.
                Rows = LancamentoFinanceiro.MontaDS(lSQl).Tables("LancamentoFinanceiro").Rows.Count
            End With
        Catch
            ' Any binding error is shown to the user, and the method returns without rethrowing.
            MessageBox.Show(ErrorToString, "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try
    End Sub
    'Atualiza Tabela
    Private Sub AtualizaTabela()
        Try
            ' Copies the screen into the record object. Account codes are stored without the mask,
            ' and Val turns an empty or non-numeric code into 0.
            LancamentoFinanceiro.Nome = Me.txtNome.Text
            LancamentoFinanceiro.Codigo = Val(Me.txtCodigo.Text)
            LancamentoFinanceiro.ContaDebito = fDesmascaraContaContabil(Me.txtContaDebito.Text)
            LancamentoFinanceiro.ContaCredito = fDesmascaraContaContabil(Me.txtContaCredito.Text)
            ' Program and history come from the combos' selected values, not from their typed
            ' text.
            LancamentoFinanceiro.CodigoPrograma = Val(Me.cboPrograma.SelectedValue)
            LancamentoFinanceiro.InformaNumeroDocumento = Me.chbDocumento.Checked
            LancamentoFinanceiro.InformaComplemento = Me.chbComplemento.Checked
            LancamentoFinanceiro.NomePlanoDebito = Me.chbNomePlanoDebito.Checked
            LancamentoFinanceiro.NomePlanoCredito = Me.chbNomePlanoCredito.Checked
            LancamentoFinanceiro.HistoricoPadrao = Val(Me.cboHistoricoPadrao.SelectedValue)
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaTabela!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try
    End Sub
    'Atualiza Tela
    Private Sub AtualizaTela()
        Try
            ' Loads the current record into the controls and keeps its old values for the audit,
            ' Cancel and edit. It then locks grpbDados so that browse mode is read-only.
            lCodigo = LancamentoFinanceiro.Codigo
            lNomeAnterior = LancamentoFinanceiro.Nome
            lDebitoAnterior = LancamentoFinanceiro.ContaDebito
            lCreditoAnterior = LancamentoFinanceiro.ContaCredito
            lProgramaAnterior = LancamentoFinanceiro.CodigoPrograma
            Me.txtCodigo.Text = LancamentoFinanceiro.Codigo
            Me.txtNome.Text = LancamentoFinanceiro.Nome
            Me.txtContaDebito.Text = fMascaraContaContabil(LancamentoFinanceiro.ContaDebito)
            ' An empty account cannot be selected by value, so the combo is cleared by index and
            ' text instead.
            If LancamentoFinanceiro.ContaDebito = "" Then
                Me.cboContaDebito.SelectedIndex = -1
                Me.cboContaDebito.Text = ""
            Else
                Me.cboContaDebito.SelectedValue = LancamentoFinanceiro.ContaDebito
            End If
            Me.txtContaCredito.Text = fMascaraContaContabil(LancamentoFinanceiro.ContaCredito)
            If LancamentoFinanceiro.ContaCredito = "" Then
                Me.cboContaCredito.SelectedIndex = -1
                Me.cboContaCredito.Text = ""
            Else
                Me.cboContaCredito.SelectedValue = LancamentoFinanceiro.ContaCredito
            End If
            Me.cboPrograma.SelectedValue = LancamentoFinanceiro.CodigoPrograma
            Me.chbDocumento.Checked = LancamentoFinanceiro.InformaNumeroDocumento
            Me.chbComplemento.Checked = LancamentoFinanceiro.InformaComplemento
            Me.chbNomePlanoDebito.Checked = LancamentoFinanceiro.NomePlanoDebito
            Me.chbNomePlanoCredito.Checked = LancamentoFinanceiro.NomePlanoCredito
            ' The history text box gets the code, and the combo on the next line is moved to match
            ' it.
            Me.txtHistoricoPadrao.Text = LancamentoFinanceiro.HistoricoPadrao
            Me.cboHistoricoPadrao.SelectedValue = LancamentoFinanceiro.HistoricoPadrao
            Me.grpbDados.Enabled = False
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaTela!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try
    End Sub
    'Desativa a Habilitação dos Botões
    Private Sub DesativaBotoes()
        ' Disables every navigation and action button and hides OK and Cancel. Callers re-enable
        ' only what their mode allows.
        Me.btnNovo.Enabled = False
        Me.btnAlterar.Enabled = False
        Me.btnPesquisar.Enabled = False
        Me.btnExcluir.Enabled = False
        Me.btnSair.Enabled = False
        Me.grpbMove.Visible = False
        Me.btnOk.Visible = False
        Me.btnCancelar.Visible = False
    End Sub
    'Finaliza
    Private Sub Finaliza()
        ' Writes the closing entry to the audit, the counterpart of the entry written in Load.
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    'Rotina de Inclusão
    Private Sub Inclui()
        ' Mode 1 is set before the code is proposed, so txtCodigo_Leave already checks duplicates
        ' for the proposed or typed code.
        lOpcao = 1 : DesativaBotoes()
        Me.btnNovo.Enabled = False
        Me.btnOk.Visible = True
        Me.btnCancelar.Visible = True

        ' The proposed code can be overwritten, and txtCodigo_Leave warns if the typed code
        ' already exists.
        Me.txtCodigo.Text = LancamentoFinanceiro.ProximoCodigo
    End Sub
    Private Sub LimpaMSFlexGrid()
        Dim Cols As Short

    End Sub
    'Limpa Tela
    Private Sub LimpaTela()
        ' Blanks every field. New, Cancel, delete and failed look-ups call it before refilling the
        ' screen or leaving it empty.
        Me.txtCodigo.Text = ""
        Me.txtNome.Text = ""
        Me.txtContaDebito.Text = ""
        ' Index and text are both cleared, so neither a selection nor leftover text remains.
        Me.cboContaDebito.SelectedIndex = -1
        Me.cboContaDebito.Text = ""
        Me.txtContaCredito.Text = ""
        Me.cboContaCredito.SelectedIndex = -1
        Me.cboContaCredito.Text = ""
        Me.cboPrograma.SelectedIndex = -1
        Me.cboPrograma.Text = ""
        Me.chbDocumento.Checked = False
        Me.chbComplemento.Checked = False
        Me.chbNomePlanoDebito.Checked = False
        Me.chbNomePlanoCredito.Checked = False
        Me.txtHistoricoPadrao.Text = ""
        Me.cboHistoricoPadrao.SelectedIndex = -1
        Me.cboHistoricoPadrao.Text = ""
    End Sub
    'Marca Células
    Private Sub MarcaCelulas()
        ' Clears the global search string. Then, only in browse mode, it loads the record whose
        ' code is in the first column of the grid's current row and rebinds the grid.
        gString = ""
        If lOpcao = 0 Then
            ' Rows whose first cell is 0 or non-numeric are ignored, since Val yields 0 for them.
            If Val(Me.dgDados.Item(Me.dgDados.CurrentRowIndex, 0)) > 0 Then
                lCodigo = Val(Me.dgDados.Item(Me.dgDados.CurrentRowIndex, 0))
                If LancamentoFinanceiro.LocalizarCodigo(lCodigo) = True Then
                    AtualizaTela()
                    AtualizaDataGrid()
                End If
            End If
        End If
    End Sub
    'Valida Campos
    Private Function ValidaCampos() As Boolean
        Try
            ' Checks run in order and stop at the first failure, which shows a message and focuses
            ' the field. The result starts as False, so an exception also blocks the save.
            ValidaCampos = False
            If Val(txtCodigo.Text) <= 0 Then
                MessageBox.Show("Informe o código do lançamento padrão.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            ElseIf Trim(txtNome.Text).Length = 0 Then
                MessageBox.Show("Informe nome do lançamento padrão.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNome.Focus()
            ElseIf txtContaDebito.Text = "" And txtContaCredito.Text = "" Then
                ' Reached only when both account boxes are empty. One filled account is enough: an
                ' empty debit with a filled credit passes.
                MessageBox.Show("Selecione uma conta de débito e/ou crédito.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboContaDebito.Focus()
            ElseIf cboPrograma.SelectedIndex = -1 Or cboPrograma.Text = "" Then
                ' The program must be chosen from the list, and its text must not be blank.
                MessageBox.Show("Selecione um programa.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPrograma.Focus()
            ElseIf cboHistoricoPadrao.SelectedIndex = -1 Then
                MessageBox.Show("Selecione um histórico padrão.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboHistoricoPadrao.Focus()
            Else
                ValidaCampos = True
            End If
        Catch
            MessageBox.Show(ErrorToString, "Erro: ValidaCampos!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Function
#End Region
#Region "Botões"
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        ' Enters edit mode: buttons off, OK and Cancel shown, data group unlocked. The code field
        ' is locked, so the key passed to Alterar stays the one in lCodigo.
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2 : DesativaBotoes()
        Me.btnAlterar.Visible = True
        Me.btnAlterar.Enabled = False
        Me.btnOk.Visible = True
        Me.btnCancelar.Visible = True
        Me.grpbDados.Enabled = True
        ' As in btnNovo_Click, only access level 1 can change the program; other levels keep the
        ' record's own program.
        If gNivelAcesso = 1 Then
            AtivaDadosEspecial(True)
        Else
            AtivaDadosEspecial(False)
        End If
        Me.txtCodigo.Enabled = False
        Me.txtNome.Focus()
    End Sub
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        ' Moves one record back. At the start of the list it warns and moves focus to Next.
        GravaAuditoria(1, Me.Name, 13, "")
        If LancamentoFinanceiro.LocalizarAnterior = True Then
            AtualizaTela()
            AtualizaDataGrid()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.btnProximo.Focus()
        End If
    End Sub
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        ' Abandons the insert or edit and returns to the record in lCodigo, the last one shown
        ' before the mode change. If that record no longer exists, or none was ever loaded, only
        ' New and Exit remain.
        GravaAuditoria(1, Me.Name, 9, "")
        lOpcao = 0
        LimpaTela()
        If LancamentoFinanceiro.LocalizarCodigo(lCodigo) = True Then
            AtualizaTela()
            AtualizaDataGrid()
            AtivaBotoes()
            Me.btnAlterar.Focus()
        Else
            DesativaBotoes()
            Me.btnNovo.Enabled = True
            Me.btnSair.Enabled = True
            Me.btnNovo.Focus()
        End If
    End Sub
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        ' Deletes only after confirmation, with No as the default answer. A zero or empty code
        ' does nothing.
        GravaAuditoria(1, Me.Name, 4, "")
        If Val(txtCodigo.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                ' The values are written to the audit before deletion, while the screen still
                ' shows them.
                GravaAuditoria(1, Me.Name, 10, "Codigo:" & txtCodigo.Text & " Nome:" & txtNome.Text & " C.Déb:" & txtContaDebito.Text & " C.Créd:" & txtContaCredito.Text & " Prog:" & cboPrograma.SelectedValue)
                ' In mode 3, dgDados_CurrentCellChanged, which acts only at 0, does not load a
                ' record while AtualizaDataGrid rebinds the grid below.
                lOpcao = 3
                If LancamentoFinanceiro.Excluir(Val(txtCodigo.Text)) = True Then
                    LimpaTela()
                    ' After a delete the form moves to the last record. If none is left, the grid
                    ' is still refreshed and only New and Exit stay enabled.
                    If LancamentoFinanceiro.LocalizarUltimo = True Then
                        AtualizaTela()
                        AtualizaDataGrid()
                        AtivaBotoes()
                    Else
                        AtualizaDataGrid()
                        DesativaBotoes()
                        Me.btnNovo.Enabled = True
                        Me.btnSair.Enabled = True
                        Me.btnNovo.Focus()
                    End If
                    lOpcao = 0
                Else
                    ' A failed Excluir leaves the record on screen and returns the form to browse
                    ' mode.
                    lOpcao = 0
                    MessageBox.Show("Registro não excluido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        ' Starts an insert: the screen is cleared, Inclui proposes a code, and the data group is
        ' unlocked.
        GravaAuditoria(1, Me.Name, 2, "")
        LimpaTela()
        Inclui()
        Me.grpbDados.Enabled = True
        ' Only access level 1 sees the program field while inserting or editing. AtivaBotoes shows
        ' it to everyone in browse mode. Other levels keep the program of the record shown, as an
        ' edit keeps it.
        If gNivelAcesso = 1 Then
            AtivaDadosEspecial(True)
        Else
            AtivaDadosEspecial(False)
            ' lProgramaAnterior still holds the program of the record shown before LimpaTela, so a
            ' hidden program defaults to that one.
            Me.cboPrograma.SelectedValue = lProgramaAnterior
        End If
        Me.txtNome.Focus()
    End Sub
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' If validation fails nothing changes, and the form stays in its current mode.
        If ValidaCampos() = False Then Exit Sub
        Try
            ' Buttons are reset to browse mode before saving, so they come back even when the save
            ' throws.
            AtivaBotoes()
            gString = ""
            If lOpcao = 1 Then
                AtualizaTabela()
                ' The new record's values are audited before Incluir runs, so the audit entry
                ' exists even if Incluir fails.
                GravaAuditoria(1, Me.Name, 10, "Codigo:" & LancamentoFinanceiro.Codigo & " Nome:" & LancamentoFinanceiro.Nome & " C.Déb:" & LancamentoFinanceiro.ContaDebito & " C.Créd:" & LancamentoFinanceiro.ContaCredito & " Prog:" & LancamentoFinanceiro.CodigoPrograma)
                If LancamentoFinanceiro.Incluir = True Then
                    ' On failure lCodigo keeps the record shown before the insert, and the Finally
                    ' block reloads that record.
                    lCodigo = LancamentoFinanceiro.Codigo
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf lOpcao = 2 Then
                AtualizaTabela()
                ' An edit writes two audit lines: the old values kept by AtualizaTela and the new
                ' ones from AtualizaTabela.
                GravaAuditoria(1, Me.Name, 10, "De: Codigo:" & lCodigo & " Nome:" & lNomeAnterior & " C.Déb:" & lDebitoAnterior & " C.Créd:" & lCreditoAnterior & " Prog:" & lProgramaAnterior)
                GravaAuditoria(2, Me.Name, 10, "Para: Codigo:" & LancamentoFinanceiro.Codigo & " Nome:" & LancamentoFinanceiro.Nome & " C.Déb:" & LancamentoFinanceiro.ContaDebito & " C.Créd:" & LancamentoFinanceiro.ContaCredito & " Prog:" & LancamentoFinanceiro.CodigoPrograma)
                ' lCodigo is still the old key here. The code field is locked in edit mode, so the
                ' new code equals it.
                If LancamentoFinanceiro.Alterar(lCodigo) = True Then
                    lCodigo = LancamentoFinanceiro.Codigo
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Catch
            MessageBox.Show(ErrorToString, "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Runs after success, failure or error alike. It returns the form to browse mode and
            ' reloads the record in lCodigo, or shows an empty screen and a warning if that record
            ' is gone.
            lOpcao = 0
            If LancamentoFinanceiro.LocalizarCodigo(lCodigo) = True Then
                AtualizaTela()
                AtualizaDataGrid()
            Else
                LimpaTela()
                MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Me.btnNovo.Focus()
        End Try
    End Sub
    Private Sub btnPesquisar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisar.Click
        ' Acts only when gString already holds data, and takes its first item as the code to show.
        If Len(gString) > 0 Then
            lCodigo = Val(RetiraGString(1))
            If LancamentoFinanceiro.LocalizarCodigo(lCodigo) = True Then
                AtualizaTela()
                AtualizaDataGrid()
            End If
        End If
    End Sub
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        ' Loads the first record. When there are none, the screen is cleared.
        GravaAuditoria(1, Me.Name, 12, "")
        If LancamentoFinanceiro.LocalizarPrimeiro = True Then
            AtualizaTela()
            AtualizaDataGrid()
            Me.btnProximo.Focus()
        Else
            LimpaTela()
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        ' Moves one record forward. At the end of the list it warns and moves focus to Previous.
        GravaAuditoria(1, Me.Name, 14, "")
        If LancamentoFinanceiro.LocalizarProximo = True Then
            AtualizaTela()
            AtualizaDataGrid()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.btnAnterior.Focus()
        End If
    End Sub
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        ' Closing raises Closed, where Finaliza writes the audit entry.
        Me.Close()
    End Sub
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        ' Unlike btnPrimeiro_Click, an empty table leaves the screen as it was.
        GravaAuditoria(1, Me.Name, 15, "")
        If LancamentoFinanceiro.LocalizarUltimo = True Then
            AtualizaTela()
            AtualizaDataGrid()
            Me.btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region
#Region "Caixas de Textos"
    Private Sub txtCodigo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.Enter
        ' Selecting all on entry lets a typed value replace the old one.
        Me.txtCodigo.SelectAll()
    End Sub
    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim nChr As Short
        ' Enter moves focus to the name and is swallowed. Other keys go through ValidaInteiro, and
        ' a resulting zero drops the key.
        nChr = Asc(e.KeyChar)
        '13='Enter' / 0=Backspace
        If nChr = 13 Then
            nChr = 0
            Me.txtNome.Focus()
        End If
        ValidaInteiro(nChr)
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub txtCodigo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.Leave
        ' Duplicate codes are checked only while inserting and only for codes above 0. A match
        ' also loads that record into LancamentoFinanceiro without refreshing the screen, and
        ' AtualizaTabela overwrites the properties it sets before Incluir runs.
        If lOpcao = 1 And Val(txtCodigo.Text) > 0 Then
            If LancamentoFinanceiro.LocalizarCodigo(Val(txtCodigo.Text)) = True Then
                MessageBox.Show("Já existe Lançamento Padrão cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            Else

            End If
        Else

        End If
    End Sub
    Private Sub txtNome_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        Me.txtNome.SelectAll()
    End Sub
    Private Sub txtNome_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim nChr As Short
        ' Unlike the code field, the name accepts any character. Only Enter is intercepted, and it
        ' moves focus to the debit account.
        nChr = Asc(e.KeyChar)
        '13='Enter' / 0=Backspace
        If nChr = 13 Then
            nChr = 0
            Me.txtContaDebito.Focus()
        End If
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub txtNome_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.Leave
        ' A repeated name is allowed on insert. The user decides, with No as the default answer,
        ' and No returns focus to the name.
        If lOpcao = 1 And Me.txtNome.Text <> "" Then
            If LancamentoFinanceiro.LocalizarNome(Me.txtNome.Text) = True Then
                If MessageBox.Show("Existe outro Lançamento Padrão cadastrado com o mesmo nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtContaDebito_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaDebito.Enter
        ' The account is unmasked for editing and masked again in txtContaDebito_Leave, so the
        ' user always types bare digits.
        If Me.txtContaDebito.Text.Length > 0 Then Me.txtContaDebito.Text = fDesmascaraContaContabil(Me.txtContaDebito.Text)
        Me.txtContaDebito.SelectAll()
    End Sub
    Private Sub txtContaDebito_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtContaDebito.KeyPress
        Dim nChr As Short
        nChr = Asc(eventArgs.KeyChar)
        If nChr = 13 Then
            nChr = 0
            Me.cboContaDebito.Focus()
        End If
        ValidaInteiro(nChr)
        If nChr = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtContaDebito_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaDebito.Leave
        If Trim(Me.txtContaDebito.Text).Length > 0 Then
            ' Typing "0" clears the debit account entirely and jumps to the credit field.
            If Me.txtContaDebito.Text = "0" Then
                Me.cboContaDebito.SelectedIndex = -1
                Me.cboContaDebito.Text = ""
                Me.txtContaDebito.Text = ""
                Me.txtContaCredito.Focus()
                Exit Sub
            End If
            ' The masked text is unmasked again for the look-up in company lEmpresa and for the
            ' combo, whose values are unmasked codes.
            Me.txtContaDebito.Text = fMascaraContaContabil(Me.txtContaDebito.Text)
            If PlanoConta.LocalizarCodigo(lEmpresa, fDesmascaraContaContabil(Me.txtContaDebito.Text)) = True Then
                Me.cboContaDebito.SelectedValue = fDesmascaraContaContabil(Me.txtContaDebito.Text)
            Else
                ' An unknown account keeps the typed text, clears the combo and returns focus to
                ' this field.
                MessageBox.Show("Conta não cadastrada.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cboContaDebito.SelectedIndex = -1
                Me.cboContaDebito.Text = ""
                Me.txtContaDebito.Focus()
            End If
        End If
    End Sub
    Private Sub txtContaCredito_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaCredito.Enter
        ' Same unmask-on-enter behavior as the debit field.
        If Me.txtContaCredito.Text.Length > 0 Then Me.txtContaCredito.Text = fDesmascaraContaContabil(Me.txtContaCredito.Text)
        Me.txtContaCredito.SelectAll()
    End Sub
    Private Sub txtContaCredito_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContaCredito.KeyPress
        Dim nChr As Short
        nChr = Asc(e.KeyChar)
        If nChr = 13 Then
            nChr = 0
            Me.cboContaCredito.Focus()
        End If
        ValidaInteiro(nChr)
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub txtContaCredito_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaCredito.Leave
        If Trim(Me.txtContaCredito.Text).Length > 0 Then
            ' Typing "0" clears the credit account and jumps to the program combo.
            If Me.txtContaCredito.Text = "0" Then
                Me.txtContaCredito.Text = ""
                Me.cboContaCredito.SelectedIndex = -1
                Me.cboContaCredito.Text = ""
                Me.cboPrograma.Focus()
                Exit Sub
            End If
            ' Same steps as the debit field: look-up in company lEmpresa by unmasked code, with
            ' the combo synced on success.
            Me.txtContaCredito.Text = fMascaraContaContabil(Me.txtContaCredito.Text)
            If PlanoConta.LocalizarCodigo(lEmpresa, fDesmascaraContaContabil(Me.txtContaCredito.Text)) = True Then
                Me.cboContaCredito.SelectedValue = fDesmascaraContaContabil(Me.txtContaCredito.Text)
            Else
                MessageBox.Show("Conta não cadastrada.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cboContaCredito.SelectedIndex = -1
                Me.cboContaCredito.Text = ""
                Me.txtContaCredito.Focus()
            End If
        End If
    End Sub
    Private Sub txtHistoricoPadrao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistoricoPadrao.Enter
        Me.txtHistoricoPadrao.SelectAll()
    End Sub
    Private Sub txtHistoricoPadrao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHistoricoPadrao.KeyPress
        Dim nChr As Short
        nChr = Asc(e.KeyChar)
        If nChr = 13 Then
            nChr = 0
            Me.cboHistoricoPadrao.Focus()
        End If
        ValidaInteiro(nChr)
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub txtHistoricoPadrao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHistoricoPadrao.Leave
        ' The typed number is checked against the histories. When it is found, the combo follows
        ' and focus goes to OK; otherwise focus returns to this field.
        If Me.txtHistoricoPadrao.Text.Trim() <> "" Then
            If HistoricoPadrao.LocalizarCodigo(CShort(Me.txtHistoricoPadrao.Text)) = True Then
                Me.cboHistoricoPadrao.SelectedValue = CShort(Me.txtHistoricoPadrao.Text)
                Me.btnOk.Focus()
            Else
                MessageBox.Show("Histórico não Cadastrado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtHistoricoPadrao.Focus()
            End If
        End If
    End Sub
#End Region
#Region "Combobox"
#Region "Conta Débito do Plano de Contas"
    Private Sub cboContaDebito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContaDebito.KeyPress
        Dim nChr As Short
        ' Enter moves focus to the credit field and is swallowed.
        nChr = Asc(e.KeyChar)
        '13='Enter' / 0=Backspace
        If nChr = 13 Then
            nChr = 0
            Me.txtContaCredito.Focus()
        End If
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub cboContaDebito_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboContaDebito.Leave
        ' Only in insert or edit mode. Text typed into the combo without picking an item is looked
        ' up by account name in company lEmpresa. A match fills both controls, and no match leaves
        ' them unchanged.
        If lOpcao > 0 Then
            If cboContaDebito.SelectedIndex = -1 Then
                If PlanoConta.LocalizarNome(lEmpresa, cboContaDebito.Text) = True Then
                    Me.txtContaDebito.Text = fMascaraContaContabil(PlanoConta.Codigo)
                    Me.cboContaDebito.SelectedValue = PlanoConta.Codigo
                End If
            Else
                If cboContaDebito.SelectedIndex <> -1 Then Me.txtContaDebito.Text = fMascaraContaContabil(Me.cboContaDebito.SelectedValue)
            End If
        End If
    End Sub
#End Region
#Region "Conta Crédito do Plano de Contas"
    Private Sub cboContaCredito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContaCredito.KeyPress
        Dim nChr As Short
        nChr = Asc(e.KeyChar)
        '13='Enter' / 0=Backspace
        If nChr = 13 Then
            nChr = 0
            ' Enter goes to the program combo only for access level 1, the only level that sees it
            ' while editing; other levels go to OK.
            If gNivelAcesso = 1 Then
                cboPrograma.Focus()
            Else
                btnOk.Focus()
            End If
        End If
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub cboContaCredito_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboContaCredito.Leave
        ' Same name look-up and sync as cboContaDebito_Leave, for the credit side.
        If lOpcao > 0 Then
            If cboContaCredito.SelectedIndex = -1 Then
                If PlanoConta.LocalizarNome(lEmpresa, cboContaCredito.Text) = True Then
                    Me.txtContaCredito.Text = fMascaraContaContabil(PlanoConta.Codigo)
                    Me.cboContaCredito.SelectedValue = PlanoConta.Codigo
                End If
            Else
                Me.txtContaCredito.Text = fMascaraContaContabil(Me.cboContaCredito.SelectedValue)
            End If
        End If
    End Sub
#End Region
#Region "Programa"
    Private Sub cboPrograma_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPrograma.KeyPress
        Dim nChr As Short
        nChr = Asc(e.KeyChar)
        '13='Enter' / 0=Backspace
        If nChr = 13 Then
            nChr = 0
            Me.btnOk.Focus()
        End If
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub cboPrograma_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPrograma.Leave
        ' A typed program name is resolved among type "MO" programs, matching the list loaded in
        ' Load.
        If lOpcao > 0 Then
            If cboPrograma.SelectedIndex = -1 Then
                If Programa.LocalizarNomeMenu(cboPrograma.Text, "MO") = True Then
                    Me.cboPrograma.SelectedValue = Programa.Codigo
                End If
            End If
        End If
    End Sub
#End Region
#Region "Histórico Padrão"
    Private Sub cboHistoricoPadrao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboHistoricoPadrao.KeyPress
        Dim nChr As Short
        nChr = Asc(e.KeyChar)
        If nChr = 13 Then
            nChr = 0
            Me.btnOk.Focus()
        End If
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub cboHistoricoPadrao_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoricoPadrao.Leave
        ' Runs in any mode and copies the chosen history code into the text box, keeping the two
        ' controls in step.
        If cboHistoricoPadrao.SelectedIndex <> -1 Then Me.txtHistoricoPadrao.Text = Me.cboHistoricoPadrao.SelectedValue
    End Sub
#End Region
#End Region
#Region "DataGrid"
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' Browse mode only. Loads the record of the row the user moved to without calling
        ' AtualizaDataGrid, so the grid is not rebound under the user's cursor.
        If lOpcao = 0 Then
            If Val(Me.dgDados.Item(Me.dgDados.CurrentRowIndex, 0)) > 0 Then
                lCodigo = Val(Me.dgDados.Item(Me.dgDados.CurrentRowIndex, 0))
                If LancamentoFinanceiro.LocalizarCodigo(lCodigo) = True Then
                    AtualizaTela()
                End If
            End If
        End If
    End Sub
#End Region
#Region "Controle do Documento"
    Private Sub chbNomePlanoCredito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chbNomePlanoCredito.KeyPress
        Dim nChr As Short
        nChr = Asc(e.KeyChar)
        '13='Enter' / 0=Backspace
        If nChr = 13 Then
            ' Enter from the credit-name box goes to OK, ending the chain that starts at
            ' chbNomePlanoDebito.
            nChr = 0
            Me.btnOk.Focus()
        End If
        If nChr = 0 Then e.Handled = True
    End Sub
    Private Sub chbNomePlanoDebito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chbNomePlanoDebito.KeyPress
        Dim nChr As Short
        nChr = Asc(e.KeyChar)
        '13='Enter' / 0=Backspace
        If nChr = 13 Then
            ' Enter from the debit-name box moves focus to the credit-name box.
            nChr = 0
            Me.chbNomePlanoCredito.Focus()
        End If
        If nChr = 0 Then e.Handled = True
    End Sub
#End Region

    Private Sub CadastroLancamentoFinanceiro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Every key pressed on the form is passed to TeclaFuncao together with the OK and Exit
        ' buttons.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
