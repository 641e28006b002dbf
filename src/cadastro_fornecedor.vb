' Supplier registration form that shows one supplier of the current company (gEmpresa) at a time
' and lets the user browse, search, add, edit, delete or mark a supplier inactive, optionally
' repeating an add, edit or delete in the other companies. The single Fornecedor object is the
' shared buffer: AtualizaTela copies it into the controls, AtualizaTabela copies the controls back
' before Incluir or Alterar, and the navigation and search handlers reload it. lOpcao holds the
' mode chosen by cmd_novo (1) or cmd_alterar (2) and read by cmd_ok_Click and the duplicate
' checks, while lCodigo keeps the code of the record on screen so cancel, save and the
' multi-company routines can find it again. Most button handlers also write an audit entry through
' GravaAuditoria, and Enter keys move focus through a fixed chain of fields.
Option Strict Off
Option Explicit On
Friend Class cadastro_fornecedor
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' lOpcao is 0 while browsing, 1 while a new record is being typed and 2 while the shown record
	''' is edited; lCodigo is the supplier code last loaded or saved, and it survives LimpaTela,
	''' which ExclusaoMultiEmpresa and cmd_cancelar_Click depend on.
	''' </summary>
	Dim lFlagCadastro, lOpcao, lCodigo As Short
    ''' <summary>
    ''' Goes True once the current company is known to have at least one supplier; while False,
    ''' cmd_novo offers to copy all suppliers from another company.
    ''' </summary>
    Dim lExisteRegistros As Boolean
	
	''' <summary>
	''' Data-access objects from CadastroDLL; Fornecedor holds the single supplier record that every
	''' read, save and delete in this form works on.
	''' </summary>
	Dim Conta As New CadastroDLL.cContas
    Dim Empresa As New CadastroDLL.cEmpresa
    Dim Fornecedor As New CadastroDLL.cFornecedor
    Dim EntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Dim EntradaProdutoCabecalho As New CadastroDLL.cEntradaProdutoCabecalho
    Dim PlanoConta As New CadastroDLL.cPlanoConta
    Dim ValidaIE As New cValidaInscricaoEstadual

    ''' <summary>
    ''' Registers the form-level KeyDown handler after the designer controls exist, so the keys
    ''' TeclaFuncao handles can trigger OK and Exit.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf cadastro_fornecedor_KeyDown
    End Sub
	
    ''' <summary>
    ''' Marks that the form lost activation; Load checks this flag and, when it is set, skips the
    ''' initial button setup and only resets it to 0.
    ''' </summary>
    Private Sub cadastro_fornecedor_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagCadastro = 1
	End Sub
	
	''' <summary>
	''' Runs Finaliza when the form closes, so the closing audit entry and the gFormAberto reset
	''' happen however the form was closed.
	''' </summary>
	Private Sub cadastro_fornecedor_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub
	
    ''' <summary>
    ''' Fills the three lookup combos, picks the fuel-entry table for the delete check, and shows
    ''' the company's last supplier, or leaves only New and Exit enabled when it has none.
    ''' </summary>
    Private Sub cadastro_fornecedor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow

        Dim TextoSQL As String
        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")

        'Configura tabela de acordo com o usuário logado
        If gNomeUsuario = "L.M.C." Then
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel_LMC"
        Else
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel"
        End If

        cboConta.DataSource = Conta.MontaDS("SELECT Codigo, Nome FROM Contas ORDER BY Nome").Tables("Contas").DefaultView
        Me.cboConta.DisplayMember = "Nome"
        Me.cboConta.ValueMember = "Codigo"

        'Preenchendo Combobox de Conta Contábil
        TextoSQL = "SELECT Codigo, Nome FROM Plano_Conta WHERE LEN(Codigo) >= 5 Order By Nome"
        Me.cboContaContabil.DataSource = PlanoConta.MontaDS(TextoSQL).Tables("Plano_Conta").DefaultView
        Me.cboContaContabil.DisplayMember = "Nome"
        Me.cboContaContabil.ValueMember = "Codigo"

        Me.cboUnidadeFederacao.DataSource = Conectar.MontaDS("SELECT Codigo, Nome FROM UnidadeFederacao ORDER BY Nome").Tables(0).DefaultView
        Me.cboUnidadeFederacao.DisplayMember = "Nome"
        Me.cboUnidadeFederacao.ValueMember = "Codigo"

        'Controla o Acesso
        lExisteRegistros = False
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            If Fornecedor.LocalizarUltimo(gEmpresa) Then
                lExisteRegistros = True
                AtualizaTela()
                AtivaBotoes()
            Else
                cmd_novo.Enabled = True
                cmd_sair.Enabled = True
            End If
            cmd_novo.Focus()
        Else
            lFlagCadastro = 0
        End If
	End Sub
	
	''' <summary>
	''' Puts the form in browse mode: action buttons and record navigation on, OK and Cancel hidden,
	''' and the code box enabled again after an edit disabled it.
	''' </summary>
	Private Sub AtivaBotoes()
		cmd_novo.Enabled = True
		cmd_excluir.Enabled = True
		cmd_pesquisa.Enabled = True
		cmd_alterar.Enabled = True
		cmd_sair.Enabled = True
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		frm_move.Visible = True
        txt_codigo.Enabled = True
	End Sub
	
	''' <summary>
	''' Copies the edited controls into Fornecedor, removing display masks so phones and the ledger
	''' account are stored as plain digits, and sets lCodigo to the typed code, which cmd_ok_Click
	''' then uses as the key for Alterar and the reload.
	''' </summary>
	Private Sub AtualizaTabela()

        lCodigo = Val(Me.txt_codigo.Text)
        Fornecedor.Empresa = gEmpresa
        Fornecedor.Codigo = Val(Me.txt_codigo.Text)
        Fornecedor.Nome = Me.txt_nome.Text
        Fornecedor.Endereco = Me.txt_endereco.Text
        Fornecedor.Bairro = Me.txt_bairro.Text
        Fornecedor.Cidade = Me.txt_cidade.Text
        ' UF takes the combo's value (the UnidadeFederacao Codigo), not the shown name.
        Fornecedor.UF = Me.cboUnidadeFederacao.SelectedValue
        Fornecedor.CEP = msk_cep.defaultText
        Fornecedor.Telefone = fDesmascaraTelefone(Me.txt_fone.Text)
        Fornecedor.Telefone2 = fDesmascaraTelefone(Me.txt_fone2.Text)
        Fornecedor.Fax = fDesmascaraTelefone(Me.txt_fax.Text)
        Fornecedor.Vendedor = Me.txt_vendedor.Text
        Fornecedor.CGC = msk_cgc.defaultText
        Fornecedor.InscricaoEstadual = Me.txt_inscricao_estadual.Text
        Fornecedor.CodigoConta = Val(Me.cboConta.SelectedValue)
        Fornecedor.ContaContabil = fDesmascaraContaContabil(Me.txtContaContabil.Text)
        ' Rebuilds the current date and time from text, so fractions of a second are dropped;
        ' CDate reads that text with the current culture's date order.
        Fornecedor.DataAlteracao = CDate(Format(Now.Date, "dd/MM/yyyy") & " " & Format(System.DateTime.Now, "HH:mm:ss"))
        ' CheckState converts to the stored flag because Option Strict is Off: Checked gives a
        ' nonzero value, Unchecked gives 0.
        Fornecedor.Inativo = chbInativo.CheckState
	End Sub
	
	''' <summary>
	''' Copies Fornecedor into the controls, re-applying phone and ledger-account masks, and records
	''' its code in lCodigo; the data frame is then disabled so a shown record stays read-only until
	''' New or Alter enables it.
	''' </summary>
	Private Sub AtualizaTela()
        lCodigo = Fornecedor.Codigo
        Me.txt_codigo.Text = CStr(Fornecedor.Codigo)
        Me.txt_nome.Text = Fornecedor.Nome
        Me.txt_endereco.Text = Fornecedor.Endereco
        Me.txt_bairro.Text = Fornecedor.Bairro
        Me.txt_cidade.Text = Fornecedor.Cidade
        ' Clears the previous state selection before selecting the stored UF, so the combo is not
        ' left on the prior supplier's state.
        Me.cboUnidadeFederacao.SelectedIndex = -1
        Me.cboUnidadeFederacao.SelectedValue = Fornecedor.UF
        Me.msk_cep.defaultText = Fornecedor.CEP
        Me.txt_fone.Text = fMascaraTelefone(Fornecedor.Telefone)
        Me.txt_fone2.Text = fMascaraTelefone(Fornecedor.Telefone2)
        Me.txt_fax.Text = fMascaraTelefone(Fornecedor.Fax)
        Me.txt_vendedor.Text = Fornecedor.Vendedor
        Me.msk_cgc.defaultText = Fornecedor.CGC
        Me.txt_inscricao_estadual.Text = Fornecedor.InscricaoEstadual
        Me.cboConta.SelectedValue = Fornecedor.CodigoConta
        Me.txtContaContabil.Text = fMascaraContaContabil(Fornecedor.ContaContabil)
        ' The ledger account is shown twice, masked in the text box and selected in the combo, and
        ' the Leave handlers keep the two in step.
        Me.cboContaContabil.SelectedValue = Fornecedor.ContaContabil
        If Fornecedor.Inativo = True Then
            chbInativo.CheckState = CheckState.Checked
        Else
            chbInativo.CheckState = CheckState.Unchecked
        End If
        frm_dados.Enabled = False
	End Sub
	
    ''' <summary>
    ''' After a successful edit, offers to write the same field values to this supplier code in
    ''' every company from 1 up to the highest company code, skipping the current one. Example:
    ''' highest code 3 and gEmpresa 2 updates companies 1 and 3; a failure in one shows a message
    ''' and the loop goes on. The prompt defaults to No.
    ''' </summary>
    Private Sub AlteracaoMultiEmpresa()
        Dim lempresa As Short
        Dim lUltimaEmpresa As Short
        ' Nothing is asked unless a company exists whose code is above 1.
        If Empresa.LocalizarUltimo() Then
            lUltimaEmpresa = Empresa.Codigo
            If lUltimaEmpresa > 1 Then
                If MessageBox.Show("Deseja alterar este fornecedor nas outras empresas?", "Alteração Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                    For lempresa = 1 To lUltimaEmpresa
                        If lempresa <> gEmpresa Then
                            ' Fornecedor.Empresa is left on the last company touched; cmd_ok_Click
                            ' reloads the record with gEmpresa afterwards.
                            Me.Fornecedor.Empresa = lempresa
                            If Me.Fornecedor.Alterar(lempresa, Me.lCodigo) = False Then
                                MessageBox.Show("Não foi possível alterar na empresa=" & lempresa & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub

	''' <summary>
	''' Turns off every action and hides navigation, OK and Cancel; callers enable again only the
	''' controls their mode needs.
	''' </summary>
	Private Sub DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_excluir.Enabled = False
		cmd_pesquisa.Enabled = False
		cmd_alterar.Enabled = False
		cmd_sair.Enabled = False
		frm_move.Visible = False
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
	End Sub
	
    ''' <summary>
    ''' Deletes the supplier with code lCodigo in every other company from 1 to the highest company
    ''' code, after a prompt that defaults to Yes. It runs after LimpaTela, so it depends on lCodigo
    ''' still holding the code of the record that was shown.
    ''' </summary>
    Private Sub ExclusaoMultiEmpresa()
        Dim lempresa As Short
        Dim lUltimaEmpresa As Short

        If Empresa.LocalizarUltimo() Then
            lUltimaEmpresa = Empresa.Codigo
            If lUltimaEmpresa > 1 Then
                If MessageBox.Show("Deseja excluir este fornecedor nas outras empresas?", "Exclusão Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    For lempresa = 1 To lUltimaEmpresa
                        If lempresa <> gEmpresa Then
                            If Me.Fornecedor.Excluir(lempresa, Me.lCodigo) = False Then
                                MessageBox.Show("Não foi possível excluir na empresa=" & lempresa & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub
	
	''' <summary>
	''' Writes the closing audit entry and clears the global gFormAberto flag.
	''' </summary>
	Private Sub Finaliza()
		GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False
	End Sub
	
	''' <summary>
	''' Enters insert mode with only OK and Cancel usable and proposes the next code: 1 when the
	''' company has no suppliers, otherwise the last code plus one (last 57 gives 58). lCodigo is
	''' not changed here, so Cancel can still return to the record shown before.
	''' </summary>
	Private Sub Inclui()
		lOpcao = 1
		DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
        txt_codigo.Text = CStr(1)
        If Fornecedor.LocalizarUltimo(gEmpresa) Then
            txt_codigo.Text = CStr(Fornecedor.Codigo + 1)
        End If
	End Sub
	
    ''' <summary>
    ''' Inserts the just-saved supplier, with the same code and field values, into every other
    ''' company from 1 to the highest company code after a prompt that defaults to Yes; each failed
    ''' insert is reported and the loop continues.
    ''' </summary>
    Private Sub InclusaoMultiEmpresa()
        Dim lempresa As Short
        Dim lUltimaEmpresa As Short
        If Empresa.LocalizarUltimo() Then
            lUltimaEmpresa = Empresa.Codigo
            If lUltimaEmpresa > 1 Then
                If MessageBox.Show("Deseja cadastrar este fornecedor nas outras empresas?", "Inclusão Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    For lempresa = 1 To lUltimaEmpresa
                        If lempresa <> gEmpresa Then
                            Me.Fornecedor.Empresa = lempresa
                            If Me.Fornecedor.Incluir() = False Then
                                MessageBox.Show("Não foi possível incluir na empresa=" & lempresa & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub

	''' <summary>
	''' Empties every input so a new record starts blank; lCodigo is deliberately untouched.
	''' </summary>
	Private Sub LimpaTela()

        chbInativo.CheckState = CheckState.Unchecked
        Me.txt_codigo.Text = ""
        Me.txt_nome.Text = ""
        Me.txt_endereco.Text = ""
		Me.txt_bairro.Text = ""
		Me.txt_cidade.Text = ""
        Me.cboUnidadeFederacao.SelectedIndex = -1
        Me.msk_cep.defaultText = ""
        Me.txt_fone.Text = ""
		Me.txt_fone2.Text = ""
		Me.txt_fax.Text = ""
		Me.txt_vendedor.Text = ""
        Me.msk_cgc.defaultText = ""
        Me.txt_inscricao_estadual.Text = ""
        Me.cboConta.SelectedIndex = -1
        Me.txtContaContabil.Text = ""
        Me.cboContaContabil.SelectedValue = -1
        Me.cboContaContabil.SelectedValue = -1
	End Sub
	
	''' <summary>
	''' Checks the fields in a fixed order and stops at the first problem, focusing that control and
	''' returning 0; when all pass it returns -1, which is True where cmd_ok_Click tests it. For
	''' example, a phone of 12 digits once unmasked stops at the phone check, and the CNPJ and
	''' state-registration checks run only after the earlier fields pass.
	''' </summary>
	Function ValidaCampos() As Short
		ValidaCampos = 0
        If Me.txt_codigo.Text = "" Then
            MessageBox.Show("Informe o código do fornecedor.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_codigo.Focus()
        ElseIf Me.txt_nome.Text = "" Then
            MessageBox.Show("Informe o nome do fornecedor.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_nome.Focus()
        ElseIf Me.txt_endereco.Text = "" Then
            MessageBox.Show("Informe o endereço.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_endereco.Focus()
        ElseIf Me.txt_bairro.Text = "" Then
            MessageBox.Show("Informe o bairro.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_bairro.Focus()
        ElseIf Me.txt_cidade.Text = "" Then
            MessageBox.Show("Informe a cidade.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_cidade.Focus()
        ElseIf Me.cboUnidadeFederacao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Estado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboUnidadeFederacao.Focus()
        ElseIf Me.msk_cep.defaultText = "" Then
            MessageBox.Show("Informe o cep.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.msk_cep.Focus()
        ElseIf fDesmascaraTelefone(txt_fone.Text).Length > 11 Then
            MessageBox.Show("O telefone informado está passando de 11 números.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txt_fone.Focus()
        ElseIf fDesmascaraTelefone(txt_fone2.Text).Length > 11 Then
            MessageBox.Show("O telefone informado está passando de 11 números.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txt_fone2.Focus()
        ElseIf fDesmascaraTelefone(txt_fax.Text).Length > 11 Then
            MessageBox.Show("O telefone/fax informado está passando de 11 números.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txt_fax.Focus()
        ElseIf CalculaDigitoCNPJ(Me.msk_cgc.defaultText) = False Then
            Me.msk_cgc.Focus()
        ElseIf Me.cboConta.SelectedIndex = -1 Then
            MessageBox.Show("Informe a conta.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboConta.Focus()
        ElseIf Me.txtContaContabil.Text = "" Then
            MessageBox.Show("Informe a conta contábil.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtContaContabil.Focus()
        ElseIf ValidaIE.ChecaInscrE(Me.cboUnidadeFederacao.SelectedValue, Me.txt_inscricao_estadual.Text.Trim) = False Then
            MessageBox.Show("Inscrição Estadual Inválida.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txt_inscricao_estadual.Focus()
        Else
            ValidaCampos = -1
		End If
	End Function
	
    ''' <summary>
    ''' Enters edit mode (lOpcao 2), enabling the data frame but disabling the code box so lCodigo
    ''' keeps identifying the record being changed.
    ''' </summary>
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		GravaAuditoria(1, Me.Name, 3, "")
		lOpcao = 2
		DesativaBotoes()
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		frm_dados.Enabled = True
        txt_codigo.Enabled = False
        Me.txt_nome.Focus()
	End Sub
	
	''' <summary>
	''' Moves Fornecedor to the previous record; when there is none, the message is shown and focus
	''' moves to Next.
	''' </summary>
	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
		GravaAuditoria(1, Me.Name, 13, "")
		If Fornecedor.LocalizarAnterior() Then
			AtualizaTela()
		Else
			MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cmd_proximo.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Leaves insert or edit mode and reloads the record whose code is in lCodigo, discarding
	''' screen changes; if that code no longer exists in this company, only New and Exit are left
	''' enabled.
	''' </summary>
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		
		GravaAuditoria(1, Me.Name, 9, "")
		LimpaTela()
		lOpcao = 0
        If Fornecedor.LocalizarCodigo(gEmpresa, lCodigo) Then
            AtualizaTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If
	End Sub

    ''' <summary>
    ''' Refuses to delete a supplier that still has fuel-entry or product-entry invoices in this
    ''' company; otherwise, after a confirmation that defaults to No, deletes it here, offers to
    ''' delete it in the other companies and shows the company's last supplier, or leaves only New
    ''' and Exit when none remain.
    ''' </summary>
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        Dim e As Exception

        Try
            GravaAuditoria(1, Me.Name, 4, "")
            If Me.txt_codigo.Text <> "" Then
                ' Each invoice count is queried twice, once for the test and again for the message
                ' text.
                If EntradaCombustivel.ExisteNfFornecedor(gEmpresa, CInt(Me.txt_codigo.Text)) > 0 Then
                    MessageBox.Show("Este fornecedor tem " & EntradaCombustivel.ExisteNfFornecedor(gEmpresa, CInt(Me.txt_codigo.Text)).ToString & " NFe(s) de Entrada de Combustível." & Chr(13) & Chr(10) & "Para evitar problemas FISCAIS, não será permitido a exclusão.", "Exclusão de Fornecedor Não Permitida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf EntradaProdutoCabecalho.ExisteNfFornecedor(gEmpresa, CInt(Me.txt_codigo.Text)) > 0 Then
                    MessageBox.Show("Este fornecedor tem " & EntradaProdutoCabecalho.ExisteNfFornecedor(gEmpresa, CInt(Me.txt_codigo.Text)).ToString & " NFe(s) de Entrada." & Chr(13) & Chr(10) & "Para evitar problemas FISCAIS, não será permitido a exclusão.", "Exclusão de Fornecedor Não Permitida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                    GravaAuditoria(1, Me.Name, 10, "Cod:" & Me.txt_codigo.Text & " Nome:" & Me.txt_nome.Text)
                    ' CShort limits the code to the Short range; any exception in this handler is
                    ' caught below and shown with ErrorToString.
                    If Fornecedor.Excluir(gEmpresa, CShort(txt_codigo.Text)) Then
                        LimpaTela()
                        ExclusaoMultiEmpresa()
                        If Fornecedor.LocalizarUltimo(gEmpresa) Then
                            AtualizaTela()
                        Else
                            DesativaBotoes()
                            cmd_novo.Enabled = True
                            cmd_sair.Enabled = True
                            cmd_novo.Focus()
                        End If
                    Else
                        MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch e
            MessageBox.Show(ErrorToString(), "Erro ao Excluir Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Clears the screen and enters insert mode; when this company has no suppliers yet, offers to
	''' copy all suppliers from another company whose code the user types.
	''' </summary>
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		GravaAuditoria(1, Me.Name, 2, "")
		LimpaTela()
        Inclui()
        frm_dados.Enabled = True
        msk_cgc.Focus()
        'Verifica se não existe fornecedor cadastrado para gravar apartir de outra empresa
        If lExisteRegistros = False Then
            If MessageBox.Show("Esta empresa não tem fornecedor cadastrado." & vbLf & "Deseja cadastrar automático através de outra empresa como modelo?", "Cadastro Automático", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                Dim strEmpresa As String
                strEmpresa = InputBox("Informe o código da empresa de origem", "Informe a Empresa")

                ' A non-numeric answer, including an empty one from a cancelled InputBox, skips
                ' the copy and leaves the form in insert mode.
                If IsNumeric(strEmpresa) Then
                    If Fornecedor.IncluiDeOutraEmpresa(CShort(strEmpresa), gEmpresa) Then
                        lExisteRegistros = True
                        MessageBox.Show("Fornecedores transferidos com sucesso!", "Transferência OK!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If Fornecedor.LocalizarUltimo(gEmpresa) Then
                            ' AtualizaTela sets lCodigo to the last copied supplier, so the Cancel
                            ' call below finds it and returns the form to browse mode showing it.
                            Call AtualizaTela()
                        End If
                        Call Me.cmd_cancelar_Click(Me.cmd_cancelar, New System.EventArgs)
                    Else
                        MessageBox.Show("Fornecedores não foram transferidos!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
	End Sub
	
    ''' <summary>
    ''' Saves according to lOpcao: 1 inserts, 2 updates, then offers the multi-company copy and
    ''' reloads the saved record by lCodigo so the screen shows what was stored. Nothing happens
    ''' when ValidaCampos fails, and the form stays in its current mode.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        Try
            If ValidaCampos() Then
                ' Browse-mode buttons are restored before the save, so a failed Incluir or Alterar
                ' still leaves the form browsing.
                AtivaBotoes()
                If lOpcao = 1 Then 'Inclusão do Registro
                    AtualizaTabela()
                    GravaAuditoria(1, Me.Name, 10, "Cod:" & Me.txt_codigo.Text & " Nome:" & Me.txt_nome.Text)
                    If Fornecedor.Incluir() Then
                        lCodigo = txt_codigo.Text
                        InclusaoMultiEmpresa()
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lOpcao = 2 Then 'Alteração
                    ' The old name is logged from Fornecedor before AtualizaTabela overwrites it
                    ' with the edited values; swapping these lines would log the new name twice.
                    GravaAuditoria(1, Me.Name, 10, "De: Cod:" & Me.txt_codigo.Text & " Nome:" & Fornecedor.Nome)
                    GravaAuditoria(2, Me.Name, 10, "Para: Cod:" & Me.txt_codigo.Text & " Nome:" & Me.txt_nome.Text)
                    AtualizaTabela()
                    If Fornecedor.Alterar(gEmpresa, lCodigo) Then
                        AlteracaoMultiEmpresa()
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                ' lOpcao returns to 0 whatever the outcome, which also turns off the duplicate
                ' checks in the Leave handlers.
                lOpcao = 0
                If Fornecedor.LocalizarCodigo(gEmpresa, lCodigo) = True Then
                    lExisteRegistros = True
                    AtualizaTela()
                Else
                    LimpaTela()
                    MessageBox.Show("Não foi possível localizar o registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                cmd_novo.Focus()
            End If
        Catch e As Exception
            MessageBox.Show(ErrorToString(), "Erro ao Gravar Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Opens the supplier search modally; it returns its choice through the global gString, and
	''' RetiraGString(1) gives the first item, taken as the supplier code. An empty gString leaves
	''' the current record on screen.
	''' </summary>
	Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
		Dim formpesquisa As New consulta_fornecedor
		
		GravaAuditoria(1, Me.Name, 5, "")
        formpesquisa.ShowDialog()
		If Len(gString) > 0 Then
			lCodigo = CShort(RetiraGString(1))
            If Fornecedor.LocalizarCodigo(gEmpresa, lCodigo) Then
                AtualizaTela()
            End If
		End If
	End Sub
	
	''' <summary>
	''' Loads the first supplier and moves focus to Next; the message shows when LocalizarPrimeiro
	''' finds nothing.
	''' </summary>
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
		GravaAuditoria(1, Me.Name, 12, "")
		If Fornecedor.LocalizarPrimeiro() Then
			AtualizaTela()
			cmd_proximo.Focus()
		Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub
	
	''' <summary>
	''' Advances to the next supplier; at the end the message is shown and focus goes to Previous.
	''' </summary>
	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
		GravaAuditoria(1, Me.Name, 14, "")
		If Fornecedor.LocalizarProximo() Then
			AtualizaTela()
		Else
			MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cmd_anterior.Focus()
		End If
	End Sub
	
    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub
	
    ''' <summary>
    ''' Loads this company's last supplier and moves focus to Previous.
    ''' </summary>
    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        GravaAuditoria(1, Me.Name, 15, "")
        If Fornecedor.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            cmd_anterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
    End Sub

    ''' <summary>
    ''' In this and the following KeyPress handlers, Enter (13) moves focus to the next field and is
    ''' zeroed, and a zero code sets Handled so the key is discarded. The chain runs code, CNPJ,
    ''' state registration, name, address, district, city, state, CEP, phone, phone 2, fax, seller,
    ''' account, ledger-account text, ledger-account combo, OK.
    ''' </summary>
    Private Sub cboConta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboConta.KeyPress
        Dim Tecla As Short = Asc(e.KeyChar)
        If Tecla = 13 Then
            Tecla = 0
            Me.txtContaContabil.Focus()
        End If
        If Tecla = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboContaContabil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboContaContabil.KeyPress
        Dim Tecla As Short = Asc(e.KeyChar)
        If Tecla = 13 Then
            Tecla = 0
            Me.cmd_ok.Focus()
        End If
        If Tecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen ledger account into the text box in masked form, keeping the text box in
    ''' step with the combo.
    ''' </summary>
    Private Sub cboContaContabil_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboContaContabil.Leave
        If Me.cboContaContabil.SelectedIndex <> -1 Then
            Me.txtContaContabil.Text = fMascaraContaContabil(Me.cboContaContabil.SelectedValue)
        End If
    End Sub

    Private Sub cboUnidadeFederacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUnidadeFederacao.KeyPress
        Dim Tecla As Short = Asc(e.KeyChar)
        If Tecla = 13 Then
            Tecla = 0
            Me.msk_cep.Focus()
        End If
        If Tecla = 0 Then
            e.Handled = True
        End If
    End Sub

	''' <summary>
	''' The masked CNPJ box raises its own KeyPress event; setting keyAscii to 0 cancels the Enter
	''' key before focus moves.
	''' </summary>
	Private Sub msk_cgc_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cgc.KeyPressEvent
		If eventArgs.keyAscii = 13 Then
			eventArgs.keyAscii = 0
			Me.txt_inscricao_estadual.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Only while inserting: warns when this company already has a supplier with the same CNPJ and
	''' returns focus on No; Yes lets the duplicate be saved.
	''' </summary>
	Private Sub msk_cgc_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles msk_cgc.Leave
		'Verifica se o registro já existe.
        If lOpcao = 1 And Me.msk_cgc.defaultText <> "" Then
            If Fornecedor.LocalizarCNPJ(gEmpresa, Me.msk_cgc.defaultText) Then
                If MessageBox.Show("Já existe fornecedor cadastrado com este CNPJ." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Me.msk_cgc.Focus()
                End If
            End If
		End If
	End Sub
	
	Private Sub txt_bairro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_bairro.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.txt_cidade.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub msk_cep_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cep.KeyPressEvent
		If eventArgs.keyAscii = 13 Then
			eventArgs.keyAscii = 0
			Me.txt_fone.Focus()
		End If
	End Sub
	
	Private Sub txt_cidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cidade.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.cboUnidadeFederacao.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' The Enter check runs before ValidaInteiro, so Enter arrives there already as 0; after it,
	''' the key is discarded if its code is 0.
	''' </summary>
	Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.msk_cgc.Focus()
		End If
        Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_endereco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_endereco.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.txt_bairro.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' The fax box, like both phone boxes, shows plain digits while it has focus and the masked
	''' form after leaving; AtualizaTabela unmasks again before storing.
	''' </summary>
	Private Sub txt_fax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_fax.Enter
        Me.txt_fax.Text = fDesmascaraTelefone(Me.txt_fax.Text)
	End Sub
	
	Private Sub txt_fax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_fax.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.txt_vendedor.Focus()
		End If
        Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_fax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_fax.Leave
        Me.txt_fax.Text = fMascaraTelefone(Me.txt_fax.Text)
	End Sub
	
	Private Sub txt_fone_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_fone.Enter
		'Remove a máscara do fone, para alteração
        Me.txt_fone.Text = fDesmascaraTelefone(Me.txt_fone.Text)
	End Sub
	
	Private Sub txt_fone_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_fone.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.txt_fone2.Focus()
		End If
        Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_fone_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_fone.Leave
        Me.txt_fone.Text = fMascaraTelefone(Me.txt_fone.Text)
	End Sub
	
	Private Sub txt_fone2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_fone2.Enter
		'Remove a máscara do fone, para alteração
        Me.txt_fone2.Text = fDesmascaraTelefone(Me.txt_fone2.Text)
	End Sub
	
	Private Sub txt_fone2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_fone2.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.txt_fax.Focus()
		End If
        Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_fone2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_fone2.Leave
        Me.txt_fone2.Text = fMascaraTelefone(Me.txt_fone2.Text)
	End Sub
	
	Private Sub txt_inscricao_estadual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_inscricao_estadual.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.txt_nome.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.txt_endereco.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Only while inserting: warns about a supplier with the same name in this company; No returns
	''' focus to the name and Yes moves on to the address.
	''' </summary>
	Private Sub txt_nome_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_nome.Leave
		'Verifica se o registro já existe.
        If lOpcao = 1 And Me.txt_nome.Text <> "" Then
            If Fornecedor.LocalizarNome(gEmpresa, Me.txt_nome.Text) Then
                If MessageBox.Show("Já existe fornecedor cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    Me.txt_nome.Focus()
                Else
                    txt_endereco.Focus()
                End If
            End If
		End If
	End Sub
	
	Private Sub txt_vendedor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_vendedor.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			Me.cboConta.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

    ''' <summary>
    ''' Shows the ledger account unmasked for editing and selects it so typing replaces it; an empty
    ''' box is left as it is.
    ''' </summary>
    Private Sub txtContaContabil_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaContabil.Enter
        If Me.txtContaContabil.Text.Length > 0 Then
            Me.txtContaContabil.Text = fDesmascaraContaContabil(Me.txtContaContabil.Text)
        End If
        Me.txtContaContabil.SelectAll()
    End Sub

    Private Sub txtContaContabil_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContaContabil.KeyPress
        Dim Tecla As Short = Asc(e.KeyChar)
        If Tecla = 13 Then
            Tecla = 0
            Me.cboContaContabil.Focus()
        End If
        Call ValidaInteiro(Tecla)
        If Tecla = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates a typed ledger account on leaving: "0" clears both the text and the combo, and any
    ''' other value is masked, looked up in this company's chart of accounts and accepted into the
    ''' combo only when its code has at least 5 characters, as in the combo's own list. An unknown
    ''' or shorter code shows a message and keeps focus in the box, and a blank box is not checked.
    ''' </summary>
    Private Sub txtContaContabil_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaContabil.Leave
        If Me.txtContaContabil.Text.Trim <> "" Then
            If Me.txtContaContabil.Text = "0" Then
                Me.txtContaContabil.Text = ""
                Me.cboContaContabil.SelectedValue = -1
                Me.cboContaContabil.SelectedValue = -1
                Me.cboContaContabil.Focus()
                Exit Sub
            End If
            Me.txtContaContabil.Text = fMascaraContaContabil(Me.txtContaContabil.Text)
            If PlanoConta.LocalizarCodigo(gEmpresa, fDesmascaraContaContabil(Me.txtContaContabil.Text)) Then
                If PlanoConta.Codigo.Length >= 5 Then
                    Me.cboContaContabil.SelectedValue = fDesmascaraContaContabil(Me.txtContaContabil.Text)
                    Me.cboContaContabil.Focus()
                Else
                    MessageBox.Show("Conta não aceita.", "Conta Rejeitada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.txtContaContabil.Focus()
                End If
            Else
                MessageBox.Show("Conta não Cadastrada.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtContaContabil.Focus()
            End If
        End If
    End Sub

    Private Sub ImportaFornecedoresVelvoLor()
        Dim dLinha As String
        Dim dArquivo As String = "C:\Bradeza.Net\FornecedoresVelvoLor.TXT"
        Dim sr As System.IO.StreamReader
        Dim iCodFornec As Integer

        If System.IO.File.Exists(dArquivo) = False Then
            MessageBox.Show("Arquivo texto de clientes nao encontrado.", "Importacao abortada!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        sr = New System.IO.StreamReader(dArquivo, System.Text.Encoding.Default)

        Do While sr.Peek <> -1
            'Ler Linha
            dLinha = sr.ReadLine()
            iCodFornec = CLng(Mid(dLinha, 334, 4).Trim)
            Fornecedor.Empresa = gEmpresa
            Fornecedor.Codigo = iCodFornec
            Fornecedor.Nome = Mid(dLinha, 1, 40).Trim
            Fornecedor.Endereco = Mid(dLinha, 109, 40).Trim
            Fornecedor.Bairro = Mid(dLinha, 151, 30).Trim
            Fornecedor.Cidade = Mid(dLinha, 83, 20).Trim
            Fornecedor.UF = Mid(dLinha, 105, 2).Trim
            Fornecedor.CEP = Mid(dLinha, 183, 2) & Mid(dLinha, 186, 3) & Mid(dLinha, 190, 3)
            Fornecedor.Telefone = xDesmascaraTelefoneNH(Mid(dLinha, 195, 13).Trim)
            Fornecedor.Telefone2 = ""
            Fornecedor.Fax = ""
            Fornecedor.Vendedor = ""
            If Mid(dLinha, 244, 2) = Chr(32) & Chr(32) Then
                Fornecedor.CGC = ""
            Else
                Fornecedor.CGC = Mid(dLinha, 244, 2) & Mid(dLinha, 247, 3) & Mid(dLinha, 251, 3) & Mid(dLinha, 255, 4) & Mid(dLinha, 260, 2)
            End If
            Fornecedor.InscricaoEstadual = Mid(dLinha, 264, 12).Trim
            Fornecedor.CodigoConta = 1
            Fornecedor.ContaContabil = ""
            Fornecedor.DataAlteracao = CDate(Format(Now.Date, "dd/MM/yyyy") & " " & Format(System.DateTime.Now, "HH:mm:ss"))


            If Not Fornecedor.Incluir() Then
                MessageBox.Show("Não foi possível incluir este Cliente!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Loop
        sr.Close()
    End Sub

    ''' <summary>
    ''' Removes punctuation from a phone by fixed positions chosen by trimmed length, and returns
    ''' the text unchanged when every character is a digit or the length matches no case. Examples:
    ''' "123-4567" (8) gives "1234567", "1234-5678" (9) gives "12345678", "(12)3456-7890" (13) gives
    ''' "01234567890". Any non-digit, including a space, selects the positional path, and the
    ''' positions are taken from the untrimmed text.
    ''' </summary>
    Public Function xDesmascaraTelefoneNH(ByVal pTelefone As String) As String
        Dim lContador As Short
        Dim bExisteLetra As Boolean = False

        For lContador = 1 To pTelefone.Length
            If IsNumeric(Mid$(pTelefone, lContador, 1)) = False Then
                bExisteLetra = True
                Exit For
            End If
        Next lContador
        If Not bExisteLetra Then
            Return pTelefone
        Else
            If pTelefone.Trim.Length = 8 Then
                Return Mid(pTelefone, 1, 3) & Mid(pTelefone, 5, 4)
            ElseIf pTelefone.Trim.Length = 9 Then
                Return Mid(pTelefone, 1, 4) & Mid(pTelefone, 6, 4)
            ElseIf pTelefone.Trim.Length = 13 Then
                Return "0" & Mid(pTelefone, 2, 2) & Mid(pTelefone, 5, 4) & Mid(pTelefone, 10, 4)
            ElseIf pTelefone.Trim.Length = 14 Then
                Return Mid(pTelefone, 2, 3) & Mid(pTelefone, 7, 3) & Mid(pTelefone, 11, 4)
            ElseIf pTelefone.Trim.Length = 15 Then
                Return Mid(pTelefone, 2, 3) & Mid(pTelefone, 7, 4) & Mid(pTelefone, 12, 4)
            Else
                Return pTelefone
            End If
        End If
    End Function

    ''' <summary>
    ''' Forwards form key presses to TeclaFuncao together with the OK and Exit buttons it may
    ''' trigger.
    ''' </summary>
    Private Sub cadastro_fornecedor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
