' Event handlers for a form that enters, edits and browses supply notes: they check the fields,
' save the note through MovNotaAbastecimento, post matching cash entries and write audit records.
' The field lOpcao selects the mode: 1 for a new note and 2 for an edit. It is set to 0 after
' btnOk_Click completes, and several handlers act only while it is above 0. The fields lCliente,
' lDataAbastecimento, lNota, lOrdem, lCodigoProduto and lPeriodo hold the key of the current
' record, and saving, searching and navigating reload the screen from that key through
' AtualizaTela and AtualizaDataGrid. Enter-key and Leave handlers chain focus from client to
' conveniado, note number, product and quantity, filling related fields along the way.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Class mov_nota_abastecimento
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Receives focus from the next and last navigation handlers, so the user can step back from
	''' the end of the records.
	''' </summary>
	Public WithEvents btnAnterior As System.Windows.Forms.Button
	
	''' <summary>
	''' Saves the screen according to lOpcao, reloads the saved record by its key fields and then
	''' readies the form for the next entry. An exception is shown in a message box, and steps
	''' already completed before it are not undone here.
	''' </summary>
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
		Try
			
			' When the client code box is empty but the combo has a selection, the box is filled
			' from the combo before the fields are checked.
			If txt_cliente.text = "" And Val(cboCliente.selectedvalue) > 0 Then
				txt_cliente.Text = cboCliente.selectedvalue
			End If
			
			If ValidaCampos Then
				
				If VerificaLiberacaoDigitacao2 Then
					
					Call AtivaBotoes()
					' gString is how the search dialog returns a chosen record (see
					' btnPesquisa_Click), so it is cleared when a save starts.
					gString = ""
					
					If lOpcao = 1 Then
						
						' The normal cash entry is posted before the note is written. The number
						' held in lNumeroMovimentoCaixa is copied onto the note to link the two. A
						' failed cash post only shows a message, and the note is still saved.
						Call AtualizaTabela()
						If Not IncluiMovimentoCaixa("Normal") Then
							MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
						End If
						MovNotaAbastecimento.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
						
						' Audit detail built from the values now on screen.
						Call GravaAuditoria(1, Me.Name, 10, "Cli:" & cboCliente.selectedvalue & " Dt:" & txtDataAbastecimento.Text & " Nt:" & txt_numero_nota.Text & " Prod:" & cboProduto.selectedvalue & " Per:" & cbo_periodo.Text & " Vlr:" & txt_valor_total.Text)
						'Inclusão
						If MovNotaAbastecimento.Incluir Then
							' The note counter advances only when the saved number differs from
							' lNota. For example, with lNota at 120, saving note 121 calls
							' GravaProximoNumeroNota, while saving as 120 does not.
							If CInt(txt_numero_nota.Text) <> lNota Then
								Call GravaProximoNumeroNota()
							End If
							
							' A positive unit discount posts an extra Desconto cash entry and a
							' negative one an Acrescimo entry; zero posts neither. These run after
							' the note is written, so a failure leaves the note saved with only a
							' message shown.
							If MovNotaAbastecimento.ValorDescontoUnitario > 0 Then
								If Not IncluiMovimentoCaixa("Desconto") Then
									MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
								End If
							ElseIf MovNotaAbastecimento.ValorDescontoUnitario < 0 Then
								If Not IncluiMovimentoCaixa("Acrescimo") Then
									MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
								End If
							End If
							
							' A note with a non-empty Historico also calls
							' BaixaAbastecimento(True).
							If MovNotaAbastecimento.Historico <> "" Then
								Call BaixaAbastecimento(True)
							End If
							
							' The key fields are refreshed from the screen so that the reload
							' below finds the note just inserted. lGravados is set to 1 only after
							' a successful insert.
							lDataAbastecimento = CDate(txtDataAbastecimento.Text)
							lPeriodo = CStr(Val(Me.cbo_periodo.Text))
							lNota = CInt(txt_numero_nota.Text)
							lOrdem = CShort(Val(txtOrdem.Text))
							lCliente = cboCliente.selectedvalue
							lCodigoProduto = cboProduto.selectedvalue
							lTipoMovimento = CStr(Val(Me.cbo_tipo_movimento.Text))
							lNumeroMovimentoCaixa = MovCaixaPista.NumeroMovimento
							lGravados = 1
						Else
							MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
						End If
						
					ElseIf lOpcao = 2 Then
						
						' Edit path. The cash entries of the old note are removed first, so the
						' repost below does not leave duplicates. Both are undone when the note
						' itself cannot be changed.
						Conectar.IniciaTransacao()
						Call LoopExcluiMovimentoCaixa()
						
						Call AtualizaTabela()
						If Not IncluiMovimentoCaixa("Normal") Then
							MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
						End If
						MovNotaAbastecimento.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
						
						' The "De" entry takes the old values from the key fields and
						' lValorAnterior, and the "Para" entry takes the new ones from the screen,
						' giving a before/after pair.
						Call GravaAuditoria(1, Me.Name, 10, "De: Cli:" & CStr(lCliente) & " Dt:" & CStr(lDataAbastecimento) & " Nt:" & CStr(lNota) & " Prod:" & CStr(lCodigoProduto) & " Per:" & lPeriodo & " Vlr:" & Format(lValorAnterior, "###,###,##0.00"))
						Call GravaAuditoria(2, Me.Name, 10, "Para: Cli:" & cboCliente.selectedvalue & " Dt:" & txtDataAbastecimento.Text & " Nt:" & txt_numero_nota.Text & " Prod:" & cboProduto.selectedvalue & " Per:" & cbo_periodo.Text & " Vlr:" & txt_valor_total.Text)
						' Alterar receives the old key, still held in the key fields, to locate
						' the row; the new values come from the screen. The commit happens before
						' the discount or surcharge entries are posted, so those are outside the
						' transaction.
						If MovNotaAbastecimento.Alterar(gEmpresa, lCliente, lDataAbastecimento, lNota, lOrdem, lCodigoProduto, lPeriodo) Then
							Conectar.ConfirmaTransacao()
							
							If MovNotaAbastecimento.ValorDescontoUnitario > 0 Then
								If Not IncluiMovimentoCaixa("Desconto") Then
									MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
								End If
							ElseIf MovNotaAbastecimento.ValorDescontoUnitario < 0 Then
								If Not IncluiMovimentoCaixa("Acrescimo") Then
									MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
								End If
							End If
							
							lDataAbastecimento = CDate(txtDataAbastecimento.Text)
							lPeriodo = CStr(Val(Me.cbo_periodo.Text))
							lNota = CInt(txt_numero_nota.Text)
							lOrdem = CShort(Val(txtOrdem.Text))
							lCliente = cboCliente.selectedvalue
							lCodigoProduto = cboProduto.selectedvalue
							' Here the movement type is taken from the selected item's data.
							lTipoMovimento = CStr(VB6.GetItemData(cbo_tipo_movimento, cbo_tipo_movimento.SelectedIndex))
							lNumeroMovimentoCaixa = MovCaixaPista.NumeroMovimento
							
						Else
							Conectar.DesfazTransacao()
							MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
						End If
						
						' A positive lCxPeriodo closes the form after the edit attempt, skipping
						' the reload and the focus handling, whether or not Alterar succeeded.
						If CDbl(lCxPeriodo) > 0 Then
							btnSair_Click(btnSair, New System.EventArgs())
							Exit Sub
						End If
					End If
					
					' Reloads by the key fields. After a failed insert they still hold the
					' previous record's key, so that record is shown instead.
					If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, lCliente, lDataAbastecimento, lNota, lOrdem, lCodigoProduto, lPeriodo) Then
						Call AtualizaTela()
						Call AtualizaDataGrid()
					Else
						LimpaTela()
						MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					End If
					
					' After an insert, lOpcao is set to 0 before btnNovo_Click starts a fresh
					' entry. Focus then goes to the client code when gCaixaUnificado is set, and
					' to the conveniado code when the client code is 26, the later check winning.
					If lOpcao = 1 Then
						lOpcao = 0
						btnNovo_Click(btnNovo, New System.EventArgs())
						If gCaixaUnificado Then
							txt_cliente.Focus()
						End If
						If Val(txt_cliente.Text) = 26 Then
							txt_cliente_conveniado.Focus()
						End If
					Else
						lOpcao = 0
						btnAlterar.Focus()
					End If
					
				End If
				
			End If
			
		Catch ex As Exception
			MessageBox.Show(ErrorToString(), "Erro: btnOK!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
		End Try
	End Sub
	
	Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
		' The dialog is shown modally. A choice comes back in gString as six parts read by
		' RetiraGString in the order date, period, note, client, product, order. An empty gString
		' leaves the screen as it was.
		Dim ConsultaNotaAbastecimento As New consulta_nota_abastecimento
		
		' Each navigation handler writes an audit entry with its own code (5 search, 12 first, 14
		' next, 15 last) and no detail.
		Call GravaAuditoria(1, Me.Name, 5, "")
		
		ConsultaNotaAbastecimento.ShowDialog()
		If Len(gString) > 0 Then
			lDataAbastecimento = CDate(RetiraGString(1))
			lPeriodo = RetiraGString(2)
			lNota = CInt(RetiraGString(3))
			lCliente = CInt(RetiraGString(4))
			lCodigoProduto = CInt(RetiraGString(5))
			lOrdem = CShort(CInt(RetiraGString(6)))
			
			If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, lCliente, lDataAbastecimento, lNota, lOrdem, lCodigoProduto, lPeriodo) Then
				Call AtualizaTela()
				Call AtualizaDataGrid()
			End If
		End If
	End Sub
	
	Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
		Call GravaAuditoria(1, Me.Name, 12, "")
		
		' When no record is found, the screen is cleared before the message.
		If MovNotaAbastecimento.LocalizarPrimeiro Then
			Call AtualizaTela()
			Call AtualizaDataGrid()
			btnProximo.Focus()
		Else
			Call LimpaTela()
			MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
		Call GravaAuditoria(1, Me.Name, 14, "")
		
		' At the end of the records the current record stays on screen and focus moves to
		' btnAnterior.
		If MovNotaAbastecimento.LocalizarProximo Then
			Call AtualizaTela()
			Call AtualizaDataGrid()
		Else
			MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnAnterior.Focus()
		End If
	End Sub
	
	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
		Me.Close()
	End Sub
	
	Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
		Call GravaAuditoria(1, Me.Name, 15, "")
		
		' Unlike btnPrimeiro_Click, an empty result leaves the screen untouched.
		If MovNotaAbastecimento.LocalizarUltimo(gEmpresa) Then
			Call AtualizaTela()
			Call AtualizaDataGrid()
			btnAnterior.Focus()
		Else
			MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	Private Sub cboIlha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIlha.KeyPress
		' Enter is swallowed by setting KeyAscii to 0, then marking the event handled, and focus
		' jumps to the client code box. Other keys pass through. The other KeyPress handlers use
		' the same pattern.
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_cliente.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub cbo_periodo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo_periodo.Enter
		' On entry, sends the same window message through SendMessageLong to the combo's handle as
		' cbo_tipo_movimento_Enter does.
		Call SendMessageLong(Me.cbo_periodo.Handle.ToInt32, &H14F&, -1, 0)
	End Sub
	
	Private Sub cbo_periodo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_periodo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		'pressionado Enter
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter is turned into a Tab, so focus follows the tab order.
			System.Windows.Forms.SendKeys.Send("{Tab}")
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub cbo_tipo_movimento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo_tipo_movimento.Enter
		Call SendMessageLong(Me.cbo_tipo_movimento.Handle.ToInt32, &H14F&, -1, 0)
	End Sub
	
	Private Sub cboProduto_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboProduto.Leave
		
		' Acts only for a new note. A typed name with no list match is looked up by name and
		' selected. A selected product then fills the code box, passes the fuel and duplicate
		' checks and gets its unit price before focus moves to quantity.
		If lOpcao = 1 Then
			If cboProduto.selectedIndex = -1 And cboProduto.Text <> "" Then
				If Produto.LocalizarNome(cboProduto.Text) Then
					cboProduto.selectedvalue = Produto.Codigo
				End If
			End If
			If cboProduto.selectedIndex <> -1 Then
				
				txt_produto.Text = cboProduto.selectedvalue
				
				If Produto.LocalizarCodigo(CInt(txt_produto.Text)) Then
					
					'Enviar Combustível apenas com ativação de bico da tabela movimento_caixa_pista
					If Produto.CodigoGrupo = 4 And (lBloqueiaCombustivel = True) And lAutomacaoBico = 0 Then
						MessageBox.Show("Combustível somente será aceito escolhendo da Automação de Bomba.", "Produto Incompatível!", MessageBoxButtons.OK, MessageBoxIcon.Information)
						
						txt_produto.Text = ""
						cboProduto.selectedIndex = -1
						cboProduto.Text = ""
						txt_produto.Focus()
						Exit Sub
					End If
					
					' The duplicate check runs once the product is known. On a match focus returns
					' to the combo and no price is filled.
					If ExisteNotaAbastecimento Then
						MessageBox.Show("Nota de abastecimento existente.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
						cboProduto.Focus()
						Exit Sub
					End If
					
					If Estoque.LocalizarCodigo(gEmpresa, CInt(txt_produto.Text)) Then
						' The company's stock price is used unless it is 0, in which case the
						' product's own price is used. Both are shown with four decimals; for
						' example, 1234.5 becomes 1,234.5000 under comma grouping.
						If Estoque.PrecoVenda <> 0 Then
							txt_valor_unitario.Text = VB6.Format(Estoque.PrecoVenda, "###,##0.0000")
						Else
							txt_valor_unitario.Text = VB6.Format(Produto.PrecoVenda, "###,##0.0000")
						End If
					Else
						' Without a stock row the price is cleared and focus goes to the price box
						' for manual entry.
						MsgBox("Estoque não cadastrado.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly + MsgBoxStyle.ApplicationModal, "Erro de Verificação!")
						txt_valor_unitario.Text = ""
						txt_valor_unitario.Focus()
						Exit Sub
					End If
				End If
				txt_quantidade.Focus()
			End If
		End If
	End Sub
	
	Private Sub cbo_tipo_movimento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_tipo_movimento.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		'pressionado Enter
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboIlha.Focus()
		End If
		'não deixa digitar
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub cboClienteConveniado_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClienteConveniado.Enter
		' Setting lVezes to 0 here lets the Leave handler run its lookup again.
		If lOpcao > 0 Then
			lVezes = 0
		End If
	End Sub
	
	Private Sub cboClienteConveniado_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboClienteConveniado.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_numero_nota.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub cboClienteConveniado_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboClienteConveniado.Leave
		
		' The lookup runs only when this increment brings lVezes to 1. For example, entering sets
		' 0 and leaving makes it 1, so the lookup runs; a further Leave without a new Enter makes
		' it 2 and does nothing.
		lVezes = lVezes + 1
		If lOpcao > 0 Then
			If lVezes = 1 Then
				If Val(cboClienteConveniado.selectedvalue) > 0 Then
					' The conveniado is looked up within the current client's agreement. A miss
					' clears the selection.
					If ClienteConveniado.LocalizarCodigo(Cliente.CodigoConvenio, cboClienteConveniado.selectedvalue) Then
						txt_cliente_conveniado.Text = CStr(ClienteConveniado.CodigoConveniado)
						txt_numero_nota.Focus()
					Else
						cboClienteConveniado.selectedIndex = -1
						cboClienteConveniado.selectedIndex = -1
					End If
				End If
				
				' For a new note, the next note number is filled in, and a selected conveniado
				' also calls ChamaProdutoEspecial.
				If lOpcao = 1 Then
					
					txt_numero_nota.Text = ProximoNumeroNota().ToString
					
					If cboClienteConveniado.selectedvalue > 0 Then
						Call ChamaProdutoEspecial()
					End If
					
				End If
				
			End If
		End If
		
	End Sub
	
	Private Sub cboCliente_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCliente.Leave
		' Clients whose GeraNotaAbastecimento is false are refused and their selection cleared.
		' With agreement code 1 the conveniado fields are cleared and focus goes to the note
		' number, which a new note gets filled in. Any other code loads that agreement's
		' conveniados, ordered by name.
		If lOpcao > 0 Then
			
			If cboCliente.selectedIndex = -1 And cboCliente.Text <> "" Then
				If Cliente.LocalizarNome(cboCliente.Text) Then
					cboCliente.selectedvalue = Cliente.Codigo
				End If
			End If
			
			If cboCliente.selectedIndex <> -1 Then
				If Cliente.LocalizarCodigo(CInt(Val(cboCliente.selectedvalue))) Then
					
					If Not Cliente.GeraNotaAbastecimento Then
						MsgBox("Cliente: " + Trim(Cliente.RazaoSocial) & vbCrLf & "Não está configurado para gerar Nota de Abastecimento.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly + MsgBoxStyle.ApplicationModal, "Operação Não Permitida!")
						cboCliente.selectedIndex = -1
						cboCliente.selectedIndex = -1
						cboCliente.Focus()
						Exit Sub
					End If
					
					txt_cliente.Text = CStr(Cliente.Codigo)
					If Cliente.CodigoConvenio = 1 Then
						
						If lOpcao = 1 Then
							txt_numero_nota.Text = ProximoNumeroNota().ToString
						End If
						txt_cliente_conveniado.Text = ""
						cboClienteConveniado.selectedIndex = -1
						cboClienteConveniado.selectedIndex = -1
						
						txt_numero_nota.Focus()
					Else
						cboClienteConveniado.DataSource = ClienteConveniado.MontaDS("SELECT [Codigo do Conveniado], Nome FROM Cliente_Conveniado WHERE [Codigo do Convenio] = " & CStr(Cliente.CodigoConvenio) & " ORDER BY Nome").Tables("Cliente_Conveniado").DefaultView
						cboClienteConveniado.DisplayMember = "Nome"
						' The value member is the conveniado code, so selectedvalue on this combo
						' elsewhere in the form is that code.
						cboClienteConveniado.ValueMember = "Codigo do Conveniado"
						txt_cliente_conveniado.Focus()
					End If
				End If
			End If
		End If
	End Sub
	
	Private Sub cboCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCliente.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_cliente_conveniado.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub cboProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboProduto.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_quantidade.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txt_cliente_conveniado_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_cliente_conveniado.Enter
		
		' Zeroes lVezes for the Leave handlers. For a new note, a numeric code already in the box
		' is pushed into the combo, and the box is cleared for fresh input.
		lVezes = 0
		
		If lOpcao = 1 Then
			If IsNumeric(txt_cliente_conveniado.Text) Then
				cboClienteConveniado.selectedvalue = CInt(txt_cliente_conveniado.Text)
			End If
			
			txt_cliente_conveniado.Text = ""
		End If
	End Sub
	
	Private Sub txt_cliente_conveniado_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cliente_conveniado.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		'pressionado Enter
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboClienteConveniado.Focus()
		End If
		' Runs after the Enter check, so a key that ValidaInteiro leaves as 0 is swallowed below.
		Call ValidaInteiro(KeyAscii)
		'não deixa digitar
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_cliente_conveniado_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_cliente_conveniado.Leave
		
		lVezes = lVezes + 1
		' A blank or 0 code does nothing. A positive code is checked within the current client's
		' agreement: a match syncs the combo, fills the note number for a new note and calls the
		' combo's Leave handler directly. A miss shows a message and returns focus to the box.
		If Val(txt_cliente_conveniado.Text) > 0 Then
			If ClienteConveniado.LocalizarCodigo(Cliente.CodigoConvenio, CInt(txt_cliente_conveniado.Text)) Then
				cboClienteConveniado.selectedvalue = CInt(txt_cliente_conveniado.Text)
				If lOpcao = 1 Then
					txt_numero_nota.Text = ProximoNumeroNota().ToString
				End If
				Call cboClienteConveniado_Leave(cboClienteConveniado, New System.EventArgs())
				
			Else
				MsgBox("Cliente conveniado não cadastro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
				cboClienteConveniado.selectedvalue = -1
				cboClienteConveniado.selectedvalue = -1
				txt_cliente_conveniado.Focus()
			End If
		End If
	End Sub
	
	Private Sub txt_cliente_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_cliente.Enter
		' For a new note, the client code box starts empty each time it gains focus.
		If lOpcao = 1 Then
			txt_cliente.Text = ""
		End If
	End Sub
	
	Private Sub txt_cliente_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cliente.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		'pressionado Enter
		If KeyAscii = 13 Then
			KeyAscii = 0
			' The typed code is not looked up here; the client combo's Leave handler does the
			' client checks.
			cboCliente.Focus()
		End If
		Call ValidaInteiro(KeyAscii)
		'não deixa digitar
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
End Class
