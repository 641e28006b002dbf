' Maintains the current company's (gEmpresa) bank account records on a Windows Forms screen, using
' a CadastroDLL.cContaBancaria object as both the current record and the navigation cursor. The
' form switches between browse mode, with the navigation group and the New/Alter/Delete buttons,
' and edit mode, with OK/Cancel and an unlocked data group. lOpcao records the pending operation,
' and lConta keeps the code of the record last shown so that Cancel and OK can reload it. The New,
' Alter, Delete and Cancel handlers call GravaAuditoria before doing anything else.
Option Strict Off
Option Explicit On
Friend Class cadastro_conta_bancaria
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Deactivate sets this to 1. Load only positions on a record when it is still vbFalse (0), and
	''' otherwise resets it to vbFalse.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' Holds 1 while inserting, 2 while altering and 0 when idle. AtualizaTabela and the duplicate
	''' checks on the code and name fields branch on it.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Holds the code of the record on screen. AtualizaTela and a successful insert set it, and it
	''' is the key for Alterar and for reloading after OK or Cancel.
	''' </summary>
	Dim lConta As String
	
	''' <summary>
	''' Used only to fill the bank combo; ContaBancaria holds the record shown and the navigation
	''' position.
	''' </summary>
	Dim Banco As New CadastroDLL.cBanco
	Dim ContaBancaria As New CadastroDLL.cContaBancaria

    Private Sub cadastro_conta_bancaria_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub
	
    Private Sub cadastro_conta_bancaria_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    Private Sub cadastro_conta_bancaria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CentraForm(Me)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        ' The combo shows Nome and stores Codigo, so SelectedValue is a bank code wherever it is
        ' read or set. The binding has to happen before AtualizaTela assigns SelectedValue.
        CboBanco.DataSource = Banco.MontaDS("SELECT Codigo, Nome FROM Bancos ORDER BY Nome").Tables("Bancos").DefaultView
        CboBanco.DisplayMember = "Nome"
        CboBanco.ValueMember = "Codigo"

        ' On the first load, all buttons are disabled and the last record is shown if one exists.
        ' With no records, only New and Exit are enabled.
        If lFlagCadastro = vbFalse Then
            DesativaBotoes()

            If ContaBancaria.LocalizarUltimo((gEmpresa)) = vbTrue Then
                Call AtualizaTela()
                Call AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If

            btnNovo.Focus()
        Else
            lFlagCadastro = vbFalse
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub AtivaBotoes()

        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grpbMove.Visible = True
        txtCodigo.Enabled = True

    End Sub

    ''' <summary>
    ''' Codigo is copied only when inserting. On alter, the record keeps its key and Alterar finds
    ''' it through lConta.
    ''' </summary>
    Private Sub AtualizaTabela()
        If lOpcao = 1 Then ContaBancaria.Codigo = txtCodigo.Text
        ContaBancaria.Empresa = gEmpresa
        ContaBancaria.Nome = txtNome.Text
        ContaBancaria.Banco = cboBanco.SelectedValue
        ContaBancaria.Agencia = txtAgencia.Text
    End Sub
    ''' <summary>
    ''' Remembers the shown code in lConta and locks the data group, so fields are read-only in
    ''' browse mode.
    ''' </summary>
    Private Sub AtualizaTela()
        lConta = ContaBancaria.Codigo
        txtCodigo.Text = ContaBancaria.Codigo
        txtNome.Text = ContaBancaria.Nome
        CboBanco.SelectedValue = ContaBancaria.Banco
        txtAgencia.Text = ContaBancaria.Agencia
        GrpbDados.Enabled = False
    End Sub
    ''' <summary>
    ''' Callers re-enable only the buttons their state needs after this reset.
    ''' </summary>
    Private Sub DesativaBotoes()

        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        grpbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False

    End Sub

    Private Sub Finaliza()
        gFormAberto = vbFalse
    End Sub

    ''' <summary>
    ''' Sets insert mode and shows OK/Cancel. The data group is unlocked by btnNovo_Click, not here.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
    End Sub
    Private Sub LimpaTela()

        txtCodigo.Text = ""
        txtNome.Text = ""
        cboBanco.SelectedIndex = -1
        txtAgencia.Text = ""

    End Sub

    ''' <summary>
    ''' Checks the fields in order (code, name, bank, agency) and stops at the first empty one with
    ''' a message and focus. It returns vbTrue (-1) only when all four are filled, otherwise 0,
    ''' which btnOk_Click's If treats as False.
    ''' </summary>
    Function ValidaCampos() As Short

        ValidaCampos = 0

        If txtCodigo.Text = vbNullString Then
            MessageBox.Show("Informe código da conta bancária.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf txtNome.Text = vbNullString Then
            MessageBox.Show("Informe o nome da conta bancária.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        ElseIf cboBanco.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o banco.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboBanco.Focus()
        ElseIf txtAgencia.Text = vbNullString Then
            MessageBox.Show("Informe o nome da agência.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAgencia.Focus()
        Else
            ValidaCampos = vbTrue
        End If

    End Function

	Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
		
		Call GravaAuditoria(1, Me.Name, 3, "")
		
		lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        GrpbDados.Enabled = True
        ' The code is locked because an alter never writes Codigo; changing it here would have no
        ' effect on the stored key.
        txtCodigo.Enabled = False
        txtNome.Focus()

    End Sub
	
	''' <summary>
	''' Moves relative to ContaBancaria's current position. When the start is reached, focus goes to
	''' Next so the user can move the other way.
	''' </summary>
	Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
		If ContaBancaria.LocalizarAnterior() = vbTrue Then
			Call AtualizaTela
		Else
			MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnProximo.Focus()
		End If
	End Sub
	
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
		
		Call GravaAuditoria(1, Me.Name, 9, "")
		
		' Clears the fields and then reloads the record in lConta. If no record was shown before
		' New, the lookup fails and the form falls back to the New/Exit-only state.
		Call LimpaTela
		lOpcao = 0
		If ContaBancaria.LocalizarCodigo(gEmpresa, lConta) = vbTrue Then
			Call AtualizaTela
			Call AtivaBotoes
			btnAlterar.Focus()
		Else
			Call DesativaBotoes
			btnNovo.Enabled = True
			btnSair.Enabled = True
			btnNovo.Focus()
		End If
		
	End Sub
	
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        Call GravaAuditoria(1, Me.Name, 4, "")

        ' Deletion needs a code on screen and an explicit Yes, since No is the default button.
        ' Afterwards the last remaining record is shown, or only New/Exit are left if none remain.
        If txtCodigo.Text <> vbNullString Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                If ContaBancaria.Excluir((gEmpresa), txtCodigo.Text) = vbTrue Then
                    Call LimpaTela()
                    If ContaBancaria.LocalizarUltimo((gEmpresa)) = vbTrue Then
                        Call AtualizaTela()
                    Else
                        Call DesativaBotoes()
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
	
    Private Sub btnMaisBanco_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMaisBanco.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The bank dialog is modal. After it closes, the combo selects the code held in gBanco,
        ' and that selection only takes effect if the code is among the banks loaded in Load.
        Dim frmBanco As New cadastro_banco
        frmBanco.ShowDialog()
        txtAgencia.Focus()
        CboBanco.SelectedValue = gBanco
    End Sub

    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
	
		Call GravaAuditoria(1, Me.Name, 2, "")
		
        Call LimpaTela()
        Call Inclui()
        GrpbDados.Enabled = True
        txtCodigo.Focus()
    End Sub
	
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' Any runtime error in the save path jumps to TrataErro and shows a generic message.
        On Error GoTo TrataErro

        If ValidaCampos() Then

            ' The buttons are restored before saving, so the form returns to browse mode even if
            ' the insert or alter fails.
            Call AtivaBotoes()

            If lOpcao = 1 Then
                AtualizaTabela()
                If ContaBancaria.Incluir() = vbTrue Then
                    ' lConta changes only on a successful insert. After a failure, the reload
                    ' below shows the previously displayed record again.
                    lConta = txtCodigo.Text
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            ElseIf lOpcao = 2 Then
                AtualizaTabela()
                If ContaBancaria.Alterar((gEmpresa), lConta) = vbFalse Then
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

            ' Resets the mode and rereads the record from storage, so the screen shows what was
            ' actually saved and the fields are locked again. The lookup's result is not checked.
            lOpcao = 0
            ContaBancaria.LocalizarCodigo((gEmpresa), lConta)
            AtualizaTela()
            btnNovo.Focus()

        End If

        Exit Sub

TrataErro:
        MessageBox.Show("Não foi possível atualizar dados!", "Erro não identificado!", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
	
	Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
		If ContaBancaria.LocalizarPrimeiro() = vbTrue Then
			Call AtualizaTela
			btnProximo.Focus()
		Else
			MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
		If ContaBancaria.LocalizarProximo() = vbTrue Then
			Call AtualizaTela
		Else
			MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnAnterior.Focus()
		End If
	End Sub
	
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
	
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        If ContaBancaria.LocalizarUltimo((gEmpresa)) = vbTrue Then
            Call AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
	
    Private Sub cboBanco_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CboBanco.KeyPress
        ' Enter (13) moves focus along the chain code → name → bank → agency → OK. Zeroing
        ' KeyAscii sets Handled, which suppresses the keystroke.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Enter
                KeyAscii = 0
                txtAgencia.Focus()
        End Select
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtAgencia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAgencia.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Enter
                KeyAscii = 0
                btnOk.Focus()
        End Select
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Enter
                KeyAscii = 0
                txtNome.Focus()
        End Select
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtCodigo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.LostFocus
        ' Runs only while inserting, with a numeric code above 0, so "abc" (Val 0) is not checked.
        ' The lookup uses the normalised number: "007" is searched as "7".
        If lOpcao = 1 And Val(txtCodigo.Text) > 0 Then
            If ContaBancaria.LocalizarCodigo((gEmpresa), CStr(Val(txtCodigo.Text))) = vbTrue Then
                MessageBox.Show("Já existe conta bancária cadastrada com este código!" & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            End If
        End If
    End Sub

    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Enter
                KeyAscii = 0
                cboBanco.Focus()
        End Select
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        ' While inserting, a duplicate name only asks for confirmation. Answering No returns focus
        ' to the name, while Yes lets the duplicate through.
        If lOpcao = 1 And txtNome.Text <> vbNullString Then
            If ContaBancaria.LocalizarNome((gEmpresa), txtNome.Text) = vbTrue Then
                If MessageBox.Show("Já existe conta bancaria cadastrada com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if attached with AddHandler. It passes
    ''' the OK and Exit buttons to TeclaFuncao.
    ''' </summary>
    Private Sub cadastro_conta_bancaria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
