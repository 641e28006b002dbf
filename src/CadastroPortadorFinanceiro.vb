' Maintains financial holder records (cash accounts, financial institutions and similar) in a
' single form, with first/previous/next/last navigation, insert, edit and delete. Every data
' operation goes through the PortadorFinanceiro object: AtualizaTela copies its current record
' onto the controls, and AtualizaTabela copies the controls back before Incluir or Alterar is
' called. The lOpcao field tells btnOk_Click what to save (1 insert, 2 edit, 0 idle), and lCodigo
' remembers which record to reload after a save or a cancel. The chart-of-accounts combo is
' filtered by the company held in lEmpresa and is refilled whenever the company changes. Enter is
' handled per field to move focus along a fixed chain that ends at the OK button.
Option Strict Off
Option Explicit On

Imports CadastroDLL
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Load, Deactivate and Closed handle the form's life cycle; the button handlers switch between
''' browse mode (grpbDados disabled) and edit mode (OK/Cancel shown).
''' </summary>
Friend Class CadastroPortadorFinanceiro
    Inherits System.Windows.Forms.Form

    '***************************************************************************************************
    '* CadastroPortadorFinanceiro*
    '* OBJETIVO  : Cadastro do portadores finaceiros (Caixas, Instituições Financeiras, etc).
    '***************************************************************************************************
    Private lFlagCadastro As Short  '0-Executa a carga do form 1-Apenas faz refresh de tela
    ''' <summary>
    ''' Any value other than 1 or 2 means browse mode: txtCodigo_Leave, txtNome_Leave and
    ''' cboContaContabil_Leave only run their checks while this is set.
    ''' </summary>
    Private lOpcao As Short 'conterá o tipo de operação: 1-Inclusão 2-Alteração
    ''' <summary>
    ''' Code of the record last shown or saved, used by Cancel and OK to reload that record and
    ''' passed to Alterar as the key of the row being changed.
    ''' </summary>
    Private lCodigo As Short
    ''' <summary>
    ''' Company whose accounts fill cboContaContabil; 0 stands for the "Todas as Empresas" entry, in
    ''' which case queries fall back to gEmpresa.
    ''' </summary>
    Private lEmpresa As Short
    ''' <summary>
    ''' Holds the last SQL text built by PreencheCboContaContabil.
    ''' </summary>
    Private lSQl As String

    Private Banco As New cBanco
    Private Empresa As New cEmpresa
    Private PlanoConta As New cPlanoConta
    Private PortadorFinanceiro As New cPortadorFinanceiro

    ''' <summary>
    ''' Wires the form's KeyDown to the function-key handler at the end of the class, after the
    ''' designer controls exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf CadastroPortadorFinanceiro_KeyDown
    End Sub

    ''' <summary>
    ''' Marks the form so that a later Load event skips reloading the last record and only resets
    ''' this flag.
    ''' </summary>
    Private Sub CadastroPortadorFinanceiro_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub

    ''' <summary>
    ''' Clears gFormAberto through Finaliza when the form closes.
    ''' </summary>
    Private Sub CadastroPortadorFinanceiro_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Ativa os botões.
    '***************************************************************************************************
    Private Sub AtivaBotoes()
        ' Browse mode: every action button is usable again, OK/Cancel are hidden and the
        ' navigation group is shown.
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grpbMove.Visible = True
        txtCodigo.Enabled = True
    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Ativa/Desativa dados bancários do portador.
    '* PARÂMETRO : (pAtiva)TRUE para ativar e FALSE para desativar dados bancários.
    '***************************************************************************************************
    Private Sub AtivaInstituicaoFinanceira(ByVal pAtiva As Boolean)
        ' The bank fields are enabled only when the holder is flagged as a financial institution;
        ' callers pass the checkbox state.
        lblContaBancaria.Enabled = pAtiva
        txtContaBancaria.Enabled = pAtiva
        lblBanco.Enabled = pAtiva
        cboBanco.Enabled = pAtiva
        lblCodigoAgencia.Enabled = pAtiva
        txtCodigoAgencia.Enabled = pAtiva
        lblNomeAgencia.Enabled = pAtiva
        txtNomeAgencia.Enabled = pAtiva
        txtCodigoCedente.Enabled = pAtiva
    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Atualiza os dados no DB de acordo com o conteudo da tela.
    '***************************************************************************************************
    Private Sub AtualizaTabela()

        ' CShort throws on non-numeric text, so this must run only after ValidaCampos has passed;
        ' the same applies to the company code below.
        PortadorFinanceiro.Codigo = CShort(txtCodigo.Text)
        PortadorFinanceiro.Nome = txtNome.Text
        ' Company entries are fixed-width strings with the two-digit code at columns 42-43, so
        ' Mid(text, 42, 2) yields the code, e.g. "07" gives 7.
        PortadorFinanceiro.Empresa = CShort(Mid(cboEmpresa.Text, 42, 2))
        PortadorFinanceiro.NumeroContaContabil = CStr(cboContaContabil.SelectedValue)
        PortadorFinanceiro.InstituicaoFinanceira = chkbInstituicaoFinanceira.Checked

        ' When the holder is not a financial institution, the bank data is blanked (bank code 0)
        ' so that stale values typed earlier are not saved.
        If Not PortadorFinanceiro.InstituicaoFinanceira Then
            PortadorFinanceiro.CodigoBanco = 0
            PortadorFinanceiro.NumeroContaBancaria = ""
            PortadorFinanceiro.CodigoAgencia = ""
            PortadorFinanceiro.NomeAgencia = ""
            PortadorFinanceiro.CodigoCedente = ""
        Else
            PortadorFinanceiro.CodigoBanco = CShort(cboBanco.SelectedValue)
            PortadorFinanceiro.NumeroContaBancaria = txtContaBancaria.Text
            PortadorFinanceiro.CodigoAgencia = txtCodigoAgencia.Text
            PortadorFinanceiro.NomeAgencia = txtNomeAgencia.Text
            PortadorFinanceiro.CodigoCedente = txtCodigoCedente.Text
        End If

    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Atualiza tela de acordo com os dados do DB.
    '***************************************************************************************************
    Private Sub AtualizaTela()
        ' Index used to scan the company combo for the record's company.
        Dim Linha As Short

        lCodigo = PortadorFinanceiro.Codigo
        txtCodigo.Text = CStr(PortadorFinanceiro.Codigo)
        txtNome.Text = PortadorFinanceiro.Nome

        ' Selects each company item in turn and stops at the first whose embedded code equals the
        ' record's company.
        For Linha = 0 To cboEmpresa.Items.Count - 1
            cboEmpresa.SelectedIndex = Linha
            If Val(Mid(cboEmpresa.Text, 42, 2)) = PortadorFinanceiro.Empresa Then Exit For
        Next

        ' If no item matched, the loop ends on the last item, so this falls back to index 0, the
        ' "Todas as Empresas" entry with code 00.
        If Val(Mid(cboEmpresa.Text, 42, 2)) <> PortadorFinanceiro.Empresa Then cboEmpresa.SelectedIndex = 0

        ' The account list is refilled only when the company differs from the one already loaded,
        ' which saves a query while browsing records of the same company.
        If lEmpresa <> PortadorFinanceiro.Empresa Then
            lEmpresa = PortadorFinanceiro.Empresa
            PreencheCboContaContabil()
        End If

        ' The text box shows the masked account number, while the combo is positioned by the raw
        ' code it uses as ValueMember.
        txtContaContabil.Text = fMascaraContaContabil(PortadorFinanceiro.NumeroContaContabil)
        cboContaContabil.SelectedValue = PortadorFinanceiro.NumeroContaContabil

        chkbInstituicaoFinanceira.Checked = PortadorFinanceiro.InstituicaoFinanceira

        ' A holder without a bank has code 0, which matches no bank row, so the selection is then
        ' cleared to -1 to leave the combo blank.
        cboBanco.SelectedValue = PortadorFinanceiro.CodigoBanco
        If PortadorFinanceiro.CodigoBanco = 0 Then cboBanco.SelectedIndex = -1
        txtContaBancaria.Text = PortadorFinanceiro.NumeroContaBancaria
        txtCodigoAgencia.Text = PortadorFinanceiro.CodigoAgencia
        txtNomeAgencia.Text = PortadorFinanceiro.NomeAgencia
        txtCodigoCedente.Text = PortadorFinanceiro.CodigoCedente

        ' Enables or disables the bank fields from the record's flag, not from any earlier user
        ' input.
        AtivaInstituicaoFinanceira(chkbInstituicaoFinanceira.Checked)

        ' Records are shown read-only; btnNovo and btnAlterar re-enable the data group.
        grpbDados.Enabled = False

    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Desativa os botões.
    '***************************************************************************************************
    Private Sub DesativaBotoes()
        ' Used while editing and when no record exists; callers then re-enable the buttons they
        ' need (New/Exit, or OK/Cancel).
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        grpbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub


    '***************************************************************************************************
    '* OBJETIVO  : Finaliza o form.
    '***************************************************************************************************
    Private Sub Finaliza()
        ' Clears the global gFormAberto flag.
        gFormAberto = False
    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Inclui um novo registro.
    '***************************************************************************************************
    Private Sub Inclui()

        ' Sets insert mode before the new code is fetched, so that txtCodigo_Leave runs its
        ' duplicate-code check on this new entry.
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        ' Suggests the next code through NovoCodigo; the user may overwrite it, and the Leave
        ' check then catches codes already in use.
        txtCodigo.Text = CStr(PortadorFinanceiro.NovoCodigo())

    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Limpa tela.
    '***************************************************************************************************
    Private Sub LimpaTela()

        ' Empties every field; the bank fields end up disabled because the checkbox is unchecked
        ' by this point.
        txtCodigo.Text = ""
        txtNome.Text = ""
        cboEmpresa.SelectedIndex = -1
        cboEmpresa.SelectedText = ""
        txtContaContabil.Text = ""
        ' The combo is cleared by value and then by text, so that no stale account name is left
        ' shown.
        cboContaContabil.SelectedValue = ""
        cboContaContabil.Text = ""
        chkbInstituicaoFinanceira.Checked = False
        txtContaBancaria.Text = ""
        cboBanco.SelectedIndex = -1
        ' Clears the bank combo by index, value and text; the bound value -1 matches no bank row.
        cboBanco.SelectedValue = -1
        cboBanco.Text = ""
        txtCodigoAgencia.Text = ""
        txtNomeAgencia.Text = ""
        txtCodigoCedente.Text = ""
        AtivaInstituicaoFinanceira(chkbInstituicaoFinanceira.Checked)

    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Preenche Objeto DataGrid Combobox txtContaContabil e cboContaContabil.
    '***************************************************************************************************
    Private Sub PreencheCboContaContabil()
        ' Company used in the query: lEmpresa, or gEmpresa when lEmpresa is 0 ("all companies").
        Dim lEmpresaContaContabil As Short

        If lEmpresa = 0 Then
            lEmpresaContaContabil = gEmpresa
        Else
            lEmpresaContaContabil = lEmpresa
        End If

        ' Lists only accounts of type "A" for that company, sorted by name; the type literal is
        ' passed through preparaTexto before it is concatenated into the SQL.
        Me.lSQl = "SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & CStr(lEmpresaContaContabil) & " AND [Tipo da Conta] = " & preparaTexto("A") & " ORDER BY Nome"
        ' The combo is bound to the table's default view, with the account name shown and the
        ' account code used as the value.
        cboContaContabil.DataSource = PlanoConta.MontaDS(lSQl).Tables("Plano_Conta").DefaultView
        cboContaContabil.DisplayMember = "Nome"
        cboContaContabil.ValueMember = "Codigo"
        ' Starts with no account selected, so ValidaCampos forces a choice until AtualizaTela or a
        ' lookup sets one.
        cboContaContabil.SelectedIndex = -1

    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Preencheo o combo de empresas.
    '***************************************************************************************************
    Private Sub PreencheCboEmpresa()
        ' Builds the company list by hand, not by binding, because each item's text carries the
        ' code at a fixed column.
        Dim lDs As New DataSet
        Dim lDw As New DataView
        Dim Linha As Short
        Dim strListItem As String

        cboEmpresa.Items.Clear()
        ' First entry: "Todas as Empresas" padded so that its code "00" sits at columns 42-43, the
        ' same layout as the rows below.
        cboEmpresa.Items.Add(New VB6.ListBoxItem("Todas as Empresas                        00", 0))

        lDs = Empresa.MontaDS("SELECT Codigo, Nome FROM Empresas ORDER BY Nome")
        lDw = lDs.Tables(0).DefaultView
        For Linha = 0 To lDw.Count - 1
            ' 43 spaces: name in columns 1-40 (longer names are cut at 40), a blank at 41, and the
            ' code at 42-43; a company named "ALFA" with code 7 gives "ALFA", padding, then "07".
            strListItem = Space(43)
            Mid(strListItem, 1, 40) = CStr(lDw.Item(Linha)("Nome"))
            Mid(strListItem, 42, 2) = Format(lDw.Item(Linha)("Codigo"), "00")
            cboEmpresa.Items.Add(New VB6.ListBoxItem(strListItem, CInt(lDw.Item(Linha)("Codigo"))))
        Next
        ' No company is preselected; AtualizaTela chooses one by scanning the items.
        cboEmpresa.SelectedIndex = -1

    End Sub

    '***************************************************************************************************
    '* OBJETIVO  : Validao conteúdo dos campos.
    '***************************************************************************************************
    Public Function ValidaCampos() As Short
        ' Returns a Short: False becomes 0 and True becomes -1, which is why btnOk_Click tests for
        ' 0.
        ValidaCampos = False

        ' Fields are checked in screen order; only the first missing one is reported and gets
        ' focus, and the result stays False.
        If Val(txtCodigo.Text) = 0 Then
            MessageBox.Show("Informe o código do portador financeiro.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf txtNome.Text = "" Then
            MessageBox.Show("Informe o nome do portador financeiro.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        ElseIf cboEmpresa.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma empresa.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboEmpresa.Focus()
        ElseIf cboContaContabil.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma conta contábil.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboContaContabil.Focus()
        ElseIf chkbInstituicaoFinanceira.Checked Then
            ValidaCampos = ValidaCamposBancario()
        Else
            ValidaCampos = True
        End If

    End Function

    '***************************************************************************************************
    '* OBJETIVO  : Valida dados bancários.
    '***************************************************************************************************
    Public Function ValidaCamposBancario() As Short
        ' Same pattern as ValidaCampos: the first blank field gets a message and focus; text
        ' fields are trimmed, so spaces alone count as empty.
        ValidaCamposBancario = False

        If Trim(txtContaBancaria.Text) = "" Then
            MessageBox.Show("Informe o número da conta bancária.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtContaBancaria.Focus()
        ElseIf cboBanco.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um banco.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboBanco.Focus()
        ElseIf Trim(txtCodigoAgencia.Text) = "" Then
            MessageBox.Show("Informe o código da agência bancária.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigoAgencia.Focus()
        ElseIf Trim(txtNomeAgencia.Text) = "" Then
            MessageBox.Show("Informe o nome da agência bancária.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeAgencia.Focus()
        ElseIf Trim(txtCodigoCedente.Text) = "" Then
            MessageBox.Show("Informe o código do cedente.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigoCedente.Focus()
        Else
            ValidaCamposBancario = True
        End If

    End Function

    ''' <summary>
    ''' Enters edit mode (lOpcao 2) after writing an audit entry; the code box is locked so the key
    ''' passed to Alterar stays equal to lCodigo.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        Call GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        DesativaBotoes()
        ' Alterar stays visible but disabled, marking the action in progress, while OK/Cancel
        ' appear.
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True
        txtCodigo.Enabled = False

        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' LocalizarAnterior returns False at the first record; focus then moves to Next, the only
    ''' direction left.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        If PortadorFinanceiro.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaves insert or edit mode by reloading the record held in lCodigo; the audit entry is
    ''' written first.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        Call GravaAuditoria(1, Me.Name, 9, "")
        LimpaTela()
        lOpcao = 0
        ' If that record no longer exists, or none was ever shown, the screen stays blank and only
        ' New and Exit are usable.
        If PortadorFinanceiro.LocalizarCodigo(lCodigo) Then
            AtualizaTela()
            AtivaBotoes()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Deletes only when a positive code is on screen and the user confirms; the dialog defaults to
    ''' No.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        Call GravaAuditoria(1, Me.Name, 4, "")
        If Val(txtCodigo.Text) > 0 Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                If PortadorFinanceiro.Excluir(CShort(txtCodigo.Text)) Then
                    LimpaTela()
                    ' After a delete the form jumps to the last record; if the table is now empty
                    ' only New and Exit stay enabled.
                    If PortadorFinanceiro.LocalizarUltimo() Then
                        AtualizaTela()
                    Else  ' foi excluido o último registro do banco de dados
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears the screen, enters insert mode with a suggested code and unlocks the data fields.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        Call GravaAuditoria(1, Me.Name, 2, "")
        LimpaTela()
        Inclui()
        grpbDados.Enabled = True
        txtNome.Focus()
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        ' Failed validation leaves the form in insert or edit mode with OK/Cancel still shown.
        If ValidaCampos() = 0 Then
            Exit Sub
        End If

        Try
            ' The buttons return to browse mode before the save, so a rejected save also ends edit
            ' mode.
            AtivaBotoes()
            If lOpcao = 1 Then
                AtualizaTabela()
                If PortadorFinanceiro.Incluir() Then
                    ' lCodigo and lEmpresa are updated only on success, so the Finally block
                    ' reloads the new record or, after a failure, the one shown before.
                    lCodigo = CShort(txtCodigo.Text)
                    lEmpresa = PortadorFinanceiro.Empresa
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            ElseIf lOpcao = 2 Then
                AtualizaTabela()
                ' The key passed is the code loaded before editing; txtCodigo is locked during an
                ' edit, so it equals the code on screen.
                If PortadorFinanceiro.Alterar(lCodigo) Then
                    lCodigo = CShort(txtCodigo.Text)
                    lEmpresa = PortadorFinanceiro.Empresa
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            ' Reached only when no exception occurred; after an exception lOpcao keeps 1 or 2 and
            ' the Finally block skips the reload.
            lOpcao = 0
        Catch
            MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If lOpcao = 0 Then
                ' Reloads the saved (or previous) record from storage, so the screen shows what
                ' was actually stored.
                If PortadorFinanceiro.LocalizarCodigo(lCodigo) Then
                    AtualizaTela()
                Else
                    LimpaTela()
                    MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                btnNovo.Focus()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Jumps to the first record; focus goes to Next so the user can keep moving forward.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        If PortadorFinanceiro.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' LocalizarProximo returns False after the last record; focus then moves to Previous.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        If PortadorFinanceiro.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Closing raises the Closed event, which calls Finaliza.
    ''' </summary>
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Jumps to the last record; focus goes to Previous.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        If PortadorFinanceiro.LocalizarUltimo() Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CadastroPortadorFinanceiro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call CentraForm(Me)

        Cursor.Current = Cursors.Arrow

        ' The account combo starts filtered by the session company held in gEmpresa.
        lEmpresa = gEmpresa

        ' Companies must be listed before any AtualizaTela, whose company scan reads these items.
        PreencheCboEmpresa()
        PreencheCboContaContabil()

        ' Banks are bound before a record is shown so that AtualizaTela can select the record's
        ' bank by value.
        cboBanco.DataSource = Banco.MontaDS("SELECT Codigo, Nome FROM Bancos ORDER BY Nome").Tables("Bancos").DefaultView
        cboBanco.DisplayMember = "Nome"
        cboBanco.ValueMember = "Codigo"

        ' 0 means a fresh load: show the last record or, if the table is empty, allow only New and
        ' Exit; otherwise the flag set by Deactivate is only reset.
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            If PortadorFinanceiro.LocalizarUltimo() Then
                AtualizaTela()
                AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            btnNovo.Focus()
        Else
            lFlagCadastro = 0
        End If

        Cursor.Current = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Enter (13) moves focus to the next field in the chain and is marked handled so it is not
    ''' processed further; the same pattern repeats in the KeyPress handlers below.
    ''' </summary>
    Private Sub cboBanco_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBanco.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoAgencia.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboContaContabil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContaContabil.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' When gNivelAcesso is 1, focus continues to the institution checkbox; otherwise Enter
            ' goes straight to OK.
            If gNivelAcesso = 1 Then
                chkbInstituicaoFinanceira.Focus()
            Else
                btnOk.Focus()
            End If
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' While inserting or editing, keeps the masked account box in sync with the combo.
    ''' </summary>
    Private Sub cboContaContabil_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboContaContabil.Leave
        Dim lEmpresaContaContabil As Short

        If lEmpresa = 0 Then
            lEmpresaContaContabil = gEmpresa
        Else
            lEmpresaContaContabil = lEmpresa
        End If

        If lOpcao > 0 Then
            ' If the typed text matched no item, the account is looked up by name in the effective
            ' company and both controls are set when it is found; a failed lookup leaves them as
            ' typed.
            If cboContaContabil.SelectedIndex = -1 Then
                If PlanoConta.LocalizarNome(lEmpresaContaContabil, cboContaContabil.Text) Then
                    txtContaContabil.Text = fMascaraContaContabil(PlanoConta.Codigo)
                    cboContaContabil.SelectedValue = PlanoConta.Codigo
                End If
            Else
                txtContaContabil.Text = fMascaraContaContabil(CStr(cboContaContabil.SelectedValue))
            End If
        End If

    End Sub

    Private Sub cboEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboEmpresa.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboContaContabil.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs only for a real selection; a change of company refills the account list for the new
    ''' company.
    ''' </summary>
    Private Sub cboEmpresa_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboEmpresa.LostFocus

        If cboEmpresa.SelectedIndex = -1 Then Exit Sub

        If lEmpresa <> CShort(Mid(cboEmpresa.Text, 42, 2)) Then
            lEmpresa = CShort(Mid(cboEmpresa.Text, 42, 2))
            PreencheCboContaContabil()
            If txtContaContabil.Text <> "" Then
                ' Tries to keep the account already chosen by selecting its unmasked code in the
                ' new list; if that company lacks the account, the combo shows no match.
                cboContaContabil.SelectedValue = fDesmascaraContaContabil(txtContaContabil.Text)
            End If
        End If

    End Sub

    Private Sub txtCodigo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.Enter
        txtCodigo.SelectAll()
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Handles Leave despite its name; in insert mode it warns about a code already in use and
    ''' returns focus until the code is changed.
    ''' </summary>
    Private Sub txtCodigo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigo.Leave
        If lOpcao = 1 And Val(txtCodigo.Text) > 0 Then
            ' Val is applied before CShort so that text such as "12a" is read as 12 instead of
            ' throwing.
            If PortadorFinanceiro.LocalizarCodigo(CShort(Val(txtCodigo.Text))) Then
                MessageBox.Show("Já existe Portador Financeiro cadastrado com este código!" & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            End If
        End If
    End Sub

    Private Sub txtCodigoAgencia_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoAgencia.Enter
        txtCodigoAgencia.SelectAll()
    End Sub

    Private Sub txtCodigoAgencia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoAgencia.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNomeAgencia.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtCodigoCedente_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoCedente.GotFocus
        txtCodigoCedente.SelectAll()
    End Sub

    Private Sub txtCodigoCedente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoCedente.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtContaBancaria_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaBancaria.Enter
        txtContaBancaria.SelectAll()
    End Sub

    Private Sub txtContaBancaria_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContaBancaria.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboBanco.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' While the field has focus the raw account number is shown for editing; the mask is applied
    ''' again on Leave.
    ''' </summary>
    Private Sub txtContaContabil_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaContabil.Enter
        If txtContaContabil.Text.Length > 0 Then txtContaContabil.Text = fDesmascaraContaContabil(txtContaContabil.Text)
        txtContaContabil.SelectAll()
    End Sub

    Private Sub txtContaContabil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContaContabil.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboContaContabil.Focus()
        End If

        ' ValidaInteiro receives the key code; the key is discarded if KeyAscii is 0 after the
        ' call, e.g. after Enter.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Checks a typed account number against the chart of accounts of the effective company and
    ''' selects it in the combo.
    ''' </summary>
    Private Sub txtContaContabil_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaContabil.Leave
        Dim lEmpresaContaContabil As Short

        If lEmpresa = 0 Then
            lEmpresaContaContabil = gEmpresa
        Else
            lEmpresaContaContabil = lEmpresa
        End If

        If Trim(txtContaContabil.Text).Length > 0 Then
            ' Typing "0" clears the account and skips ahead to the institution checkbox.
            If txtContaContabil.Text = "0" Then
                txtContaContabil.Text = ""
                cboContaContabil.SelectedIndex = -1
                cboContaContabil.Text = ""
                chkbInstituicaoFinanceira.Focus()
                Exit Sub
            End If
            txtContaContabil.Text = fMascaraContaContabil(txtContaContabil.Text)
            ' The lookup and the combo both use the unmasked code, while the text box keeps the
            ' masked form.
            If PlanoConta.LocalizarCodigo(lEmpresaContaContabil, fDesmascaraContaContabil(txtContaContabil.Text)) Then
                cboContaContabil.SelectedValue = fDesmascaraContaContabil(txtContaContabil.Text)
            Else
                MessageBox.Show("Conta não cadastrada.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' An unknown number clears the combo and returns focus so the user corrects it.
                cboContaContabil.SelectedIndex = -1
                cboContaContabil.Text = ""
                txtContaContabil.Focus()
            End If
        End If
    End Sub

    Private Sub txtNome_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()
    End Sub

    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboEmpresa.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' In insert mode a duplicate name only warns; answering Yes keeps the name, while No (the
    ''' default) returns focus to it.
    ''' </summary>
    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        If lOpcao = 1 And Not txtNome.Text = "" Then
            If PortadorFinanceiro.LocalizarNome(txtNome.Text) Then
                If MessageBox.Show("Já existe portador financeiro cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtNomeAgencia_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeAgencia.Enter
        txtNomeAgencia.SelectAll()
    End Sub

    Private Sub txtNomeAgencia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeAgencia.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoCedente.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub chkbInstituicaoFinanceira_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkbInstituicaoFinanceira.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtContaBancaria.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The bank fields follow the checkbox only when focus leaves it, not at the moment it is
    ''' clicked.
    ''' </summary>
    Private Sub chkbInstituicaoFinanceira_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbInstituicaoFinanceira.LostFocus
        AtivaInstituicaoFinanceira(chkbInstituicaoFinanceira.Checked)
    End Sub

    ''' <summary>
    ''' Passes each key-down event to TeclaFuncao along with the OK and Exit buttons.
    ''' </summary>
    Private Sub CadastroPortadorFinanceiro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
