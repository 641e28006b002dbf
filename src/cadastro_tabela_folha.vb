' Data-entry form for monthly payroll reference tables, each keyed by a year-month string such as
' "200503" and holding money amounts, four value bands with percentages, and three notes. Every
' read and write goes through the single TabelaFolha object: AtualTabe copies the form into it
' before Incluir or Alterar, and AtualTela copies it back after any successful lookup. The buttons
' switch between two states. In browse mode (AtivaBotoes) the navigation and action buttons are
' live. In edit mode (DesativaBotoes plus OK/Cancel) the mode in lOpcao decides what cmd_ok_Click
' saves. lData keeps the key of the shown record, so Cancel and OK can reload it afterwards.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class cadastro_tabela_folha
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 when the form loses activation; the constructor compares it with False, which is 0.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' Edit mode: 0 is browsing, 1 is inserting (set in Inclui), 2 is altering (set in
	''' cmd_alterar_Click); cmd_ok_Click and msk_data_Leave branch on it.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Key (yyyymm) of the record last shown or saved; Cancel reloads it, Alterar uses it as the
	''' key, and a successful insert replaces it with the new key.
	''' </summary>
	Dim lData As String
	''' <summary>
	''' The one record object shared by every method; lookups load it, AtualTela displays it, and
	''' AtualTabe fills it before saving.
	''' </summary>
	Dim TabelaFolha As New CadastroDLL.CTabelaFolha
	
	''' <summary>
	''' Browse state: every action button on, OK/Cancel hidden, navigation frame shown, date
	''' editable. It leaves frm_dados alone; AtualTela is what locks the data fields.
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
		msk_data.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Builds the key from the "mm/yyyy" mask by putting year before month, e.g. "03/2005" gives
	''' "2005" &amp; "03" = "200503". Every number goes through fValidaValor2; the notes are copied
	''' as typed.
	''' </summary>
	Private Sub AtualTabe()
		
		TabelaFolha.MesAno = Mid(msk_data.defaultText, 4, 4) & Mid(msk_data.defaultText, 1, 2)
		TabelaFolha.SalarioMinimo = fValidaValor2(txt_salario_minimo.Text)
		TabelaFolha.CestaBasica = fValidaValor2(txt_cesta_basica.Text)
		TabelaFolha.SalarioFamilia1 = fValidaValor2(txt_salario_familia_1.Text)
		TabelaFolha.SalarioFamiliaAcimade = fValidaValor2(txt_acima_de.Text)
		TabelaFolha.SalarioFamilia2 = fValidaValor2(txt_salario_familia_2.Text)
		TabelaFolha.ValorInicial1 = fValidaValor2(txt_valor_1_a.Text)
		TabelaFolha.ValorFinal1 = fValidaValor2(txt_valor_1_b.Text)
		TabelaFolha.Percentual1 = fValidaValor2(txt_porcentagem_1.Text)
		TabelaFolha.ValorInicial2 = fValidaValor2(txt_valor_2_a.Text)
		TabelaFolha.ValorFinal2 = fValidaValor2(txt_valor_2_b.Text)
		TabelaFolha.Percentual2 = fValidaValor2(txt_porcentagem_2.Text)
		TabelaFolha.ValorInicial3 = fValidaValor2(txt_valor_3_a.Text)
		TabelaFolha.ValorFinal3 = fValidaValor2(txt_valor_3_b.Text)
		TabelaFolha.Percentual3 = fValidaValor2(txt_porcentagem_3.Text)
		TabelaFolha.ValorInicial4 = fValidaValor2(txt_valor_4_a.Text)
		TabelaFolha.ValorFinal4 = fValidaValor2(txt_valor_4_b.Text)
		TabelaFolha.Percentual4 = fValidaValor2(txt_porcentagem_4.Text)
		TabelaFolha.Observacao1 = txt_observacao_1.Text
		TabelaFolha.Observacao2 = txt_observacao_2.Text
		TabelaFolha.Observacao3 = txt_observacao_3.Text
		
	End Sub
	
	''' <summary>
	''' Reverse of AtualTabe: "200503" becomes "03/2005". Also records the shown key in lData, so
	''' every displayed record becomes the one Cancel returns to.
	''' </summary>
	Private Sub AtualTela()
		
		lData = TabelaFolha.MesAno
		
		msk_data.defaultText = Mid(TabelaFolha.MesAno, 5, 2) & "/" & Mid(TabelaFolha.MesAno, 1, 4)
		' "###,##0.00" gives digit grouping and two decimals, e.g. 1234.5 shows as 1,234.50; the
		' separators follow the current culture.
		txt_salario_minimo.Text = VB6.Format(TabelaFolha.SalarioMinimo, "###,##0.00")
		txt_cesta_basica.Text = VB6.Format(TabelaFolha.CestaBasica, "###,##0.00")
		txt_salario_familia_1.Text = VB6.Format(TabelaFolha.SalarioFamilia1, "###,##0.00")
		txt_acima_de.Text = VB6.Format(TabelaFolha.SalarioFamiliaAcimade, "###,##0.00")
		txt_salario_familia_2.Text = VB6.Format(TabelaFolha.SalarioFamilia2, "###,##0.00")
		txt_valor_1_a.Text = VB6.Format(TabelaFolha.ValorInicial1, "###,##0.00")
		txt_valor_1_b.Text = VB6.Format(TabelaFolha.ValorFinal1, "###,##0.00")
		' Percentages use "##0.00", two decimals without grouping, e.g. 7.5 shows as 7.50.
		txt_porcentagem_1.Text = VB6.Format(TabelaFolha.Percentual1, "##0.00")
		txt_valor_2_a.Text = VB6.Format(TabelaFolha.ValorInicial2, "###,##0.00")
		txt_valor_2_b.Text = VB6.Format(TabelaFolha.ValorFinal2, "###,##0.00")
		txt_porcentagem_2.Text = VB6.Format(TabelaFolha.Percentual2, "##0.00")
		txt_valor_3_a.Text = VB6.Format(TabelaFolha.ValorInicial3, "###,##0.00")
		txt_valor_3_b.Text = VB6.Format(TabelaFolha.ValorFinal3, "###,##0.00")
		txt_porcentagem_3.Text = VB6.Format(TabelaFolha.Percentual3, "##0.00")
		txt_valor_4_a.Text = VB6.Format(TabelaFolha.ValorInicial4, "###,##0.00")
		txt_valor_4_b.Text = VB6.Format(TabelaFolha.ValorFinal4, "###,##0.00")
		txt_porcentagem_4.Text = VB6.Format(TabelaFolha.Percentual4, "##0.00")
		txt_observacao_1.Text = TabelaFolha.Observacao1
		txt_observacao_2.Text = TabelaFolha.Observacao2
		txt_observacao_3.Text = TabelaFolha.Observacao3
		' Displayed records are read-only until Novo or Alterar enables frm_dados again.
		frm_dados.Enabled = False
		
	End Sub
	
	''' <summary>
	''' Edit state: everything off and navigation hidden, OK/Cancel hidden too; each caller then
	''' turns on only what it needs. The date mask is not touched here.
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
	''' Runs on Closed and clears the global gFormAberto.
	''' </summary>
	Private Sub Finaliza()
		gFormAberto = False
	End Sub
	
	''' <summary>
	''' Switches to insert mode. The default date comes first from gDataDef; it is then replaced by
	''' the month after the last stored table when one exists.
	''' </summary>
	Private Sub Inclui()
		
		lOpcao = 1
		Call DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		' Month and year of gDataDef, written as mm/yyyy into the mask.
		msk_data.CtlText = VB6.Format(gDataDef, "mm") & "/" & VB6.Format(gDataDef, "yyyy")
		If TabelaFolha.LocalizarUltimo Then
			' The next table defaults to the month after the last one saved: day 1 plus 35 days
			' always lands in the following month, because months run 28 to 31 days. For example,
			' "200412" gives 01/12/2004 + 35 = 05/01/2005, shown as "01/2005". The string is built
			' day first, so CDate reads it this way only under a day/month/year culture.
			' A stored month above 12 is read as 12, so the default becomes January of the next year.
			Dim DtData As Date = Date.FromOADate(CDate("01/" & VB6.Format(Math.Min(Val(Mid(TabelaFolha.MesAno, 5, 2)), 12), "00") & "/" & Mid(TabelaFolha.MesAno, 1, 4)).ToOADate + 35)
			msk_data.defaultText = VB6.Format(DtData, "mm") & "/" & VB6.Format(DtData, "yyyy")
		End If
		
	End Sub
	
	''' <summary>
	''' Alter mode locks the date mask, because the key cannot change. Alterar is later called with
	''' the old key kept in lData.
	''' </summary>
	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		lOpcao = 2
		DesativaBotoes()
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		frm_dados.Enabled = True
		msk_data.Enabled = False
		txt_salario_minimo.Focus()
	End Sub
	
	''' <summary>
	''' LocalizarAnterior returns False at the start of the table; focus then moves to Next, since
	''' going back is pointless.
	''' </summary>
	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
		
		If TabelaFolha.LocalizarAnterior Then
			AtualTela()
		Else
			MsgBox("Início de Arquivo.", MsgBoxStyle.Information, "Atenção!")
			cmd_proximo.Focus()
		End If
		
	End Sub
	
	''' <summary>
	''' Leaves the edit without saving. The screen is cleared and the record in lData is reloaded.
	''' If that key is not found (for example a first insert cancelled on an empty table), only New
	''' and Exit remain enabled.
	''' </summary>
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		
		LimpaTela()
		lOpcao = 0
		If TabelaFolha.LocalizarCodigo(lData) Then
			AtualTela()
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
	''' Resets the date mask to its empty pattern "__/____" and blanks every field; the record
	''' object is not changed.
	''' </summary>
	Private Sub LimpaTela()
		
		msk_data.defaultText = "__/____"
		txt_salario_minimo.Text = ""
		txt_cesta_basica.Text = ""
		txt_salario_familia_1.Text = ""
		txt_acima_de.Text = ""
		txt_salario_familia_2.Text = ""
		txt_valor_1_a.Text = ""
		txt_valor_1_b.Text = ""
		txt_porcentagem_1.Text = ""
		txt_valor_2_a.Text = ""
		txt_valor_2_b.Text = ""
		txt_porcentagem_2.Text = ""
		txt_valor_3_a.Text = ""
		txt_valor_3_b.Text = ""
		txt_porcentagem_3.Text = ""
		txt_valor_4_a.Text = ""
		txt_valor_4_b.Text = ""
		txt_porcentagem_4.Text = ""
		txt_observacao_1.Text = ""
		txt_observacao_2.Text = ""
		txt_observacao_3.Text = ""
		
	End Sub
	
	''' <summary>
	''' The key is built from the mask the same way as in AtualTabe. The question defaults to No
	''' (DefaultButton2), so pressing Enter does not delete.
	''' </summary>
	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
		
		Dim dAno As String
		dAno = Mid(msk_data.defaultText, 4, 4) & Mid(msk_data.defaultText, 1, 2)
		If dAno <> "" Then
			If MsgBox("Deseja Realmente Excluir Este Registro?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Exclusão de Registro!") = MsgBoxResult.Yes Then
				If TabelaFolha.Excluir(dAno) Then
					LimpaTela()
					' After a delete the form shows the last remaining table; with none left, only
					' New and Exit are enabled.
					If TabelaFolha.LocalizarUltimo Then
						AtualTela()
					Else
						DesativaBotoes()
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
	
	''' <summary>
	''' Answering Yes keeps the values on screen as a template for the new month; No clears them
	''' first. Either way Inclui then sets the date and insert mode.
	''' </summary>
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		
		If MsgBox("Deseja aproveitar os dados deste registro?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Aproveitamento de Dados!") = MsgBoxResult.No Then
			LimpaTela()
		End If
		Inclui()
		frm_dados.Enabled = True
		txt_salario_minimo.Focus()
		
	End Sub
	
	''' <summary>
	''' Validates, then saves according to lOpcao, then reloads the record in lData so the form
	''' shows what is stored. A failed insert leaves lData on the previous record, so the form
	''' returns to it.
	''' </summary>
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		
		' Any run-time error jumps to L0, which shows the error text; by then AtivaBotoes and the
		' save may already have run.
		On Error GoTo L0
		' ValidaCampos returns 0 (False) on the first failing field, which has already shown its
		' message and taken focus.
		If ValidaCampos <> 0 Then
			AtivaBotoes()
			If lOpcao = 1 Then
				AtualTabe()
				If TabelaFolha.Incluir Then
					lData = Mid(msk_data.defaultText, 4, 4) & Mid(msk_data.defaultText, 1, 2)
				Else
					MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.Exclamation, "Erro de Verificação!")
				End If
			ElseIf lOpcao = 2 Then 
				AtualTabe()
				If Not TabelaFolha.Alterar(lData) Then
					MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.Exclamation, "Erro de Verificação!")
				End If
			End If
			' Back to browse mode before the reload; AtualTela also locks frm_dados again.
			lOpcao = 0
			TabelaFolha.LocalizarCodigo(lData)
			AtualTela()
			cmd_novo.Focus()
		End If
		Exit Sub
L0: 
		MsgBox(ErrorToString())
		
	End Sub
	
	''' <summary>
	''' Checks the fields in a fixed order and stops at the first failure, showing a message and
	''' focusing that field. It returns False (0), or True (-1) when all pass. The month must be 1
	''' to 13 and the year 1998 to 2500. Val reads only the leading number, stopping at the first
	''' character it cannot parse.
	''' </summary>
	Public Function ValidaCampos() As Short
		
		ValidaCampos = False
		If Val(Mid(msk_data.defaultText, 1, 2)) < 1 Or Val(Mid(msk_data.defaultText, 1, 2)) > 13 Then
			MsgBox("Informe o mês entre 01 a 13.", MsgBoxStyle.Information, "Atenção!")
			msk_data.Focus()
		ElseIf Val(Mid(msk_data.defaultText, 4, 4)) < 1998 Or Val(Mid(msk_data.defaultText, 4, 4)) > 2500 Then 
			MsgBox("Informe o ano entre 1998 a 2500.", MsgBoxStyle.Information, "Atenção!")
			msk_data.Focus()
		ElseIf Val(txt_salario_minimo.Text) <= 0 Then 
			MsgBox("Informe o valor do salário mínimo.", MsgBoxStyle.Information, "Atenção!")
			txt_salario_minimo.Focus()
		ElseIf Val(txt_cesta_basica.Text) <= 0 Then 
			MsgBox("Informe o valor da cesta básica.", MsgBoxStyle.Information, "Atenção!")
			txt_cesta_basica.Focus()
		ElseIf Val(txt_salario_familia_1.Text) <= 0 Then 
			MsgBox("Informe o valor do salário família I.", MsgBoxStyle.Information, "Atenção!")
			txt_salario_familia_1.Focus()
		ElseIf Val(txt_acima_de.Text) <= 0 Then 
			MsgBox("Informe o valor para cálculo do salário família.", MsgBoxStyle.Information, "Atenção!")
			txt_acima_de.Focus()
		ElseIf Val(txt_salario_familia_2.Text) <= 0 Then 
			MsgBox("Informe o valor do salário família II.", MsgBoxStyle.Information, "Atenção!")
			txt_salario_familia_2.Focus()
		ElseIf Val(txt_valor_1_a.Text) <> 0 Then 
			MsgBox("O valor inicial da faixa 1 deve ser 0.", MsgBoxStyle.Information, "Atenção!")
			txt_valor_1_a.Focus()
		ElseIf Val(txt_valor_1_b.Text) <= 0 Then 
			MsgBox("Informe o valor final da faixa 1.", MsgBoxStyle.Information, "Atenção!")
			txt_valor_1_b.Focus()
		ElseIf Val(txt_porcentagem_1.Text) <= 0 Then 
			MsgBox("Informe a porcentagem da faixa 1.", MsgBoxStyle.Information, "Atenção!")
			txt_porcentagem_1.Focus()
		ElseIf fValidaValor2(txt_valor_2_a.Text) <= fValidaValor2(txt_valor_1_b.Text) Then 
			MsgBox("O valor inicial da faixa 2 deve ser maior que " & txt_valor_1_b.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_valor_2_a.Focus()
		ElseIf fValidaValor2(txt_valor_2_b.Text) <= fValidaValor2(txt_valor_2_a.Text) Then 
			MsgBox("O valor final da faixa 2 deve ser maior que " & txt_valor_2_a.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_valor_2_b.Focus()
		ElseIf fValidaValor2(txt_porcentagem_2.Text) <= fValidaValor2(txt_porcentagem_1.Text) Then 
			MsgBox("A porcentagem da faixa 2 deve ser maior que " & txt_porcentagem_1.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_porcentagem_2.Focus()
		ElseIf fValidaValor2(txt_valor_3_a.Text) <= fValidaValor2(txt_valor_2_b.Text) Then 
			MsgBox("O valor inicial da faixa 3 deve ser maior que " & txt_valor_2_b.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_valor_3_a.Focus()
		ElseIf fValidaValor2(txt_valor_3_b.Text) <= fValidaValor2(txt_valor_3_a.Text) Then 
			MsgBox("O valor final da faixa 3 deve ser maior que " & txt_valor_3_a.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_valor_3_b.Focus()
		ElseIf fValidaValor2(txt_porcentagem_3.Text) <= fValidaValor2(txt_porcentagem_2.Text) Then 
			MsgBox("A porcentagem da faixa 3 deve ser maior que " & txt_porcentagem_2.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_porcentagem_3.Focus()
		ElseIf fValidaValor2(txt_valor_4_a.Text) <= fValidaValor2(txt_valor_3_b.Text) Then 
			MsgBox("O valor inicial da faixa 4 deve ser maior que " & txt_valor_3_b.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_valor_4_a.Focus()
		ElseIf fValidaValor2(txt_valor_4_b.Text) <= fValidaValor2(txt_valor_4_a.Text) Then 
			MsgBox("O valor final da faixa 4 deve ser maior que " & txt_valor_4_a.Text & ".", MsgBoxStyle.Information, "Atenção!")
			txt_valor_4_b.Focus()
		ElseIf fValidaValor2(txt_porcentagem_4.Text) <= fValidaValor2(txt_porcentagem_3.Text) Then 
			MsgBox("A porcentagem da faixa 4 deve ser maior que " & txt_porcentagem_3.Text & " .", MsgBoxStyle.Information, "Atenção!")
			txt_porcentagem_4.Focus()
		Else
			ValidaCampos = True
		End If
		
	End Function
	
	''' <summary>
	''' Opens the search dialog modally, then reads its result from the global gString. An empty
	''' gString means nothing was chosen and the form stays as it was.
	''' </summary>
	Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
		Dim ConsultaTabela As New consulta_tabela_folha
		
		ConsultaTabela.ShowDialog()
		If Len(gString) > 0 Then
			' lData takes the chosen key even when the lookup below fails and the screen is not
			' refreshed.
			lData = RetiraGString(1)
			If TabelaFolha.LocalizarCodigo(lData) Then
				AtualTela()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Focus moves to Next after jumping to the first record, the only useful direction from there.
	''' </summary>
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
		
		If TabelaFolha.LocalizarPrimeiro Then
			AtualTela()
			cmd_proximo.Focus()
		Else
			MsgBox("Não há registro.", MsgBoxStyle.Information, "Erro de Verificação!")
		End If
		
	End Sub
	
	''' <summary>
	''' LocalizarProximo returns False at the end of the table; focus then moves to Previous.
	''' </summary>
	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
		
		If TabelaFolha.LocalizarProximo Then
			AtualTela()
		Else
			MsgBox("Fim de Arquivo.", MsgBoxStyle.Information, "Atenção!")
			cmd_anterior.Focus()
		End If
		
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Focus moves to Previous after jumping to the last record.
	''' </summary>
	Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
		
		If TabelaFolha.LocalizarUltimo Then
			AtualTela()
			cmd_anterior.Focus()
		Else
			MsgBox("Não há registro.", MsgBoxStyle.Information, "Erro de Verificação!")
		End If
		
	End Sub
	
	''' <summary>
	''' Marks the form as having been deactivated by setting lFlagCadastro.
	''' </summary>
	Private Sub cadastro_tabela_folha_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		
		lFlagCadastro = 1
		
	End Sub
	
	Private Sub cadastro_tabela_folha_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
		Finaliza()
		
	End Sub
	
	''' <summary>
	''' Enter in the date mask is swallowed by setting keyAscii to 0, and focus jumps to the first
	''' amount field.
	''' </summary>
	Private Sub msk_data_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_data.KeyPressEvent
		
		If eventArgs.keyAscii = 13 Then
			eventArgs.keyAscii = 0
			txt_salario_minimo.Focus()
		End If
		
	End Sub
	
	''' <summary>
	''' In insert mode, leaving the date warns when a table already exists for that month and puts
	''' focus back on the date. It only warns; cmd_ok_Click does not repeat this check.
	''' </summary>
	Private Sub msk_data_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_data.Leave
		
		Dim dAno As String
		' Same year-then-month key as in AtualTabe, taken from the mask text.
		dAno = Mid(msk_data.CtlText, 4, 4) & Mid(msk_data.CtlText, 1, 2)
		If (lOpcao = 1) And (msk_data.CtlText <> "") Then
			If TabelaFolha.LocalizarCodigo(dAno) Then
				MsgBox("Já existe tabela da folha cadastrada nesta data." & vbLf & vbLf & "Mude a data informada.", MsgBoxStyle.Information, "Duplicidade de Registro!")
				msk_data.Focus()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Numeric fields share one key pattern. A typed period (46) becomes a comma (44), so either
	''' key enters the decimal comma. Enter (13) is set to 0, marked Handled so no character is
	''' inserted, and moves focus to the next field. The Enter chain runs: minimum wage, basic
	''' basket, family I, threshold, family II, then band start, end and percentage for bands 1 to
	''' 4, then the three notes, then OK.
	''' </summary>
	Private Sub txt_acima_de_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_acima_de.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_salario_familia_2.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Each numeric field is reformatted on leaving, with the same mask AtualTela uses, so typed
	''' and loaded values look alike.
	''' </summary>
	Private Sub txt_acima_de_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_acima_de.Leave
		
		txt_acima_de.Text = VB6.Format(txt_acima_de.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_cesta_basica_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cesta_basica.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_salario_familia_1.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_cesta_basica_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_cesta_basica.Leave
		
		txt_cesta_basica.Text = VB6.Format(txt_cesta_basica.Text, "###,##0.00")
		
	End Sub
	
	''' <summary>
	''' The note fields keep the period as typed and only use Enter to advance.
	''' </summary>
	Private Sub txt_observacao_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_observacao_1.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_observacao_2.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_observacao_2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_observacao_2.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_observacao_3.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Enter in the last note moves focus to OK, so a whole record can be keyed without the mouse.
	''' </summary>
	Private Sub txt_observacao_3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_observacao_3.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			cmd_ok.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Percentage fields follow the same key pattern as the amounts; Enter here goes on to the next
	''' band's start value.
	''' </summary>
	Private Sub txt_porcentagem_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_porcentagem_1.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_2_a.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Percentages are reformatted with "##0.00", matching AtualTela.
	''' </summary>
	Private Sub txt_porcentagem_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_porcentagem_1.Leave
		
		txt_porcentagem_1.Text = VB6.Format(txt_porcentagem_1.Text, "##0.00")
		
	End Sub
	
	Private Sub txt_porcentagem_2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_porcentagem_2.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_3_a.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_porcentagem_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_porcentagem_2.Leave
		
		txt_porcentagem_2.Text = VB6.Format(txt_porcentagem_2.Text, "##0.00")
		
	End Sub
	
	Private Sub txt_porcentagem_3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_porcentagem_3.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_4_a.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_porcentagem_3_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_porcentagem_3.Leave
		
		txt_porcentagem_3.Text = VB6.Format(txt_porcentagem_3.Text, "##0.00")
		
	End Sub
	
	''' <summary>
	''' Enter in the last percentage leaves the bands and goes to the first note.
	''' </summary>
	Private Sub txt_porcentagem_4_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_porcentagem_4.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_observacao_1.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_porcentagem_4_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_porcentagem_4.Leave
		
		txt_porcentagem_4.Text = VB6.Format(txt_porcentagem_4.Text, "##0.00")
		
	End Sub
	
	Private Sub txt_salario_familia_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_salario_familia_1.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_acima_de.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_salario_familia_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_salario_familia_1.Leave
		
		txt_salario_familia_1.Text = VB6.Format(txt_salario_familia_1.Text, "###,##0.00")
		
	End Sub
	
	''' <summary>
	''' Enter after family allowance II moves on to band 1's start value.
	''' </summary>
	Private Sub txt_salario_familia_2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_salario_familia_2.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_1_a.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_salario_familia_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_salario_familia_2.Leave
		
		txt_salario_familia_2.Text = VB6.Format(txt_salario_familia_2.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_salario_minimo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_salario_minimo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_cesta_basica.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_salario_minimo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_salario_minimo.Leave
		
		txt_salario_minimo.Text = VB6.Format(txt_salario_minimo.Text, "###,##0.00")
		
	End Sub
	
	''' <summary>
	''' Band 1's start field; ValidaCampos accepts only 0 here.
	''' </summary>
	Private Sub txt_valor_1_a_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_1_a.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_1_b.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_1_a_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_1_a.Leave
		
		txt_valor_1_a.Text = VB6.Format(txt_valor_1_a.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_valor_1_b_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_1_b.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_porcentagem_1.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_1_b_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_1_b.Leave
		
		txt_valor_1_b.Text = VB6.Format(txt_valor_1_b.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_valor_2_a_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_2_a.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_2_b.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_2_a_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_2_a.Leave
		
		txt_valor_2_a.Text = VB6.Format(txt_valor_2_a.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_valor_2_b_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_2_b.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_porcentagem_2.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_2_b_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_2_b.Leave
		
		txt_valor_2_b.Text = VB6.Format(txt_valor_2_b.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_valor_3_a_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_3_a.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_3_b.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_3_a_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_3_a.Leave
		
		txt_valor_3_a.Text = VB6.Format(txt_valor_3_a.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_valor_3_b_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_3_b.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_porcentagem_3.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_3_b_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_3_b.Leave
		
		txt_valor_3_b.Text = VB6.Format(txt_valor_3_b.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_valor_4_a_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_4_a.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_valor_4_b.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_4_a_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_4_a.Leave
		
		txt_valor_4_a.Text = VB6.Format(txt_valor_4_a.Text, "###,##0.00")
		
	End Sub
	
	Private Sub txt_valor_4_b_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_4_b.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txt_porcentagem_4.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txt_valor_4_b_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_4_b.Leave
		
		txt_valor_4_b.Text = VB6.Format(txt_valor_4_b.Text, "###,##0.00")
		
	End Sub
	
	
	''' <summary>
	''' On opening, the form shows the most recent table in browse mode, or offers only New and Exit
	''' when the table is empty.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

        Cursor.Current = Cursors.Arrow
        Call CentraForm(Me)
		' On a new instance lFlagCadastro is still 0, which equals False, so this first branch
		' runs.
		If lFlagCadastro = False Then
			Call DesativaBotoes()
			If TabelaFolha.LocalizarUltimo Then
				Call AtualTela()
				Call AtivaBotoes()
			Else
				cmd_novo.Enabled = True
				cmd_sair.Enabled = True
			End If
			cmd_novo.Focus()
		Else
			lFlagCadastro = False
		End If
		' KeyDown events on the form are passed to TeclaFuncao together with the OK and Exit
		' buttons.
		AddHandler MyBase.KeyDown, AddressOf cadastro_tabela_folha_KeyDown
		
	End Sub
	

	Private Sub cadastro_tabela_folha_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		TeclaFuncao(e, cmd_ok, cmd_sair)
	End Sub
End Class
