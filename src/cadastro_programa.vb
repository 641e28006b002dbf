' Edits records of programs through a single CadastroDLL.cPrograma object, which holds the current
' record and moves between stored records. Navigation and search buttons ask that object to locate
' a record, and AtualTela copies its properties onto the read-only fields. Novo and Alterar unlock
' the fields and show OK/Cancelar; OK validates, copies the fields back with AtualTabe and calls
' Incluir or Alterar. lOpcao (0 idle, 1 insert, 2 edit) and lNomeDisco, the disk name of the
' record last shown or saved, are shared by all these handlers.
Option Strict Off
Option Explicit On
Friend Class cadastro_programa
  Inherits System.Windows.Forms.Form
	Private lFlagCadastro As Short
	''' <summary>
	''' 0 when idle, 1 while inserting, 2 while editing; read by AtualTabe, cmd_ok_Click and
	''' txt_configuravel_Enter.
	''' </summary>
	Private lOpcao As Short
	''' <summary>
	''' Key of the current record: Alterar, cancel and OK all look the record up by this name.
	''' </summary>
	Private lNomeMenu As String
	Private lNomeDisco As String
	''' <summary>
	''' Filled from ProximoCodigo when inserting or from the loaded record; only copied back to the
	''' object in insert mode.
	''' </summary>
	Private lCodigo As Short
	
	Private Programa As New CadastroDLL.cPrograma
	
	Private Sub AtivaBotoes()
		
		' Puts the form back in browse mode; DesativaBotoes is its counterpart.
		cmd_novo.Enabled = True
		cmd_alterar.Enabled = True
		cmd_pesquisa.Enabled = True
		cmd_excluir.Enabled = True
		cmd_sair.Enabled = True
		
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		frm_move.Visible = True
		
	End Sub
	
	Private Sub AtualTabe()
		
		' On edit the object keeps the code of the loaded record, so only a new record gets the
		' reserved code.
		If lOpcao = 1 Then Programa.Codigo = lCodigo
		Programa.NomeparaMenu = txt_menu.Text
		Programa.NomeInterno = txt_interno.Text
		Programa.NomenoDisco = txt_disco.Text
		Programa.Observacao = txt_observacao.Text
		Programa.Tipo = cbo_tipo.Text
		Programa.Configuravel = txt_configuravel.Text
		
	End Sub
	
	Private Sub AtualTela()
		
		lNomeDisco = Programa.NomenoDisco
		lCodigo = Programa.Codigo
		
		txt_menu.Text = Programa.NomeparaMenu
		txt_interno.Text = Programa.NomeInterno
		txt_disco.Text = Programa.NomenoDisco
		txt_observacao.Text = Programa.Observacao
		
		' Selects each item in turn until its text equals the stored type; e.g. "GR" stops at
		' index 3, while an unknown type ends on "RE", fails the check below and leaves nothing
		' selected.
		Dim iCont As Short
		For iCont = 0 To cbo_tipo.Items.Count - 1
			cbo_tipo.SelectedIndex = iCont
			If cbo_tipo.Text = Programa.Tipo Then
				Exit For
			End If
		Next 
		If cbo_tipo.Text <> Programa.Tipo Then
			cbo_tipo.SelectedIndex = -1
		End If
		
		txt_configuravel.Text = Programa.Configuravel
		
		' Locks the fields so a displayed record cannot be typed over until Novo or Alterar
		' unlocks them.
		frm_dados.Enabled = False
		
	End Sub
	
	Private Sub DesativaBotoes()
		
		cmd_novo.Enabled = False
		cmd_alterar.Enabled = False
		cmd_pesquisa.Enabled = False
		cmd_excluir.Enabled = False
		cmd_sair.Enabled = False
		frm_move.Visible = False
		' OK and Cancelar are hidden here, so callers that start an insert or edit must show them
		' again afterwards.
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		
	End Sub
	
	Private Sub Finaliza()
		gFormAberto = False
	End Sub
	
	Private Sub Inclui()
		
		lOpcao = 1
		Call DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		
		' The code is reserved when the insert starts, before OK is pressed.
		lCodigo = Programa.ProximoCodigo()
		
	End Sub
	
	Private Sub cbo_tipo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo_tipo.Enter
		SendMessageLong(cbo_tipo.Handle.ToInt32, 335, -1, 0)
	End Sub
	
	Private Sub cbo_tipo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_tipo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Enter moves focus to the next field instead of being typed; setting Handled drops the
		' keystroke. The other KeyPress handlers chain menu, interno, disco, observação, tipo,
		' configurável and OK the same way.
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_configuravel.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		
		lOpcao = 2
		
		Call DesativaBotoes()
		
		' Alterar stays visible but disabled, while the other buttons are disabled by
		' DesativaBotoes.
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		frm_dados.Enabled = True
		
		txt_menu.Focus()
		
	End Sub
	
	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
		
		If Programa.LocalizarAnterior() Then
			Call AtualTela()
		Else
			MsgBox("Início de Arquivo.", MsgBoxStyle.Information, "Atenção!")
			cmd_proximo.Focus()
		End If
		
	End Sub
	
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		
		Call LimpaTela()
		
		lOpcao = 0
		
		' Reloads the record that was shown before the insert or edit. If none can be found, for
		' example when cancelling the first insert into an empty table, only Novo and Sair are
		' enabled.
		If Programa.LocalizarNomeDisco(lNomeDisco) Then
			Call AtualTela()
			Call AtivaBotoes()
			cmd_alterar.Focus()
		Else
			Call DesativaBotoes()
			cmd_novo.Enabled = True
			cmd_sair.Enabled = True
			cmd_novo.Focus()
		End If
		
	End Sub
	
	Private Sub LimpaTela()
		txt_menu.Text = ""
		txt_interno.Text = ""
		txt_disco.Text = ""
		txt_observacao.Text = ""
		cbo_tipo.SelectedIndex = -1
		txt_configuravel.Text = ""
	End Sub
	
	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
		
		' Only acts when a record has been loaded or saved; 6 is the Yes result of the MsgBox.
		If lNomeDisco <> "" Then
			If MsgBox("Deseja Realmente Excluir Este Registro?", 36 + vbDefaultButton2, "Exclusão de Registro!") = 6 Then
				' Deletes by the displayed disk name, which matches lNomeDisco because the fields
				' are locked while browsing.
				If Programa.Excluir(txt_disco.Text) Then
					Call LimpaTela()
					' After a delete, the last record is shown; if none remains, the form falls
					' back to the Novo/Sair-only state.
					If Programa.LocalizarUltimo() Then
						Call AtualTela()
					Else
						Call DesativaBotoes()
						cmd_novo.Enabled = True
						cmd_sair.Enabled = True
						cmd_novo.Focus()
					End If
				Else
					MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.Information, "Erro de Verificação!")
				End If
			End If
		End If
		
	End Sub
	
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		' Answering Yes keeps the shown values as a template for the new record; No clears them
		' first.
		If MessageBox.Show("Deseja aproveitar os dados?", "Aproveitamento de dados.", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
			LimpaTela()
		End If
		Inclui()
		frm_dados.Enabled = True
		txt_menu.Focus()
	End Sub
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		
		On Error GoTo ErroOK
		' If validation fails, the mode and unlocked fields stay as they were so the user can
		' correct them.
		If ValidaCampos() Then
			Call AtivaBotoes()
			If lOpcao = 1 Then
				Call AtualTabe()
				If Programa.Incluir() Then
					' lNomeDisco is only moved to the new name on success, so a failed insert
					' redisplays the previous record below.
					lNomeDisco = txt_disco.Text
				Else
					MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.Information, "Erro de Verificação!")
				End If
			Else
				If lOpcao = 2 Then
					Call AtualTabe()
					' The update is located by the old disk name, because the user may have
					' changed txt_disco.
					If Not Programa.Alterar(lNomeDisco) Then
						MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.Information, "Erro de Verificação!")
					Else
						lNomeDisco = txt_disco.Text
					End If
				End If
			End If
			lOpcao = 0
			' Reloading by name and calling AtualTela shows the stored values and locks the fields
			' again.
			Programa.LocalizarNomeDisco(lNomeDisco)
			Call AtualTela()
			cmd_novo.Focus()
		End If
		Exit Sub
ErroOK: 
		MsgBox(ErrorToString, MsgBoxStyle.OKOnly)
		
	End Sub
	
	''' <summary>
	''' Checks the fields in screen order, and the first empty or invalid one gets a message and
	''' focus. It returns a Short, so False becomes 0 and True becomes nonzero, which the If in
	''' cmd_ok_Click treats as true.
	''' </summary>
	Public Function ValidaCampos() As Short
		
		ValidaCampos = False
		
		If txt_menu.Text = "" Then
			MsgBox("Informe o nome p/ menu.", MsgBoxStyle.Information, "Atenção!")
			txt_menu.Focus()
		ElseIf txt_interno.Text = "" Then 
			MsgBox("Informe o nome interno.", MsgBoxStyle.Information, "Atenção!")
			txt_interno.Focus()
		ElseIf txt_disco.Text = "" Then 
			MsgBox("Informe o nome em disco.", MsgBoxStyle.Information, "Atenção!")
			txt_disco.Focus()
		ElseIf cbo_tipo.SelectedIndex = -1 Then 
			MsgBox("Informe o tipo do programa.", MsgBoxStyle.Information, "Atenção!")
			cbo_tipo.Focus()
		ElseIf (txt_configuravel.Text <> "S") And (txt_configuravel.Text <> "N") Then 
			MsgBox("Informe no quadro configurável 'Sim' ou 'não'.", MsgBoxStyle.Information, "Atenção!")
			txt_configuravel.Focus()
		Else
			ValidaCampos = True
		End If
		
	End Function
	
	Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
		
		Dim JanPrograma As New consulta_programa
		JanPrograma.ShowDialog()
		JanPrograma.Dispose()
		' After the modal query closes, a non-empty gString means a record was chosen, and the
		' value from RetiraGString(1) is used as the disk name to look up.
		If Len(gString) > 0 Then
			lNomeDisco = RetiraGString(1)
			If Programa.LocalizarNomeDisco(lNomeDisco) Then
				Call AtualTela()
			End If
		End If
		
	End Sub
	
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
		
		If Programa.LocalizarPrimeiro() Then
			Call AtualTela()
			' At the first record, focus goes to Próximo, the only useful direction;
			' cmd_ultimo_Click moves it to Anterior likewise.
			cmd_proximo.Focus()
		Else
			MsgBox("Não há registro.", MsgBoxStyle.Information, "Erro de Verificação!")
		End If
		
	End Sub
	
	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
		
		If Programa.LocalizarProximo() Then
			Call AtualTela()
		Else
			MsgBox("Fim de Arquivo.", MsgBoxStyle.Information, "Atenção!")
			cmd_anterior.Focus()
		End If
		
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Me.Close()
	End Sub
	
	Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
		If Programa.LocalizarUltimo() Then
			Call AtualTela()
			cmd_anterior.Focus()
		Else
			MsgBox("Não há registro.", MsgBoxStyle.Information, "Erro de Verificação!")
		End If
	End Sub
	
	Private Sub cadastro_programa_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		' Set to 1 each time the form loses activation; the constructor tests it.
		lFlagCadastro = 1
	End Sub
	
	Private Sub cadastro_programa_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Call Finaliza()
	End Sub
	
	Private Sub PreencheCboTipo()
		
		cbo_tipo.Items.Clear()
		cbo_tipo.Items.Add("CA")
		cbo_tipo.Items.Add("CO")
		cbo_tipo.Items.Add("ES")
		cbo_tipo.Items.Add("GR")
		cbo_tipo.Items.Add("MO")
		cbo_tipo.Items.Add("RE")
		
	End Sub
	
	Private Sub txt_configuravel_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_configuravel.Enter
		' Suggests "S" only for a new record whose field is still empty, so an edited record keeps
		' its value.
		If (lOpcao = 1) And (txt_configuravel.Text = "") Then txt_configuravel.Text = "S"
	End Sub
	
	Private Sub txt_configuravel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_configuravel.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cmd_ok.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_disco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_disco.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_observacao.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_interno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_interno.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_disco.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_menu_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_menu.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_interno.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_observacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_observacao.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cbo_tipo.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Public Sub New()
		MyBase.New()
		
		'Esta chamada é exigida pelo Windows Form Designer.
		InitializeComponent()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		Call CentraForm(Me)
		
		' The type list must be filled before AtualTela runs below, or no stored type could be
		' selected in the combo.
		Call PreencheCboTipo()
		
		If lFlagCadastro = 0 Then
			
			Call DesativaBotoes()
			
			' Opens on the last record; with an empty table only Novo and Sair stay enabled.
			If Programa.LocalizarUltimo() Then
				Call AtualTela()
				Call AtivaBotoes()
			Else
				cmd_novo.Enabled = True
				cmd_sair.Enabled = True
			End If
			
			cmd_novo.Focus()
		Else
			lFlagCadastro = 0
		End If
		
		' Form key presses go to TeclaFuncao together with the OK and Sair buttons.
		AddHandler MyBase.KeyDown, AddressOf cadastro_programa_KeyDown
	End Sub
	
	

	Private Sub cadastro_programa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		TeclaFuncao(e, cmd_ok, cmd_sair)
	End Sub
End Class
