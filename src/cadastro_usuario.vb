''' <summary>
''' Windows Forms screen for browsing, creating, editing and deleting user records through a
''' CadastroDLL.cUsuario object, with every action logged through GravaAuditoria under a numeric
''' code. Load fills the access-level combo and shows the record LocalizarUltimo lands on. Novo and
''' Alterar set lOpcao to 1 or 2 and swap the move buttons for Ok and Cancelar. Ok checks the screen
''' with ValidaCampos, copies it into Usuario with AtualTabe and calls Incluir or Alterar, then
''' reloads the record keyed by lCodigo through AtualTela. Because lookups such as the code and name
''' checks move Usuario's position, lCodigo is what lets Cancelar and Ok return to the record the
''' user was on.
''' </summary>
Friend Class cadastro_usuario
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 by Deactivate; Load only runs its record-loading branch while this is zero, and
	''' resets it to zero otherwise.
	''' </summary>
	Dim lFlagCadastro As Short
    ''' <summary>
    ''' 0 while browsing, 1 while inserting, 2 while editing; btnOk_Click and the Leave checks
    ''' branch on it.
    ''' </summary>
    Dim lOpcao As Short
	''' <summary>
	''' Code of the record last put on screen by AtualTela or just inserted; Alterar uses it as the
	''' key, and Cancelar and Ok relocate to it.
	''' </summary>
	Dim lCodigo As Short
	Dim Usuario As New CadastroDLL.cUsuario
	''' <summary>
	''' Used only to copy another user's menu onto a newly inserted user.
	''' </summary>
	Dim MMenu As New CadastroDLL.cMenu

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		AddHandler MyBase.KeyDown, AddressOf cadastro_usuario_KeyDown
	End Sub
	
	''' <summary>
	''' Audit code 1 marks the form opening.
	''' </summary>
	Private Sub cadastro_usuario_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		CentraForm(Me)
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")
		PreencheCboNivelAcesso()
		If lFlagCadastro = False Then
			DesativaBotoes()
			' An empty table leaves only Novo and Sair usable.
			If Usuario.LocalizarUltimo = True Then
				AtivaBotoes()
				AtualTela()
			Else
				btnNovo.Enabled = True
				btnSair.Enabled = True
			End If
			btnNovo.Focus()
		Else
			lFlagCadastro = False
		End If
	End Sub
	Private Sub cadastro_usuario_Deactivate(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagCadastro = 1
		
	End Sub
	Private Sub cadastro_usuario_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub
	''' <summary>
	''' Browse mode. grpbDados is not re-disabled here; AtualTela does that.
	''' </summary>
	Private Sub AtivaBotoes()
		btnNovo.Enabled = True
		btnExcluir.Enabled = True
		btnAlterar.Enabled = True
		btnSair.Enabled = True
		btnOk.Visible = False
		btnCancelar.Visible = False
		grpbMove.Visible = True
		txtCodigo.Enabled = True
	End Sub
	''' <summary>
	''' Each item's ItemData is the access level number, so the display order (1, 5, 2, 3, 4)
	''' differs from the numeric order. Index 3 holds level 3, index 1 holds level 5.
	''' </summary>
	Private Sub PreencheCboNivelAcesso()
		cboNivelAcesso.Items.Clear()
        cboNivelAcesso.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Desenvolvimento", 1))
        cboNivelAcesso.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Digitação      ", 5))
		cboNivelAcesso.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Diretoria      ", 2))
		cboNivelAcesso.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Gerência       ", 3))
		cboNivelAcesso.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("Operação       ", 4))
	End Sub
	''' <summary>
	''' Copies the screen into Usuario. The code is copied only when inserting, because in edit mode
	''' the code box is locked and Alterar receives lCodigo instead. Needs a selected combo item,
	''' which ValidaCampos guarantees.
	''' </summary>
	Private Sub AtualTabe()
		If lOpcao = 1 Then Usuario.Codigo = CShort(txtCodigo.Text)
		Usuario.Nome = txtNome.Text
		' CDate turns mask text such as "08:00" into a time value.
		Usuario.HoraEntrada = CDate(mskHoraEntrada.CtlText)
		Usuario.HoraSaida = CDate(mskHoraSaida.CtlText)
		If rbtAtivo.Checked = True Then
			Usuario.Situacao = "A"
		Else
			Usuario.Situacao = "I"
		End If
		Usuario.Senha = Kriptografa(txtSenha.Text)
		Usuario.TipoAcesso = CShort(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboNivelAcesso, cboNivelAcesso.SelectedIndex))
	End Sub
	
	''' <summary>
	''' Loads Usuario's current record into the controls and leaves grpbDados disabled, so the data
	''' is read-only until Alterar.
	''' </summary>
	Private Sub AtualTela()
		Dim lIndice As Short
		Dim lFlag As Boolean
		lFlag = True
		lCodigo = Usuario.Codigo
		txtCodigo.Text = CStr(Usuario.Codigo)
		txtNome.Text = Usuario.Nome
        mskHoraEntrada.defaultText = Microsoft.VisualBasic.Compatibility.VB6.Format(Usuario.HoraEntrada, "hh:mm")
        mskHoraSaida.defaultText = Microsoft.VisualBasic.Compatibility.VB6.Format(Usuario.HoraSaida, "hh:mm")
		If Usuario.Situacao = "A" Then
			rbtAtivo.Checked = True
		Else
			rbtInativo.Checked = True
		End If
		' SelectedIndex is set before the comparison, so a level matching no item leaves the last
		' item (Operação, level 4) selected. Level 3 stops at index 3.
		For lIndice = 0 To cboNivelAcesso.Items.Count - 1
			cboNivelAcesso.SelectedIndex = lIndice
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboNivelAcesso, lIndice) = Usuario.TipoAcesso Then
                Exit For
            End If
		Next 
		txtSenha.Text = DesKriptografa(Usuario.Senha)
		grpbDados.Enabled = False
		' Edit and delete stay enabled only when the record's level is not below gNivelAcesso.
		' With gNivelAcesso 2, a level-1 record gets both buttons disabled.
		If Usuario.TipoAcesso < gNivelAcesso Then lFlag = False
		btnAlterar.Enabled = lFlag
		btnExcluir.Enabled = lFlag
	End Sub
	
	''' <summary>
	''' Also hides Ok and Cancelar; callers re-enable or show only what their mode needs.
	''' </summary>
	Private Sub DesativaBotoes()
		btnNovo.Enabled = False
		btnExcluir.Enabled = False
		btnAlterar.Enabled = False
		btnSair.Enabled = False
		grpbMove.Visible = False
		btnOk.Visible = False
		btnCancelar.Visible = False
	End Sub
	
	''' <summary>
	''' Audit code 11 marks the close; gFormAberto is cleared here.
	''' </summary>
	Private Sub Finaliza()
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")
		gFormAberto = False
	End Sub
	
	''' <summary>
	''' Proposes the next code as the code of the record LocalizarUltimo lands on plus one. A last
	''' code of 17 gives 18, and an empty table gives 1. This moves Usuario's position.
	''' </summary>
	Private Sub Inclui()
        lOpcao = 1
		DesativaBotoes()
		btnNovo.Enabled = False
		btnOk.Visible = True
		btnCancelar.Visible = True
		txtCodigo.Text = CStr(1)
		If Usuario.LocalizarUltimo = True Then
			txtCodigo.Text = CStr(Usuario.Codigo + 1)
		End If
	End Sub
	
	Private Sub LimpaTela()
		txtCodigo.Text = ""
		txtNome.Text = ""
		' The "__:__" placeholder is exactly what ValidaCampos treats as an empty time.
		mskHoraEntrada.defaultText = "__:__"
		mskHoraSaida.defaultText = "__:__"
		rbtAtivo.Checked = True
		cboNivelAcesso.SelectedIndex = -1
		txtSenha.Text = ""
	End Sub
	
	''' <summary>
	''' Returns -1 when every check passes. Each failing check shows a message, focuses the field
	''' and exits before the return value is assigned, so the function yields the Short default of
	''' 0. Checks run in screen order and stop at the first failure.
	''' </summary>
	Public Function ValidaCampos() As Short
		Dim lRetorno As Short
		lRetorno = 0
		If Val(txtCodigo.Text) <= 0 Then
			MessageBox.Show("Informe o código do usuário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtCodigo.Focus()
			Exit Function
		End If
		If txtNome.Text = "" Then
			MessageBox.Show("Informe o nome do usuário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtNome.Focus()
			Exit Function
		End If
		' Positions 1, 2, 4 and 5 are the digits around the colon. "0_:30" fails on position 2.
		If Mid(mskHoraEntrada.defaultText, 1, 1) = "_" Or Mid(mskHoraEntrada.defaultText, 2, 1) = "_" Or Mid(mskHoraEntrada.defaultText, 4, 1) = "_" Or Mid(mskHoraEntrada.defaultText, 5, 1) = "_" Then
			MessageBox.Show("Informe a hora de entrada corretamento." & vbLf & "Exemplo 08:00", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			mskHoraEntrada.Focus()
			Exit Function
		End If
		If Mid(mskHoraSaida.defaultText, 1, 1) = "_" Or Mid(mskHoraSaida.defaultText, 2, 1) = "_" Or Mid(mskHoraSaida.defaultText, 4, 1) = "_" Or Mid(mskHoraSaida.defaultText, 5, 1) = "_" Then
			MessageBox.Show("Informe a hora de saida corretamento." & vbLf & "Exemplo 18:00", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			mskHoraSaida.Focus()
			Exit Function
		End If
		If cboNivelAcesso.SelectedIndex = -1 Then
			MessageBox.Show("Selecione o nível de acesso.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboNivelAcesso.Focus()
			Exit Function
		End If
		If txtSenha.Text = "" Then
			MessageBox.Show("Informe a senha do usuário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtSenha.Focus()
			Exit Function
		End If
		' Blocks assigning a level numerically below the logged-in user's gNivelAcesso. With
		' gNivelAcesso 3, levels 3, 4 and 5 are accepted, while 1 and 2 are refused.
		If Val(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboNivelAcesso, cboNivelAcesso.SelectedIndex)) < gNivelAcesso Then
			MessageBox.Show(CStr("O usuário logado: " & gNomeUsuario & vbNewLine & "Não tem privilégio alterar alguém para Nível de acesso: " & cboNivelAcesso.Text), "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboNivelAcesso.Focus()
			Exit Function
		End If
		lRetorno = -1
		ValidaCampos = lRetorno
	End Function
	
	''' <summary>
	''' Audit code 3. The code box is locked because Alterar saves under lCodigo, not the text in
	''' txtCodigo.
	''' </summary>
	Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 3, "")
		lOpcao = 2
		DesativaBotoes()
		btnAlterar.Visible = True
		btnAlterar.Enabled = False
		btnOk.Visible = True
		btnCancelar.Visible = True
		grpbDados.Enabled = True
		txtCodigo.Enabled = False
		txtNome.Focus()
	End Sub
	
	''' <summary>
	''' At the first record LocalizarAnterior returns False, and focus moves to Próximo.
	''' </summary>
	Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 13, "")
		If Usuario.LocalizarAnterior = True Then
			AtualTela()
		Else
			MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnProximo.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Returns to the record the user left. Inclui and the Leave checks may have moved Usuario, so
	''' it relocates by lCodigo. If that code is not found, only Novo and Sair are left enabled.
	''' </summary>
	Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 9, "")
		LimpaTela()
		lOpcao = 0
		If Usuario.LocalizarCodigo(lCodigo) = True Then
			AtualTela()
			AtivaBotoes()
			btnAlterar.Focus()
		Else
			DesativaBotoes()
			btnNovo.Enabled = True
			btnSair.Enabled = True
			btnNovo.Focus()
		End If
	End Sub
	
	Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 4, "")
        If Val(txtCodigo.Text) > 0 Then
            ' Button2 makes No the default answer.
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 10, "Código:" & txtCodigo.Text & " Usuário:" & txtNome.Text)
                ' After a delete the screen shows the record LocalizarUltimo lands on, or falls
                ' back to Novo/Sair when none is left.
                If Usuario.Excluir(CShort(txtCodigo.Text)) Then
                    LimpaTela()
                    If Usuario.LocalizarUltimo = True Then
                        AtualTela()
                    Else
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub
	Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 2, "")
		LimpaTela()
		Inclui()
		grpbDados.Enabled = True
		txtNome.Focus()
    End Sub

	''' <summary>
	''' Exit Sub on a failed validation still runs Finally, but lOpcao is still 1 or 2, so nothing
	''' is reloaded and the form stays in its editing state.
	''' </summary>
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
		Dim lcMsg As String
		Dim lcSenha As String
		Try
			If ValidaCampos = 0 Then Exit Sub
			' Browse buttons are restored before saving. An exception in the save path sends
			' control to Catch, which hides them again.
			AtivaBotoes()
			If lOpcao = 1 Then
				AtualTabe()
                ' A new user always gets today as the password-change date.
                Usuario.DataAlteracaoSenha = Now.Date
				If Usuario.Incluir = True Then
                    sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 10, "Código:" & txtCodigo.Text & " Usuário:" & txtNome.Text)
                    ' Makes Finally display the new record instead of the one shown before Novo.
                    lCodigo = CShort(Val(txtCodigo.Text))
					If MessageBox.Show("Deseja criar o Menu automaticamente através de outro usuário como modelo?", "Cadastro Automático", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
						' Any non-numeric reply, including the empty string returned when the box
						' is cancelled, skips the menu copy.
						lcMsg = InputBox("Informe o código do usuário de origem", "Informe o Usuário")
						If IsNumeric(lcMsg) Then
							If MMenu.CriaMenuUsuario(CShort(Val(lcMsg)), CShort(Val(txtCodigo.Text))) = False Then MessageBox.Show("Não foi possível criar automaticamente o menu deste usuário!", "Erro de Processamento!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
						End If
					End If
				Else
					MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			ElseIf lOpcao = 2 Then
                ' The new password is encrypted and compared with Usuario.Senha before AtualTabe
                ' overwrites it. For the same reason, the "De" audit line reads Usuario's old
                ' values first.
                lcSenha = Kriptografa(Me.txtSenha.Text)
                sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 10, "De: Cód:" & Usuario.Codigo & "-" & Usuario.Nome & " Niv:" & Usuario.TipoAcesso)
                sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 10, "Para: Cód:" & txtCodigo.Text & "-" & txtNome.Text & " Niv:" & Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboNivelAcesso, cboNivelAcesso.SelectedIndex))
                If Usuario.Senha <> lcSenha Then
                    sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 10, "Senha Mudada. Cód:" & txtCodigo.Text & "-" & txtNome.Text & " Niv:" & Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cboNivelAcesso, cboNivelAcesso.SelectedIndex))
                    Usuario.DataAlteracaoSenha = Now.Date
                End If
				AtualTabe()
				If Usuario.Alterar(lCodigo) = False Then
					MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			End If
			' Reached after Incluir or Alterar returns, even when one returns False. An exception
			' skips this line, which keeps lOpcao non-zero, so Finally leaves the form in editing
			' mode with Ok and Cancelar for another try.
			lOpcao = 0
		Catch 
			MessageBox.Show(ErrorToString, "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			DesativaBotoes()
			btnOk.Visible = True
			btnCancelar.Visible = True
			If lOpcao = 2 Then txtCodigo.Enabled = False
		Finally
			' After a save attempt, reloads lCodigo so the screen matches what is actually stored.
			If lOpcao = 0 Then
				If Usuario.LocalizarCodigo(lCodigo) Then
					AtualTela()
				Else
					LimpaTela()
					MessageBox.Show("Não foi possível localizar o registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
				btnNovo.Focus()
			End If
		End Try
	End Sub
	
	''' <summary>
	''' Navigation buttons log audit codes 12 to 15 (first, previous, next, last).
	''' </summary>
	Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 12, "")
		If Usuario.LocalizarPrimeiro = True Then
			AtualTela()
			btnProximo.Focus()
		Else
			MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 14, "")
		If Usuario.LocalizarProximo = True Then
			AtualTela()
		Else
			MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnAnterior.Focus()
		End If
	End Sub
	
	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
		Me.Close()
	End Sub
	
	Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 15, "")
		If Usuario.LocalizarUltimo = True Then
			AtualTela()
			btnAnterior.Focus()
		Else
			MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	''' <summary>
	''' Enter moves focus to the next field. Zeroing KeyAscii and setting Handled keeps the Enter
	''' key from reaching the control.
	''' </summary>
	Private Sub cboNivelAcesso_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboNivelAcesso.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtSenha.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	
	''' <summary>
	''' In the MaskEdBox event, setting keyAscii to 0 is what swallows the Enter key.
	''' </summary>
	Private Sub mskHoraEntrada_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles mskHoraEntrada.KeyPressEvent
		If eventArgs.keyAscii = 13 Then
			eventArgs.keyAscii = 0
			mskHoraSaida.Focus()
		End If
	End Sub
	
	Private Sub mskHoraSaida_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles mskHoraSaida.KeyPressEvent
		If eventArgs.keyAscii = 13 Then
			eventArgs.keyAscii = 0
			rbtAtivo.Focus()
		End If
	End Sub
	
	Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
		txtCodigo.SelectAll()
	End Sub
	
	''' <summary>
	''' Handled is set whenever KeyAscii ends at 0, whether Enter zeroed it or ValidaInteiro did.
	''' </summary>
	Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtNome.Focus()
		End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
		' The check only runs while inserting. Skipping values above Short.MaxValue keeps CShort
		' from overflowing, so "40000" is not looked up.
		If lOpcao = 1 And txtCodigo.Text <> "" AndAlso Val(txtCodigo.Text) <= Short.MaxValue Then
			' A duplicate code sends focus back to the box. This lookup also moves Usuario's
			' position.
			If Usuario.LocalizarCodigo(CShort(txtCodigo.Text)) = True Then
				MessageBox.Show("Já usuário cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtCodigo.Focus()
			End If
		End If
	End Sub
    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            mskHoraEntrada.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' A duplicate name only warns. Yes keeps the name, and No returns focus to the box.
    ''' </summary>
    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        If lOpcao = 1 And txtNome.Text <> "" Then
            If Usuario.LocalizarNome(txtNome.Text) = True Then
                If MessageBox.Show("Já existe usuário cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub
	Private Sub txtSenha_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSenha.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			btnOk.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Enter on either status option moves focus on to the access-level combo.
	''' </summary>
	Private Sub rbtAtivo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbtAtivo.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboNivelAcesso.Focus()
		End If
	End Sub
	
	Private Sub rbtInativo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbtInativo.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboNivelAcesso.Focus()
		End If
	End Sub

    ''' <summary>
    ''' Hands every KeyDown to TeclaFuncao together with the Ok and Sair buttons.
    ''' </summary>
    Private Sub cadastro_usuario_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
