' Loads and saves one company's configuration on a tabbed form, drawing on three stores: setup
' record 1, two cheque-layout records keyed by gEmpresa and cheque type 1 or 2, and the general
' Configuracao record for gEmpresa. BuscaDados fills the screen and inserts default records for
' any that are missing. cmd_ok runs ValidaCampos, calls AtualTabe, writes an audit entry and saves
' each store, then calls BuscaDados again so the screen shows what was stored. The lCampo field
' selects which of eight cheque print positions the two margin boxes edit. Most key handlers turn
' Enter into a focus jump along a fixed field chain and stop the keystroke.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class cadastro_configuracao
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Reloads every value the form shows and creates default records where lookups fail, so after
	''' it runs both cheque types and the Configuracao row exist for gEmpresa unless an insert
	''' fails. cmd_cancelar calls it to throw away edits, and cmd_ok calls it after saving.
	''' </summary>
	Private Sub BuscaDados()
		' The three fields are cleared first, so a field keeps no stale text if none of the
		' AtualTela2, AtualTela3 or AtualTela4 calls runs below.
		txt_quantidade_periodo.Text = ""
		txtQuantidadeBico.Text = ""
		msk_custo_duplicata.Text = ""
		
		' A missing setup record only produces a warning. AtualTela still runs, whatever the
		' lookup returned.
		If Setup.LocalizarCodigo((1)) = False Then
            MessageBox.Show("Setup não cadastrado!", "Erro de Integridade")
        End If
        AtualTela()
		
		' The type-1 (single sheet) layout is looked up first. If it is missing, hard-coded top
		' and left offsets for each printed cheque field are assigned and inserted.
		If ConfiguracaoCheque.LocalizarCodigo(gEmpresa, (1)) Then
			rbtnFolhaAvulsa.Checked = True
		Else
			ConfiguracaoCheque.Empresa = gEmpresa
			ConfiguracaoCheque.TipoCheque = (1)
			ConfiguracaoCheque.ValorSuperior = 0.6
			ConfiguracaoCheque.ValorEsquerda = 13.5
			ConfiguracaoCheque.Extenso1Superior = 1.6
			ConfiguracaoCheque.Extenso1Esquerda = 1.7
			ConfiguracaoCheque.Extenso2Superior = 2.3
			ConfiguracaoCheque.Extenso2Esquerda = 0.5
			ConfiguracaoCheque.FavorecidoSuperior = 2.9
			ConfiguracaoCheque.FavorecidoEsquerda = 0.5
			ConfiguracaoCheque.CidadeSuperior = 3.5
			ConfiguracaoCheque.CidadeEsquerda = 8.5
			ConfiguracaoCheque.DiaSuperior = 3.5
			ConfiguracaoCheque.DiaEsquerda = 10.5
			ConfiguracaoCheque.MesSuperior = 3.5
			ConfiguracaoCheque.MesEsquerda = 11.7
			ConfiguracaoCheque.AnoSuperior = 3.5
			ConfiguracaoCheque.AnoEsquerda = 15.9
			ConfiguracaoCheque.Incluir()
		End If
		
		' Both branches end with rbtnFormularioContinuo checked, so the type-2 step decides that
		' radio's state whatever the type-1 step did.
		If ConfiguracaoCheque.LocalizarCodigo(gEmpresa, (2)) Then
			rbtnFormularioContinuo.Checked = True
		Else
			' Only TipoCheque is set before the insert. Empresa and the sixteen offsets are
			' whatever ConfiguracaoCheque holds after the type-1 step. When type 1 was just
			' created, those are the defaults above.
			ConfiguracaoCheque.TipoCheque = (2)
			ConfiguracaoCheque.Incluir()
			rbtnFormularioContinuo.Checked = True
		End If
		
		' When the row is found, the three AtualTela2-4 calls run directly. When it is not,
		' defaults are inserted and the row is looked up again before the same three calls.
		If Configuracao.LocalizarCodigo(gEmpresa) Then
			AtualTela2()
			AtualTela3()
			AtualTela4()
		Else
			Configuracao.Empresa = gEmpresa
			Configuracao.QuantidadePeriodos = 3
			Configuracao.QuantidadeBico = 6
			Configuracao.CustoDuplicata = 0
			Configuracao.QuantidadeIlha = 1
			' Five 'N' characters padded with spaces to a fixed width. The other defaults set the
			' individual Boolean options explicitly.
			Configuracao.OutrasConfiguracoes = "NNNNN               "
			Configuracao.IntegraMovimentoBombaCaixa = True
			Configuracao.AlteraAberturaBomba = True
			Configuracao.AlteraPrecoMovimentoBomba = True
			Configuracao.ECFBaixaEstoque = True
			Configuracao.AlteraPrecoProdutoPelaVenda = False
			Configuracao.InverteEncerrantenaPlanilha = False
			Configuracao.IdentificaFuncionarioaCadaCupom = True
			Configuracao.RelacaoNotasnoCaixa = False
			Configuracao.Incluir()
			' If the insert or this second lookup fails, the AtualTela2-4 calls are skipped and no
			' message is shown. The three fields cleared at the top then stay empty.
			If Configuracao.LocalizarCodigo(gEmpresa) Then
				AtualTela2()
				AtualTela3()
				AtualTela4()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Highlights the cheque field chosen by lCampo and loads its two offsets into the margin
	''' boxes. All eight labels are reset to blue first, so exactly one label is red when lCampo is
	''' 1 to 8. For any other value no label is red, and the margin boxes keep their text.
	''' </summary>
	Private Sub CorPadrao()
		
		lbl_valor.ForeColor = System.Drawing.Color.Blue
		lbl_extenso_1.ForeColor = System.Drawing.Color.Blue
		lbl_extenso_2.ForeColor = System.Drawing.Color.Blue
		lbl_favorecido.ForeColor = System.Drawing.Color.Blue
		lbl_cidade.ForeColor = System.Drawing.Color.Blue
		lbl_dia.ForeColor = System.Drawing.Color.Blue
		lbl_mes.ForeColor = System.Drawing.Color.Blue
		lbl_ano.ForeColor = System.Drawing.Color.Blue
		
		
		If lCampo = 1 Then
			lbl_valor.ForeColor = System.Drawing.Color.Red
			' The format gives two decimals with digit grouping, and the separators follow the
			' current culture. The default ValorEsquerda of 13.5 shows as 13.50 with the culture's
			' decimal mark.
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.ValorSuperior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.ValorEsquerda, "###,##0.00")
		ElseIf lCampo = 2 Then 
			lbl_extenso_1.ForeColor = System.Drawing.Color.Red
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.Extenso1Superior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.Extenso1Esquerda, "###,##0.00")
		ElseIf lCampo = 3 Then 
			lbl_extenso_2.ForeColor = System.Drawing.Color.Red
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.Extenso2Superior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.Extenso2Esquerda, "###,##0.00")
		ElseIf lCampo = 4 Then 
			lbl_favorecido.ForeColor = System.Drawing.Color.Red
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.FavorecidoSuperior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.FavorecidoEsquerda, "###,##0.00")
		ElseIf lCampo = 5 Then 
			lbl_cidade.ForeColor = System.Drawing.Color.Red
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.CidadeSuperior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.CidadeEsquerda, "###,##0.00")
		ElseIf lCampo = 6 Then 
			lbl_dia.ForeColor = System.Drawing.Color.Red
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.DiaSuperior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.DiaEsquerda, "###,##0.00")
		ElseIf lCampo = 7 Then 
			lbl_mes.ForeColor = System.Drawing.Color.Red
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.MesSuperior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.MesEsquerda, "###,##0.00")
		ElseIf lCampo = 8 Then 
			lbl_ano.ForeColor = System.Drawing.Color.Red
			txt_margem_superior.Text = VB6.Format(ConfiguracaoCheque.AnoSuperior, "###,##0.00")
			txt_margem_esquerda.Text = VB6.Format(ConfiguracaoCheque.AnoEsquerda, "###,##0.00")
		End If
		
		' Focus goes to the top-margin box so the user can type the new offset right away. Its
		' Enter handler selects the text.
		txt_margem_superior.Focus()
		
	End Sub
	
	
	''' <summary>
	''' Closing steps shared by the exit path: an audit entry with code 11, then gFormAberto is
	''' cleared.
	''' </summary>
	Private Sub Finaliza()
		Call GravaAuditoria(1, Me.Name, 11, "")
		
		gFormAberto = False
	End Sub
	
	''' <summary>
	''' When chk_programacao_antiga is checked, the eight closing-time boxes, their labels and
	''' chk_reducao_z are disabled. Otherwise they are all enabled.
	''' </summary>
	Private Sub MostraEnabled()
		
		Dim sEnabled As Boolean
		If chk_programacao_antiga.CheckState = System.Windows.Forms.CheckState.Checked Then
			sEnabled = False
		Else
			sEnabled = True
		End If
		msk_hora_fechamento_1.Enabled = sEnabled
		msk_hora_fechamento_2.Enabled = sEnabled
		msk_hora_fechamento_3.Enabled = sEnabled
		msk_hora_fechamento_4.Enabled = sEnabled
		msk_hora_fechamento_5.Enabled = sEnabled
		msk_hora_fechamento_6.Enabled = sEnabled
		msk_hora_fechamento_7.Enabled = sEnabled
		msk_hora_fechamento_8.Enabled = sEnabled
		lbl_hora_fechamento_1.Enabled = sEnabled
		lbl_hora_fechamento_2.Enabled = sEnabled
		lbl_hora_fechamento_3.Enabled = sEnabled
		lbl_hora_fechamento_4.Enabled = sEnabled
		lbl_hora_fechamento_5.Enabled = sEnabled
		lbl_hora_fechamento_6.Enabled = sEnabled
		lbl_hora_fechamento_7.Enabled = sEnabled
		lbl_hora_fechamento_8.Enabled = sEnabled
		chk_reducao_z.Enabled = sEnabled
		
	End Sub
	
	''' <summary>
	''' The list is cleared before adding, so repeated calls never duplicate entries. Each item
	''' carries the value 1 or 2 as its item data.
	''' </summary>
	Private Sub PreencheCboFormulario()
		
		cbo_formulario.Items.Clear()
		cbo_formulario.Items.Add(New VB6.ListBoxItem("Formulário Contínuo - 220 x 280", 1))
		cbo_formulario.Items.Add(New VB6.ListBoxItem("A4 - 220 x 320", 2))
		
	End Sub
	
	''' <summary>
	''' Checks run in a fixed order and stop at the first failure. That failure shows a message,
	''' moves focus to the offending control and returns False. True comes back only when every
	''' check passes.
	''' </summary>
	Public Function ValidaCampos() As Boolean
		
		Dim MudaValidacao As Boolean = False
		
		If cbo_formulario.SelectedIndex = -1 Then
			MessageBox.Show("Escolha um tipo de formulário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cbo_formulario.Focus()
		ElseIf Val(txt_quantidade_periodo.Text) <= 0 Then 
			MessageBox.Show("Informe a quantidade de período.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txt_quantidade_periodo.Focus()
		ElseIf Val(txt_quantidade_periodo.Text) > 4 Then 
			MessageBox.Show("A quantidade de período não pode ser maior que 4.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txt_quantidade_periodo.Focus()
		ElseIf Val(txtQuantidadeBico.Text) <= 0 Then 
			MessageBox.Show("Informe a última bomba.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtQuantidadeBico.Focus()
		ElseIf fValidaValor2((msk_custo_duplicata.Text)) <= 0 Then 
			MessageBox.Show("Informe o custo bancário por duplicata.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			msk_custo_duplicata.Focus()
		ElseIf txtNomeclaturaCaixa.Text.Trim = "" Then
			MessageBox.Show("Informe a nomeclatura de caixa/período/turno.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtNomeclaturaCaixa.Focus()
		Else
			MudaValidacao = True
		End If
		
		Return MudaValidacao
		
	End Function
	
    ''' <summary>
    ''' Writes audit code 9 and reloads from storage, which discards unsaved edits on every tab.
    ''' </summary>
    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        Call GravaAuditoria(1, Me.Name, 9, "")

        BuscaDados()
        cmd_sair.Focus()
    End Sub

    ''' <summary>
    ''' The order matters. The fields are validated, AtualTabe runs, and only then are the audit
    ''' entry and the saves done.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        Dim Tipo_Cheque As Short
        ' Any runtime error in the save sequence jumps to TrataErro and is shown as a message. No
        ' later step runs after the error.
        On Error GoTo TrataErro

        If ValidaCampos() = True Then
            AtualTabe()
            Call GravaAuditoria(1, Me.Name, 10, "")
            ' A setup save failure only produces a warning, and the configuration save still runs.
            If Setup.Alterar((1)) = False Then
                MessageBox.Show("Setup não foi alterado!", "Erro de Integridade")
            End If
            ' The cheque layout is saved only when the Configuracao save succeeds. The screen is
            ' reloaded after the cheque save is attempted.
            If Configuracao.Alterar(gEmpresa) Then
                'Alterado o IF abaixo pra atender a nova configuração do cheque pra multiemp-
                'resas.
                If rbtnFolhaAvulsa.Checked Then
                    Tipo_Cheque = 1
                Else
                    Tipo_Cheque = 2
                End If
                If Not ConfiguracaoCheque.Alterar(gEmpresa, Tipo_Cheque) Then
                    MessageBox.Show("Configuração de Cheque não foi alterada!", "Erro de Integridade")
                End If
                BuscaDados()
            Else
                MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            cmd_sair.Focus()
        End If
        ' Stops the normal path here so it does not fall into the error display below.
        Exit Sub
TrataErro:
        MessageBox.Show(Err.Description, "Erro Interno", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Finaliza already clears gFormAberto before the form closes.
    ''' </summary>
    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Call Finaliza()

        Me.Close()
        gFormAberto = False
    End Sub

    Private Sub cbo_formulario_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_formulario.KeyPress
        ' In the KeyPress handlers a KeyAscii of 0 means "swallow this key". Enter (13) is zeroed
        ' after focus moves, so it never reaches the control.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            txt_quantidade_periodo.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub msk_custo_duplicata_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles msk_custo_duplicata.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Keys.Delete has the value 46, the same code as the '.' character. A typed period is
        ' therefore replaced by a comma, the decimal mark this value is entered with.
        If KeyAscii = System.Windows.Forms.Keys.Delete Then
            KeyAscii = Asc(",")
        ElseIf KeyAscii = System.Windows.Forms.Keys.Return Then 
            KeyAscii = 0
            chk_unifica_caixa.Focus()
        End If
        ' The possibly replaced character is written back, so the control receives the comma
        ' instead of the period.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub msk_custo_duplicata_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_custo_duplicata.Leave
        ' Val stops at a comma. "2,50" reads as 2 and gets formatted, while "0,50" reads as 0 and
        ' is left as typed.
        If Val(msk_custo_duplicata.Text) > 0 Then
            msk_custo_duplicata.Text = VB6.Format(msk_custo_duplicata.Text, "###,##0.00")
        End If
    End Sub

    ''' <summary>
    ''' On entry the masked box's whole text is selected, so typing replaces the old time.
    ''' Closing-time boxes 2 to 8 repeat this.
    ''' </summary>
    Private Sub msk_hora_fechamento_1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_1.Enter
        msk_hora_fechamento_1.SelStart = 0
        msk_hora_fechamento_1.SelLength = Len(msk_hora_fechamento_1.CtlText)
    End Sub

    Private Sub msk_hora_fechamento_1_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_1.KeyPressEvent
        ' Enter (13) is zeroed and focus moves 1→2→…→8, then on to chk_reducao_z from box 8.
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_hora_fechamento_2.Focus()
        End If
    End Sub

    Private Sub msk_hora_fechamento_2_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_2.Enter
        msk_hora_fechamento_2.SelStart = 0
        msk_hora_fechamento_2.SelLength = Len(msk_hora_fechamento_2.CtlText)
    End Sub

    Private Sub msk_hora_fechamento_2_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_2.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_hora_fechamento_3.Focus()
        End If
    End Sub

    Private Sub msk_hora_fechamento_3_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_3.Enter
        msk_hora_fechamento_3.SelStart = 0
        msk_hora_fechamento_3.SelLength = Len(msk_hora_fechamento_3.CtlText)

    End Sub

    Private Sub msk_hora_fechamento_3_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_3.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_hora_fechamento_4.Focus()
        End If
    End Sub

    Private Sub msk_hora_fechamento_4_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_4.Enter
        msk_hora_fechamento_4.SelStart = 0
        msk_hora_fechamento_4.SelLength = Len(msk_hora_fechamento_4.CtlText)

    End Sub

    Private Sub msk_hora_fechamento_4_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_4.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_hora_fechamento_5.Focus()
        End If
    End Sub

    Private Sub msk_hora_fechamento_5_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_5.Enter
        msk_hora_fechamento_5.SelStart = 0
        msk_hora_fechamento_5.SelLength = Len(msk_hora_fechamento_5.CtlText)

    End Sub

    Private Sub msk_hora_fechamento_5_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_5.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_hora_fechamento_6.Focus()
        End If
    End Sub

    Private Sub msk_hora_fechamento_6_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_6.Enter
        msk_hora_fechamento_6.SelStart = 0
        msk_hora_fechamento_6.SelLength = Len(msk_hora_fechamento_6.CtlText)

    End Sub

    Private Sub msk_hora_fechamento_6_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_6.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_hora_fechamento_7.Focus()
        End If
    End Sub

    Private Sub msk_hora_fechamento_7_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_7.Enter
        msk_hora_fechamento_7.SelStart = 0
        msk_hora_fechamento_7.SelLength = Len(msk_hora_fechamento_7.CtlText)

    End Sub

    Private Sub msk_hora_fechamento_7_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_7.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_hora_fechamento_8.Focus()
        End If
    End Sub

    Private Sub msk_hora_fechamento_8_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_hora_fechamento_8.Enter
        msk_hora_fechamento_8.SelStart = 0
        msk_hora_fechamento_8.SelLength = Len(msk_hora_fechamento_8.CtlText)

    End Sub

    ''' <summary>
    ''' The last box in the closing-time chain hands focus to chk_reducao_z. MostraEnabled enables
    ''' or disables that checkbox together with the boxes.
    ''' </summary>
    Private Sub msk_hora_fechamento_8_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_hora_fechamento_8.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            chk_reducao_z.Focus()
        End If
    End Sub

    Private Sub txt_margem_esquerda_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_margem_esquerda.Enter
        txt_margem_esquerda.SelectionStart = 0
        txt_margem_esquerda.SelectionLength = Len(txt_margem_esquerda.Text)
    End Sub

    ''' <summary>
    ''' Same comma substitution as the other decimal fields. Enter here leaves the cheque tab,
    ''' selects tab index 2 and focuses chk_programacao_antiga.
    ''' </summary>
    Private Sub txt_margem_esquerda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_margem_esquerda.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Delete Then
            KeyAscii = Asc(",")
        ElseIf KeyAscii = System.Windows.Forms.Keys.Return Then 
            KeyAscii = 0
            ' The tab must be selected before Focus is called, because a control on a hidden tab
            ' page cannot take focus.
            tab_dados.SelectedIndex = 2
            chk_programacao_antiga.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The text is reformatted before AtualizaMargem is called, so that call sees the two-decimal
    ''' form of the left offset.
    ''' </summary>
    Private Sub txt_margem_esquerda_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_margem_esquerda.Leave
        txt_margem_esquerda.Text = VB6.Format(txt_margem_esquerda.Text, "###,##0.00")
        Call AtualizaMargem()
    End Sub

    Private Sub txt_margem_superior_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_margem_superior.Enter
        txt_margem_superior.SelectionStart = 0
        txt_margem_superior.SelectionLength = Len(txt_margem_superior.Text)
    End Sub

    ''' <summary>
    ''' Enter moves from the top margin to the left margin, so the pair for the highlighted cheque
    ''' field is filled in order.
    ''' </summary>
    Private Sub txt_margem_superior_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_margem_superior.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Delete Then
            KeyAscii = Asc(",")
        ElseIf KeyAscii = System.Windows.Forms.Keys.Return Then 
            KeyAscii = 0
            txt_margem_esquerda.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same order as the left margin: the text is reformatted first, then AtualizaMargem is called.
    ''' </summary>
    Private Sub txt_margem_superior_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_margem_superior.Leave
        txt_margem_superior.Text = VB6.Format(txt_margem_superior.Text, "###,##0.00")
        Call AtualizaMargem()
    End Sub

    ''' <summary>
    ''' Part of the Enter chain: chk_leitora_cheque → txt_mensagem_cobranca → txt_quantidade_ilha →
    ''' chk_tef.
    ''' </summary>
    Private Sub txt_mensagem_cobranca_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_mensagem_cobranca.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            txt_quantidade_ilha.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause. Enter sends focus to msk_custo_duplicata.
    ''' </summary>
    Private Sub txtQuantidadeIlha_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            msk_custo_duplicata.Focus()
        End If
        ' KeyAscii is tested after ValidaInteiro, so the key is suppressed whenever it is zero at
        ' that point. KeyChar is never rewritten, so these integer handlers can block a key but
        ' cannot replace it.
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_quantidade_ilha_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_quantidade_ilha.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            chk_tef.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_quantidade_periodo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_quantidade_periodo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            ' Enter continues from the period count to the nozzle count, the next field
            ' ValidaCampos checks.
            txtQuantidadeBico.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtQuantidadeBico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidadeBico.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            ' Enter hands focus from the nozzle count to chkAutomacaoBomba.
            chkAutomacaoBomba.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause. Enter moves focus to txt_vias_tef, and other keys go through
    ''' ValidaInteiro.
    ''' </summary>
    Private Sub txt_solicitacao_tef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            txt_vias_tef.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_solicitacao_tef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The format gives a whole number with no grouping. For example, "007" becomes "7".
        txt_solicitacao_tef.Text = VB6.Format(txt_solicitacao_tef.Text, "#########0")
    End Sub

    Private Sub txtUltimaDuplicata_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUltimaDuplicata.Enter
        ' Selects all the text on entry, matching the other fields' select-on-enter behavior.
        txtUltimaDuplicata.SelectAll()
    End Sub

    Private Sub txtUltimaDuplicata_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUltimaDuplicata.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = Keys.Return Then
            KeyAscii = 0
            ' Enter moves focus to chk_ecf_resumido, and other keys are limited by ValidaInteiro.
            chk_ecf_resumido.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter switches to tab index 1 and focuses the top-margin box, which joins the TEF fields to
    ''' the cheque layout tab in the Enter chain.
    ''' </summary>
    Private Sub txt_vias_tef_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            ' The tab is selected before Focus for the same reason as in the left-margin handler.
            tab_dados.SelectedIndex = 1
            txt_margem_superior.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter on this checkbox moves focus to txt_mensagem_cobranca and is swallowed, so the key
    ''' does not reach the checkbox.
    ''' </summary>
    Private Sub chk_leitora_cheque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_leitora_cheque.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
            txt_mensagem_cobranca.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
