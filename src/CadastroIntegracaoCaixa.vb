' Maintains cash integration records for the current company (gEmpresa), each with a name, a debit
' account, a credit account and a standard history code. Loading fills the three pick lists and
' shows the company's last record. Buttons switch the mode held in lOpcao: 0 for browsing, 1 for
' inserting, 2 for altering. cmd_ok_Click validates the screen, copies it into IntegracaoCaixa
' through AtualTabe, saves, and can repeat the insert, alter or delete in every other company code
' from 1 to the highest. It then reloads the record by the name kept in lNomeIntegracao, while
' each code textbox and its combo are kept in step on Leave.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports CadastroDLL

Friend Class CadastroIntegracaoCaixa
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' When this is nonzero at Load, the usual reload is skipped once and the flag is cleared; a
	''' change of company forces it back to 0.
	''' </summary>
	Dim lFlagMovimento As Short
	''' <summary>
	''' Mode flag: 0 browsing, 1 inserting (set by Inclui), 2 altering (set by cmd_alterar_Click);
	''' cmd_ok_Click branches on it and the duplicate-name check runs only in mode 1.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Name of the record last shown or saved; it is the key for reloading after OK or Cancel and
	''' for finding the same record in other companies.
	''' </summary>
	Dim lNomeIntegracao As String
	''' <summary>
	''' Company the screen was last loaded for, compared with gEmpresa at Load to detect a company
	''' switch.
	''' </summary>
	Dim lEmpresa As Short
	''' <summary>
	''' False only when the company had no record at load; cmd_novo_Click then offers to copy the
	''' records from another company.
	''' </summary>
	Dim lExisteRegistros As Boolean
	
	Dim Empresa As New CadastroDLL.cEmpresa
	Dim HistoricoPadrao As New CadastroDLL.cHistoricoPadrao
    ''' <summary>
    ''' Holds the current record and the navigation position used by the Localizar calls, and
    ''' performs Incluir, Alterar and Excluir.
    ''' </summary>
    Dim IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim PlanoConta As New CadastroDLL.cPlanoConta

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Routes form key presses to TeclaFuncao so function keys reach the OK and exit buttons.
        AddHandler MyBase.KeyDown, AddressOf CadastroIntegracaoCaixa_KeyDown
    End Sub

    Private Sub CadastroIntegracaoCaixa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lSql As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        ' Account lists are limited to the current company and to accounts whose [Tipo da Conta]
        ' is 'A', sorted by name; Codigo is the stored value and Nome is what is shown.
        lSql = "SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & gEmpresa & " AND [Tipo da Conta] = " & "'" & "A" & "'" _
             & " Order By Nome"
        cboContaDebito.DataSource = PlanoConta.MontaDS(lSql).Tables("Plano_Conta").DefaultView
        cboContaDebito.DisplayMember = "Nome"
        cboContaDebito.ValueMember = "Codigo"

        cboContaCredito.DataSource = PlanoConta.MontaDS(lSql).Tables("Plano_Conta").DefaultView
        cboContaCredito.DisplayMember = "Nome"
        cboContaCredito.ValueMember = "Codigo"

        lSql = "SELECT Codigo, Nome FROM HistoricoPadrao Order By Nome"
        cboHistoricoPadrao.DataSource = HistoricoPadrao.MontaDS(lSql).Tables("HistoricoPadrao").DefaultView
        cboHistoricoPadrao.DisplayMember = "Nome"
        cboHistoricoPadrao.ValueMember = "Codigo"

        ' Assumed true and cleared only when no record is found below.
        lExisteRegistros = True

        ' A company switch since the last load makes the form reload from scratch.
        If gEmpresa <> lEmpresa Then lFlagMovimento = 0

        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()
            ' With a last record, show it and enable every action; without one, only New and Exit
            ' are enabled, so the user must create or copy a record.
            If IntegracaoCaixa.LocalizarUltimo(gEmpresa) Then
                AtualTela()
                AtivaBotoes()
            Else
                lExisteRegistros = False
                cmd_novo.Enabled = True
                cmd_sair.Enabled = True
            End If
            cmd_novo.Focus()
        Else
            ' Flag consumed: this load leaves the screen as it was.
            lFlagMovimento = 0
        End If

    End Sub

    Private Sub CadastroIntegracaoCaixa_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub
	
	''' <summary>
	''' Finds the highest company code from Empresa's last record and offers to alter the same-named
	''' record in each other company, with No as the default answer. For example, with lMaxEmp = 3
	''' and gEmpresa = 2, companies 1 and 3 are altered. lNomeIntegracao must still hold the old
	''' name here, which is why cmd_ok_Click calls this before storing the new name. A failure is
	''' reported for each company and the loop goes on.
	''' </summary>
	Private Sub AlteracaoMultiEmpresa()
        Dim lEmpresa As Short
        Dim lMaxEmp As Short
		
		If Empresa.LocalizarUltimo() Then
			lMaxEmp = Empresa.Codigo
			If lMaxEmp > 1 Then
				If MessageBox.Show("Deseja alterar esta integração nas outras empresas?", "Alteração Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
					For lEmpresa = 1 To lMaxEmp
						If lEmpresa <> gEmpresa Then
							' The record object's company is pointed at the target before each
							' call.
							IntegracaoCaixa.Empresa = lEmpresa
                            If Not IntegracaoCaixa.Alterar(lEmpresa, lNomeIntegracao) Then
								MessageBox.Show("Não foi possível alterar na empresa=" & lEmpresa & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
							End If
						End If
					Next 
				End If
			End If
        End If
		
	End Sub
	
	''' <summary>
	''' Browse layout: every action button on, OK and Cancel hidden, navigation frame shown.
	''' </summary>
	Private Sub AtivaBotoes()
		
		cmd_novo.Enabled = True
		cmd_alterar.Enabled = True
		cmd_pesquisa.Enabled = True
		cmd_excluir.Enabled = True 
        cmd_sair.Enabled = True
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False 
        frm_move.Visible = True
	End Sub
	
	''' <summary>
	''' Copies the screen into the record object. Account codes are stored without their mask, and
	''' CShort raises an error on empty or non-numeric history text; cmd_ok_Click's error handler
	''' shows that error. Empresa is reset to gEmpresa because the multi-company loops leave it
	''' pointing at another company.
	''' </summary>
	Private Sub AtualTabe()
		IntegracaoCaixa.Empresa = gEmpresa
        IntegracaoCaixa.NomeIntegracao = txtNomeIntegracao.Text
		IntegracaoCaixa.ContaDebito = fDesmascaraContaContabil(txtContaDebito.Text)
		IntegracaoCaixa.ContaCredito = fDesmascaraContaContabil(txtContaCredito.Text)
		IntegracaoCaixa.HistoricoPadrao = CShort(txtHistoricoPadrao.Text)
	End Sub
	
	''' <summary>
	''' Shows the record object's fields and remembers its name in lNomeIntegracao. Each combo is
	''' cleared before the stored code is applied, so it starts unselected. The data frame is
	''' disabled, making the shown record read-only until Alterar or Novo enables it.
	''' </summary>
	Private Sub AtualTela()
        lNomeIntegracao = IntegracaoCaixa.NomeIntegracao
        txtNomeIntegracao.Text = IntegracaoCaixa.NomeIntegracao

        txtContaDebito.Text = ""
        cboContaDebito.SelectedIndex = -1
        cboContaDebito.SelectedIndex = -1
        txtContaDebito.Text = fMascaraContaContabil(IntegracaoCaixa.ContaDebito)
        cboContaDebito.SelectedValue = IntegracaoCaixa.ContaDebito

        txtContaCredito.Text = ""
        cboContaCredito.SelectedIndex = -1
        cboContaCredito.SelectedIndex = -1
        txtContaCredito.Text = fMascaraContaContabil(IntegracaoCaixa.ContaCredito)
        cboContaCredito.SelectedValue = IntegracaoCaixa.ContaCredito

        txtHistoricoPadrao.Text = CStr(IntegracaoCaixa.HistoricoPadrao)
        cboHistoricoPadrao.SelectedValue = IntegracaoCaixa.HistoricoPadrao

        frm_dados.Enabled = False
    End Sub
	
	''' <summary>
	''' Turns off and hides all actions; each caller re-enables just what its state allows.
	''' </summary>
	Private Sub DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_alterar.Enabled = False
		cmd_pesquisa.Enabled = False
		cmd_excluir.Enabled = False
		cmd_sair.Enabled = False 
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False 
	End Sub
	
	''' <summary>
	''' Same company loop as the alteration routine, deleting the record named lNomeIntegracao in
	''' each other company. LimpaTela does not clear that field, so the name is still available
	''' after the screen is cleared. Yes is the default answer here.
	''' </summary>
	Private Sub ExclusaoMultiEmpresa()
        Dim lEmpresa As Short
        Dim lMaxEmp As Short
		
		If Empresa.LocalizarUltimo() Then
			lMaxEmp = Empresa.Codigo
			If lMaxEmp > 1 Then
				If MessageBox.Show("Deseja excluir esta integração nas outras empresas?", "Exclusão Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
					For lEmpresa = 1 To lMaxEmp
						If lEmpresa <> gEmpresa Then
                            If Not IntegracaoCaixa.Excluir(lEmpresa, lNomeIntegracao) Then
								MessageBox.Show("Não foi possível excluir na empresa=" & lEmpresa & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
							End If
						End If
					Next 
				End If
			End If
        End If
		
	End Sub
	
	''' <summary>
	''' Clears the global open-form flag when the window closes.
	''' </summary>
	Private Sub Finaliza()
		gFormAberto = False 
	End Sub
	
	''' <summary>
	''' Enters insert mode with only OK and Cancel available; whether the fields are cleared is
	''' decided by cmd_novo_Click.
	''' </summary>
	Private Sub Inclui()
		lOpcao = 1 
        DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True 
	End Sub
	
	''' <summary>
	''' Inserts the record as currently held in the object into each other company, changing only
	''' Empresa before each Incluir.
	''' </summary>
	Private Sub InclusaoMultiEmpresa()
        Dim lEmpresa As Short
        Dim lMaxEmp As Short
		
		If Empresa.LocalizarUltimo() Then
			lMaxEmp = Empresa.Codigo
			If lMaxEmp > 1 Then
				If MessageBox.Show("Deseja cadastrar esta integração nas outras empresas?", "Inclusão Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
					For lEmpresa = 1 To lMaxEmp
						If lEmpresa <> gEmpresa Then
                            IntegracaoCaixa.Empresa = lEmpresa
                            If Not IntegracaoCaixa.Incluir Then
								MessageBox.Show("Não foi possível incluir na empresa=" & lEmpresa & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
							End If
						End If
					Next 
				End If
			End If
        End If

    End Sub

	''' <summary>
	''' Leaves lNomeIntegracao untouched so Cancel can return to the last record.
	''' </summary>
	Private Sub LimpaTela()
        txtNomeIntegracao.Text = ""

        txtContaDebito.Text = ""
        cboContaDebito.SelectedIndex = -1
        cboContaDebito.SelectedIndex = -1

        txtContaCredito.Text = ""
        cboContaCredito.SelectedIndex = -1
        cboContaCredito.SelectedIndex = -1

        txtHistoricoPadrao.Text = ""
        cboHistoricoPadrao.SelectedIndex = -1
        cboHistoricoPadrao.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Returns -1 when the screen is complete and 0 otherwise, focusing the first control at fault.
    ''' Only the combos are checked, not the code textboxes; a name is required, at least one of the
    ''' debit and credit accounts must be chosen, and a history must be chosen.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = 0

        If txtNomeIntegracao.Text = "" Then
            MessageBox.Show("Informe o nome da integração.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeIntegracao.Focus()
            Exit Function
        End If

        If (cboContaDebito.SelectedIndex = -1) And (cboContaCredito.SelectedIndex = -1) Then
            MessageBox.Show("Selecione uma conta de débito e/ou crédito.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboContaDebito.Focus()
            Exit Function
        End If

        If cboHistoricoPadrao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um histórico padrão.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboHistoricoPadrao.Focus()
            Exit Function
        End If

        ValidaCampos = -1

    End Function

    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        ' lNomeIntegracao keeps the old name, so the row can still be found if the user edits the
        ' name.
        lOpcao = 2 'alterar
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True

        frm_dados.Enabled = True
        txtNomeIntegracao.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        ' When positioning fails at the start, focus moves to Next so the user can go the other
        ' way.
        If IntegracaoCaixa.LocalizarAnterior() Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_proximo.Focus()
        End If

    End Sub
	
	''' <summary>
	''' Also called directly by cmd_novo_Click after a copy. It reloads the record named in
	''' lNomeIntegracao. If no record has that name, for example when an insert is cancelled on an
	''' empty company, only New and Exit stay enabled.
	''' </summary>
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		LimpaTela
		lOpcao = 0
        If IntegracaoCaixa.LocalizarNome(gEmpresa, lNomeIntegracao) Then
			AtualTela
			AtivaBotoes
            cmd_alterar.Focus()
		Else
			DesativaBotoes
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True 
            cmd_novo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Needs a name on screen and confirmation, with No as the default. The current company's
    ''' record is deleted first, then the other companies are offered, and finally the company's
    ''' last remaining record is shown or the screen falls back to New and Exit.
    ''' </summary>
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        If Not txtNomeIntegracao.Text = "" Then
            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.ApplicationModal + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Exclusão de Registro!") = MsgBoxResult.Yes Then
                If IntegracaoCaixa.Excluir(gEmpresa, txtNomeIntegracao.Text) Then
                    LimpaTela()
                    ExclusaoMultiEmpresa()
                    If IntegracaoCaixa.LocalizarUltimo(gEmpresa) Then
                        AtualTela()

                    Else
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Answering Yes to the first question keeps the shown fields as a template for the new record,
    ''' so only the name needs changing; No clears them. The local lEmpresa is the raw text typed
    ''' into the InputBox and hides the form field of the same name.
    ''' </summary>
    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
        Dim lEmpresa As String
		
		If MessageBox.Show("Deseja aproveitar os dados atual?", "Aproveitar Dados", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
			LimpaTela
		End If
		Inclui
		frm_dados.Enabled = True
        txtNomeIntegracao.Focus()
		
		' Offered only when the company had no record at load: it copies every record from the
		' typed source company. IsNumeric rejects non-numeric text, but a number outside the Short
		' range still makes CShort raise an overflow.
		If Not lExisteRegistros Then
			If MessageBox.Show("Esta empresa não tem cadastrada Integração de Caixa." & Chr(10) & "Deseja cadastrar automático através de outra empresa como modelo?", "Cadastro Automático", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
				lEmpresa = InputBox("Informe o código da empresa de origem", "Informe a Empresa")
				If IsNumeric(lEmpresa) Then
                    If IntegracaoCaixa.IncluiDeOutraEmpresa(CShort(lEmpresa), gEmpresa) Then
						lExisteRegistros = True
						MessageBox.Show("Integração de Caixa transferida com sucesso!", "Transferência OK!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Points lNomeIntegracao at the copied last record, then runs Cancel to
                        ' leave insert mode and show it.
                        If IntegracaoCaixa.LocalizarUltimo(gEmpresa) Then
                            lNomeIntegracao = IntegracaoCaixa.NomeIntegracao
                        End If
                        cmd_cancelar_Click(cmd_cancelar, New System.EventArgs())
                    Else
                        MessageBox.Show("Integração de Caixa não foi transferida!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click

        ' Any runtime error below, such as CShort failing in AtualTabe, goes to the message at the
        ' end.
        On Error GoTo cmd_ok_Click_Error

        If ValidaCampos() = 0 Then Exit Sub   'teste para validar campos antes de ir processando

        ' This runs before saving, so the form returns to the browse layout whether the save
        ' succeeds or fails.
        AtivaBotoes()

        If lOpcao = 1 Then 'incluir
            AtualTabe()
            If IntegracaoCaixa.Incluir() Then
                ' The name is taken only after a successful insert; on failure the reload below
                ' returns to the previous record.
                lNomeIntegracao = txtNomeIntegracao.Text
                InclusaoMultiEmpresa()
            Else
                MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Erro de Verificação!")
            End If
        ElseIf lOpcao = 2 Then 'alterar
            AtualTabe()
            ' Example of a rename from "A" to "B": the row is found here under "A", other
            ' companies are also altered under "A", and only then does lNomeIntegracao become "B"
            ' so that the reload finds the renamed row.
            If IntegracaoCaixa.Alterar(gEmpresa, lNomeIntegracao) Then
                AlteracaoMultiEmpresa()
                lNomeIntegracao = txtNomeIntegracao.Text
            Else
                MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Erro de Verificação!")
            End If
        End If
        lOpcao = 0
        ' Reloads from storage so the screen shows what was saved and becomes read-only again.
        If IntegracaoCaixa.LocalizarNome(gEmpresa, lNomeIntegracao) Then AtualTela()

        cmd_novo.Focus()
        Exit Sub

cmd_ok_Click_Error:

        MsgBox(ErrorToString(), MsgBoxStyle.OkOnly)
    End Sub

	Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
		
		' gString is filled outside this form; when it is non-empty, the value from
		' RetiraGString(1) is used as the name to load.
		If Len(gString) > 0 Then
			lNomeIntegracao = RetiraGString(1)
            If IntegracaoCaixa.LocalizarNome(gEmpresa, lNomeIntegracao) Then AtualTela()
		End If
		
	End Sub
	
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
		
		' Unlike LocalizarUltimo, this call receives no company argument.
		If IntegracaoCaixa.LocalizarPrimeiro() Then
			AtualTela
            cmd_proximo.Focus()
		Else
			MsgBox("Não há registro.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
		End If
	End Sub
	
	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
		
        If IntegracaoCaixa.LocalizarProximo() Then
            AtualTela()
        Else
			MsgBox("Fim de Arquivo.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_anterior.Focus()
		End If
		
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Close
	End Sub
	
	Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        If IntegracaoCaixa.LocalizarUltimo(gEmpresa) Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
        End If

    End Sub

    ''' <summary>
    ''' In all KeyPress handlers, Enter moves focus along the chain name, debit code, debit list,
    ''' credit code, credit list, history code, history list, OK. Setting KeyAsc to 0 marks the key
    ''' handled so Enter inserts nothing.
    ''' </summary>
    Private Sub cboContaCredito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContaCredito.KeyPress
        Dim KeyAsc As Short
        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 Then
            KeyAsc = 0
            txtHistoricoPadrao.Focus()
        End If
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    Private Sub cboContaCredito_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboContaCredito.Leave
        ' Copies the chosen account's code into the textbox in masked form; an empty selection
        ' leaves the textbox alone.
        If cboContaCredito.SelectedIndex <> -1 Then
            txtContaCredito.Text = fMascaraContaContabil(CStr(cboContaCredito.SelectedValue))
        End If
    End Sub

    Private Sub cboContaDebito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContaDebito.KeyPress
        Dim KeyAsc As Short
        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 Then
            KeyAsc = 0
            txtContaCredito.Focus()
        End If
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    Private Sub cboContaDebito_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboContaDebito.Leave
        If cboContaDebito.SelectedIndex <> -1 Then
            txtContaDebito.Text = fMascaraContaContabil(CStr(cboContaDebito.SelectedValue))
        End If
    End Sub

    Private Sub cboHistoricoPadrao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboHistoricoPadrao.KeyPress
        Dim KeyAsc As Short
        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 Then
            KeyAsc = 0
            cmd_ok.Focus()
        End If
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    Private Sub cboHistoricoPadrao_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoricoPadrao.Leave
        If cboHistoricoPadrao.SelectedIndex <> -1 Then
            txtHistoricoPadrao.Text = CStr(cboHistoricoPadrao.SelectedValue)
        End If
    End Sub

    Private Sub txtContaCredito_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContaCredito.Enter
        ' Removes the mask for editing, and SelectAll lets the next keystroke replace the whole
        ' code.
        If txtContaCredito.Text.Length > 0 Then txtContaCredito.Text = fDesmascaraContaContabil(txtContaCredito.Text)

        txtContaCredito.SelectAll()
    End Sub

    Private Sub txtContaCredito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContaCredito.KeyPress
        Dim KeyAsc As Short
        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 Then
            KeyAsc = 0
            cboContaCredito.Focus()
        End If
        ' The key is swallowed whenever KeyAsc ends at 0 after ValidaInteiro.
        ValidaInteiro(KeyAsc)
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    Private Sub txtContaCredito_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContaCredito.Leave
        ' Blank text is ignored. "0" clears both the code and the list selection. Any other code
        ' is masked and looked up in the current company's chart of accounts: if found, the list
        ' selects it and focus moves on; if not, a message appears and focus returns to the
        ' textbox.
        If Not txtContaCredito.Text.Trim = "" Then
            If txtContaCredito.Text = "0" Then
                txtContaCredito.Text = ""
                cboContaCredito.SelectedValue = -1
                cboContaCredito.SelectedValue = -1
                cboContaCredito.Focus()
            Else
                txtContaCredito.Text = fMascaraContaContabil(txtContaCredito.Text)
                If PlanoConta.LocalizarCodigo(gEmpresa, fDesmascaraContaContabil(txtContaCredito.Text)) Then
                    cboContaCredito.SelectedValue = fDesmascaraContaContabil(txtContaCredito.Text)
                    txtHistoricoPadrao.Focus()
                Else
                    MessageBox.Show("Conta não Cadastrada.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtContaCredito.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtContaDebito_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContaDebito.Enter
        If txtContaDebito.Text.Length > 0 Then txtContaDebito.Text = fDesmascaraContaContabil(txtContaDebito.Text)

        txtContaDebito.SelectAll()
    End Sub

    Private Sub txtContaDebito_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContaDebito.KeyPress
        Dim KeyAsc As Short
        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 Then
            KeyAsc = 0
            cboContaDebito.Focus()
        End If
        ValidaInteiro(KeyAsc)
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    Private Sub txtContaDebito_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtContaDebito.Leave
        If Not txtContaDebito.Text.Trim = "" Then
            ' Same rules as the credit account: "0" clears, and any other code must exist for
            ' gEmpresa.
            If txtContaDebito.Text = "0" Then
                txtContaDebito.Text = ""
                cboContaDebito.SelectedValue = -1
                cboContaDebito.SelectedValue = -1
                cboContaDebito.Focus()
            Else
                txtContaDebito.Text = fMascaraContaContabil(txtContaDebito.Text)
                If PlanoConta.LocalizarCodigo(gEmpresa, fDesmascaraContaContabil(txtContaDebito.Text)) Then
                    cboContaDebito.SelectedValue = fDesmascaraContaContabil(txtContaDebito.Text)
                    txtContaCredito.Focus()
                Else
                    MessageBox.Show("Conta não Cadastrada.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtContaDebito.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtHistoricoPadrao_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHistoricoPadrao.Enter
        txtHistoricoPadrao.SelectAll()
    End Sub

    Private Sub txtHistoricoPadrao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHistoricoPadrao.KeyPress
        Dim KeyAsc As Short
        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 Then
            KeyAsc = 0
            cboHistoricoPadrao.Focus()
        End If
        ValidaInteiro(KeyAsc)
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    Private Sub txtHistoricoPadrao_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHistoricoPadrao.Leave
        If Not txtHistoricoPadrao.Text.Trim = "" Then
            ' The typed history code must exist before the list selects it; otherwise focus
            ' returns to the textbox.
            If HistoricoPadrao.LocalizarCodigo(CShort(txtHistoricoPadrao.Text)) Then
                cboHistoricoPadrao.SelectedValue = CShort(txtHistoricoPadrao.Text)
                cmd_ok.Focus()
            Else
                MessageBox.Show("Histórico não Cadastrado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtHistoricoPadrao.Focus()
            End If
        End If
    End Sub

    Private Sub txtNomeIntegracao_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeIntegracao.Enter
        txtNomeIntegracao.SelectAll()
    End Sub

    Private Sub txtNomeIntegracao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeIntegracao.KeyPress
        Dim KeyAsc As Short
        KeyAsc = Asc(e.KeyChar)
        If KeyAsc = 13 Then
            KeyAsc = 0
            txtContaDebito.Focus()
        End If
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    Private Sub txtNomeIntegracao_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNomeIntegracao.Leave
        ' Names are checked for duplicates within the company only while inserting; during an
        ' alteration the name is not checked here.
        If (lOpcao = 1) And (Not txtNomeIntegracao.Text = "") Then
            If IntegracaoCaixa.LocalizarNome(gEmpresa, txtNomeIntegracao.Text) Then
                MessageBox.Show("Já existe integração de caixa com este nome." & vbLf & vbLf & "Mude o nome informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNomeIntegracao.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub CadastroIntegracaoCaixa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' TeclaFuncao receives the OK and exit buttons as the targets for function keys.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
