' Maintains a per-company table of fuel measurement conversions, where each record is keyed by a
' whole measure number and holds four tank readings with two decimals. One cConvMedicaoComb
' instance holds the current record. The navigation, search, delete and Localizar calls load it
' and AtualizaTela copies it to the screen, while AtualizaTabela copies the screen back before
' Incluir or Alterar. The form moves between browsing (lOpcao 0), inserting (1) and altering (2):
' Novo or Alterar start editing, and OK or Cancelar return to browsing, with lMedida naming the
' record to reload. AtivaBotoes and DesativaBotoes switch the command buttons between these
' states; AtualizaTela disables frm_dados, and Novo and Alterar enable it again.
Option Strict Off
Option Explicit On
Partial Friend Class cadastro_conversao_medicao
	
	''' <summary>
	''' Set to 1 whenever the form is deactivated; the constructor loads the last record only while
	''' it is 0, and otherwise puts it back to 0.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' Zero means browsing; both cmd_ok_Click and cmd_cancelar_Click reset it to 0.
	''' </summary>
	Dim lOpcao As Short 'Indica se o usuário está incluindo(1) ou alterando(2) um registro
	''' <summary>
	''' Measure number of the record last shown, saved or picked in the search. Cancelar and OK
	''' reload by it, and Alterar uses it as the key of the row to update. Because it is a Short,
	''' values above 32767 cannot be held here.
	''' </summary>
	Dim lMedida As Short
	
	''' <summary>
	''' The single record buffer shared by every method. Each Localizar call and AtualizaTabela
	''' overwrite its properties, so AtualizaTela always shows whatever was loaded last.
	''' </summary>
	Dim ConversaoMedicaoCombustivel As New CadastroDLL.cConvMedicaoComb
	
	Private Sub cadastro_conversao_medicao_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagCadastro = 1
	End Sub
	
	Private Sub cadastro_conversao_medicao_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		' Clears the global gFormAberto flag once the form has closed.
		Finaliza()
	End Sub
	
	Private Sub AtivaBotoes()
		cmd_novo.Enabled = True
		cmd_alterar.Enabled = True
		cmd_excluir.Enabled = True
		cmd_pesquisa.Enabled = True
		cmd_sair.Enabled = True
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		frm_move.Visible = True
	End Sub
	
	''' <summary>
	''' Copies the screen into the buffer under the current company, with the readings passed
	''' through fValidaValor and the measure through ValorMedida. It must run before Incluir and
	''' Alterar, which act on the buffer.
	''' </summary>
	Private Sub AtualizaTabela()
		ConversaoMedicaoCombustivel.Empresa = gEmpresa
		ConversaoMedicaoCombustivel.Medida = ValorMedida()
		ConversaoMedicaoCombustivel.MedicaoTanque10 = fValidaValor(txt_medicao_tanque_10.Text)
		ConversaoMedicaoCombustivel.MedicaoTanque15 = fValidaValor(txt_medicao_tanque_15.Text)
		ConversaoMedicaoCombustivel.MedicaoTanque20 = fValidaValor(txt_medicao_tanque_20.Text)
		ConversaoMedicaoCombustivel.MedicaoTanque30 = fValidaValor(txt_medicao_tanque_30.Text)
	End Sub
	
	Private Function ValorMedida() As Double
		Dim valor As Double
		' Tries the current culture first, which allows group separators: with a period as
		' thousands separator, the "1.234" that txt_medida_Leave can produce parses as 1234, while
		' Val would read 1.234. Val is the fallback for text TryParse rejects and returns 0 for
		' empty text.
		If Double.TryParse(txt_medida.Text, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, valor) Then
			Return valor
		End If
		Return Val(txt_medida.Text)
	End Function
	
	Private Sub AtualizaTela()
		' Keeps the loaded key in lMedida so that Cancelar and OK can reload this record later.
		' The measure is shown without decimals and the readings with two, and disabling frm_dados
		' leaves the fields read-only until Novo or Alterar.
		lMedida = ConversaoMedicaoCombustivel.Medida
		txt_medida.Text = FormatNumber(ConversaoMedicaoCombustivel.Medida, 0)
		txt_medicao_tanque_10.Text = FormatNumber(ConversaoMedicaoCombustivel.MedicaoTanque10, 2)
		txt_medicao_tanque_15.Text = FormatNumber(ConversaoMedicaoCombustivel.MedicaoTanque15, 2)
		txt_medicao_tanque_20.Text = FormatNumber(ConversaoMedicaoCombustivel.MedicaoTanque20, 2)
		txt_medicao_tanque_30.Text = FormatNumber(ConversaoMedicaoCombustivel.MedicaoTanque30, 2)
		frm_dados.Enabled = False
	End Sub
	
	Private Sub DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_alterar.Enabled = False
		cmd_excluir.Enabled = False
		cmd_pesquisa.Enabled = False
		cmd_sair.Enabled = False
		frm_move.Visible = False
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
	End Sub
	
	Private Sub Finaliza()
		gFormAberto = False
	End Sub
	
	Private Sub Inclui()
		' Proposes the next measure number: 1 when the company has no records, otherwise the last
		' measure plus one, so a last measure of 7 gives 8. LocalizarUltimo overwrites the buffer,
		' which AtualizaTabela refills before saving. lMedida is not touched, so Cancelar returns
		' to the record that was on screen.
		lOpcao = 1
		DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		txt_medida.Text = CStr(1)
		
		If ConversaoMedicaoCombustivel.LocalizarUltimo(gEmpresa) Then
			txt_medida.Text = CStr(ConversaoMedicaoCombustivel.Medida + 1)
		End If
	End Sub
	
	Private Sub LimpaTela()
		txt_medida.Text = ""
		txt_medicao_tanque_10.Text = ""
		txt_medicao_tanque_15.Text = ""
		txt_medicao_tanque_20.Text = ""
		txt_medicao_tanque_30.Text = ""
	End Sub
	
	''' <summary>
	''' Returns 0 on the first missing field and focuses it, checking the measure first and then the
	''' 10, 15, 20 and 30 readings. On success True is stored in a Short, which VB converts to -1,
	''' so callers must test for non-zero rather than 1. A reading field that has been left once is
	''' zero-filled by its Leave handler, so only fields never visited can still be empty.
	''' </summary>
	Function ValidaCampos() As Short
        ValidaCampos = 0
        If Val(txt_medida.Text) <= 0 Then
            MessageBox.Show("Informe o número da medida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_medida.Focus()
        ElseIf txt_medicao_tanque_10.Text = "" Then
            MessageBox.Show("Informe a medição do tanque de 10.000 litros.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_medicao_tanque_10.Focus()
        ElseIf txt_medicao_tanque_15.Text = "" Then
            MessageBox.Show("Informe a medição do tanque de 15.000 litros.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_medicao_tanque_15.Focus()
        ElseIf txt_medicao_tanque_20.Text = "" Then
            MessageBox.Show("Informe a medição do tanque de 20.000 litros.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_medicao_tanque_20.Focus()
        ElseIf txt_medicao_tanque_30.Text = "" Then
            MessageBox.Show("Informe a medição do tanque de 30.000 litros.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_medicao_tanque_30.Focus()
        Else
            ValidaCampos = True
        End If
    End Function
	
	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		' Enters alter mode on the record shown. The key stays in lMedida, so the update targets
		' the row that was loaded even though AtualizaTabela reads the measure from the screen.
		lOpcao = 2
		DesativaBotoes()
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		frm_dados.Enabled = True
		txt_medicao_tanque_10.Focus()
	End Sub
	
	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        ' When no earlier record exists, the screen is left as it is and focus moves to the
        ' next-record button.
        If ConversaoMedicaoCombustivel.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_proximo.Focus()
        End If
    End Sub
	
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        ' Reloads the record named by lMedida, which serves both modes: after Novo it is still the
        ' record viewed before. If that record no longer exists, only Novo and Sair stay enabled.
        LimpaTela()
        If ConversaoMedicaoCombustivel.LocalizarCodigo(gEmpresa, lMedida) Then
            AtualizaTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If
        lOpcao = 0
    End Sub
	
	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        ' Does nothing when the measure text is empty or not positive. The confirmation defaults
        ' to No (Button2). After a delete the last remaining record is shown, or the empty state
        ' when none is left.
        If ValorMedida() > 0 Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                If ConversaoMedicaoCombustivel.Excluir(gEmpresa, ValorMedida()) Then
                    LimpaTela()
                    If ConversaoMedicaoCombustivel.LocalizarUltimo(gEmpresa) Then
                        AtualizaTela()
                        AtivaBotoes()
                    Else
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MessageBox.Show("Registro não excluido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub
	
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		LimpaTela()
		Inclui()
		frm_dados.Enabled = True
		txt_medicao_tanque_10.Focus()
	End Sub
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		
		' Any runtime error from here on jumps to Trata_Erro and is shown as a message. One
		' example is a measure above 32767 being stored into the Short lMedida.
		On Error GoTo Trata_Erro
		
		If ValidaCampos() Then
			' Buttons return to browse mode before the save is tried, so they stay that way even
			' when Alterar reports failure. A failed Incluir goes back to the edit state.
			AtivaBotoes()
			If lOpcao = 1 Then
				AtualizaTabela()
				If ConversaoMedicaoCombustivel.Incluir() Then
					' Remembers the new key so that the reload below shows the record just
					' inserted.
					lMedida = ValorMedida()
				Else
					MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					DesativaBotoes()
					cmd_ok.Visible = True
					cmd_cancelar.Visible = True
					Exit Sub
				End If
			ElseIf lOpcao = 2 Then 
				AtualizaTabela()
				' The row to update is chosen by the measure loaded before editing, not by the
				' text now in txt_medida.
				If Not ConversaoMedicaoCombustivel.Alterar(gEmpresa, lMedida) Then
					MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			End If
			lOpcao = 0
			' Reloads by lMedida after a successful insert or any alter. A failed insert returns
			' earlier, keeping the typed values on screen.
			ConversaoMedicaoCombustivel.LocalizarCodigo(gEmpresa, lMedida)
			AtualizaTela()
			cmd_novo.Focus()
		End If
		Exit Sub
		
Trata_Erro: 
		
		' Shows the text of the error that jumped here; the buttons keep whatever state they had
		' when it happened.
		MessageBox.Show(ErrorToString(), "Erro desconhecido", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub
	
	Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
		
		Dim form_aux As New consulta_conversao_medicao
		' The search form is modal and passes its choice back through the global gString; when
		' gString comes back empty, the current record stays on screen.
		form_aux.ShowDialog()
		
		If Len(gString) > 0 Then
			' The first value returned by RetiraGString(1) becomes the key that is loaded and
			' shown.
			lMedida = CShort(RetiraGString(1))
			ConversaoMedicaoCombustivel.LocalizarCodigo(gEmpresa, lMedida)
			AtualizaTela()
		End If
	End Sub
	
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        ' On an empty table an error box appears and the screen is left as it is.
        If ConversaoMedicaoCombustivel.LocalizarPrimeiro() Then
            AtualizaTela()
            cmd_proximo.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
	
	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
		If ConversaoMedicaoCombustivel.LocalizarProximo Then
			AtualizaTela()
		Else
			MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cmd_anterior.Focus()
		End If
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Close()
	End Sub
	
	Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        If ConversaoMedicaoCombustivel.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            cmd_anterior.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
	
	Private Sub txt_medicao_tanque_10_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_10.Enter
		txt_medicao_tanque_10.SelectAll()
	End Sub
	
	Private Sub txt_medicao_tanque_10_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_medicao_tanque_10.KeyPress
        ' A period is turned into a comma, so the decimal key types a comma. Enter (13) is
        ' swallowed and moves focus down the chain 10, 15, 20, 30 and then OK. ValidaValor
        ' receives the mapped code, and the key is discarded whenever KeyAscii is 0 after that
        ' call.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
            eventArgs.KeyChar = Chr(KeyAscii)
        End If
        If (KeyAscii = 13) Then
            KeyAscii = 0
            txt_medicao_tanque_15.Focus()
        End If
        Call ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
	Private Sub txt_medicao_tanque_10_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_10.Leave
		' An empty field becomes 0 before formatting, so the value always shows with two decimals;
		' "3" becomes 3 with two zero decimals in the current culture.
		If txt_medicao_tanque_10.Text = "" Then
			txt_medicao_tanque_10.Text = "0"
		End If
		txt_medicao_tanque_10.Text = FormatNumber(txt_medicao_tanque_10.Text, 2)
	End Sub
	
	Private Sub txt_medicao_tanque_15_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_15.Enter
        txt_medicao_tanque_15.SelectAll()
    End Sub
	
	Private Sub txt_medicao_tanque_15_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_medicao_tanque_15.KeyPress
		' Same key mapping as the 10 field; Enter moves on to the 20 field.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		End If
		If (KeyAscii = 13) Then
			KeyAscii = 0
			txt_medicao_tanque_20.Focus()
		End If
		Call ValidaValor(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_medicao_tanque_15_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_15.Leave
		' Same zero-fill and two-decimal formatting as the 10 field.
		If txt_medicao_tanque_15.Text = "" Then
			txt_medicao_tanque_15.Text = "0"
		End If
		txt_medicao_tanque_15.Text = FormatNumber(txt_medicao_tanque_15.Text, 2)
	End Sub
	
	Private Sub txt_medicao_tanque_20_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_20.Enter
        txt_medicao_tanque_20.SelectAll()
    End Sub
	
	Private Sub txt_medicao_tanque_20_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_medicao_tanque_20.KeyPress
		' Same key mapping as the 10 field; Enter moves on to the 30 field.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		End If
		If (KeyAscii = 13) Then
			KeyAscii = 0
			txt_medicao_tanque_30.Focus()
		End If
		Call ValidaValor(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_medicao_tanque_20_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_20.Leave
		If txt_medicao_tanque_20.Text = "" Then
			txt_medicao_tanque_20.Text = "0"
		End If
		txt_medicao_tanque_20.Text = FormatNumber(txt_medicao_tanque_20.Text, 2)
	End Sub
	
	Private Sub txt_medicao_tanque_30_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_30.Enter
		txt_medicao_tanque_30.SelectAll()
	End Sub
	
	Private Sub txt_medicao_tanque_30_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_medicao_tanque_30.KeyPress
		' Same key mapping; Enter from the last reading moves focus to the OK button.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		End If
		If (KeyAscii = 13) Then
			KeyAscii = 0
			cmd_ok.Focus()
		End If
		Call ValidaValor(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_medicao_tanque_30_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medicao_tanque_30.Leave
		If txt_medicao_tanque_30.Text = "" Then
			txt_medicao_tanque_30.Text = "0"
		End If
		txt_medicao_tanque_30.Text = FormatNumber(txt_medicao_tanque_30.Text, 2)
	End Sub
	
	Private Sub txt_medida_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medida.Enter
		txt_medida.SelectAll()
	End Sub
	
	Private Sub txt_medida_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_medida.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only Enter is handled here: the key is swallowed and focus jumps to the first reading.
        ' No ValidaValor filtering is applied to the measure.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_medicao_tanque_10.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
	
	Private Sub txt_medida_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_medida.Leave
		' Only numeric text is reformatted, with no decimals and possibly with group separators
		' that ValorMedida can read back. Non-numeric text is left for ValidaCampos to reject.
		If IsNumeric(txt_medida.Text) Then
			txt_medida.Text = FormatNumber(txt_medida.Text, 0)
		End If
	End Sub
	
	Public Sub New()
		MyBase.New()
		'Este call é requerido pelo Windows Form Designer.
		InitializeComponent()
		Call CentraForm(Me)
		
		' On a freshly built form the flag is 0, so the company's last record is shown in browse
		' mode. With no records, only Novo and Sair are enabled.
		If lFlagCadastro = 0 Then
			lOpcao = 0
			DesativaBotoes()
			If ConversaoMedicaoCombustivel.LocalizarUltimo(gEmpresa) Then
				AtualizaTela()
				AtivaBotoes()
			Else
				cmd_novo.Enabled = True
				cmd_sair.Enabled = True
			End If
			If cmd_novo.Enabled = True Then cmd_novo.Focus()
		Else
			lFlagCadastro = 0
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		' Every key-down on the form is forwarded to TeclaFuncao together with the OK and Sair
		' buttons.
		AddHandler Me.KeyDown, AddressOf cadastro_conversao_medicao_KeyDown
	End	Sub

    Private Sub cadastro_conversao_medicao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
