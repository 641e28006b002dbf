' Wires keyboard and click events for the cheque options on this form. Pressing Enter on an option
' checkbox moves focus to a fixed next control and swallows the key. Clicking a cheque field label
' stores that field's number in the shared lCampo and then calls CorPadrao. Choosing a paper-type
' radio button loads the cheque configuration through BuscaConfiguracaoCheque with 1 or 2.
Partial Friend Class cadastro_configuracao
	Inherits System.Windows.Forms.Form

	Private Sub chk_programacao_antiga_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_programacao_antiga.KeyPress
		' Enter (13) is set to 0 after moving focus, so the next test marks the key handled. Any
		' other key keeps its code and reaches the checkbox normally, so space still toggles it.
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		If KeyAscii = 13 Then
			KeyAscii = 0
			msk_hora_fechamento_1.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub chk_programacao_antiga_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk_programacao_antiga.Leave
		' Leaving the checkbox refreshes enabled state through MostraEnabled, including when Enter
		' moves focus to msk_hora_fechamento_1 above.
		Call MostraEnabled()
	End Sub

	Private Sub chk_reducao_z_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_reducao_z.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter here jumps to cmd_ok rather than to another option field.
			cmd_ok.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' With no Handles clause, this handler runs only if it is attached with AddHandler.
	''' </summary>
	Private Sub chk_tef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_solicitacao_tef.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub chk_unifica_caixa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_unifica_caixa.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		If KeyAscii = 13 Then
			KeyAscii = 0
			chk_leitora_cheque.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub lbl_ano_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_ano.Click
		' Labels map to fixed field numbers: valor 1, extenso_1 2, extenso_2 3, favorecido 4,
		' cidade 5, dia 6, mes 7, ano 8. lCampo is set before CorPadrao runs.
		lCampo = 8
		Call CorPadrao()
	End Sub

	Private Sub lbl_cidade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_cidade.Click
		lCampo = 5
		Call CorPadrao()
	End Sub

	Private Sub lbl_dia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_dia.Click
		lCampo = 6
		Call CorPadrao()
	End Sub

	Private Sub lbl_extenso_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_extenso_1.Click
		lCampo = 2
		Call CorPadrao()
	End Sub

	Private Sub lbl_extenso_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_extenso_2.Click
		lCampo = 3
		Call CorPadrao()
	End Sub

	Private Sub lbl_favorecido_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_favorecido.Click
		lCampo = 4
		Call CorPadrao()
	End Sub

	Private Sub lbl_mes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_mes.Click
		lCampo = 7
		Call CorPadrao()
	End Sub

	Private Sub lbl_valor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lbl_valor.Click
		lCampo = 1
		Call CorPadrao()
	End Sub

    Private Sub rbtnFolhaAvulsa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnFolhaAvulsa.CheckedChanged
        ' CheckedChanged fires on both the radio losing the check and the one gaining it, so the
        ' Checked test loads only the newly selected layout, here 1.
        If rbtnFolhaAvulsa.Checked Then
            BuscaConfiguracaoCheque(1)
        End If
    End Sub

    Private Sub rbtnFormularioContinuo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnFormularioContinuo.CheckedChanged
        ' The same guard applies here, and formulario continuo loads layout 2.
        If rbtnFormularioContinuo.Checked Then
            BuscaConfiguracaoCheque(2)
        End If
    End Sub
End Class
