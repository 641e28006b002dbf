' Handles the field events of the fuel-supply note entry form: the client and product codes are
' checked against lookups, the note number, order and unit price are filled in, and each box is
' formatted when focus leaves it. The KeyPress handlers drive the keyboard path (note → product →
' quantity → total → OK, and plate → km → OK), turning Enter into a focus move and swallowing any
' key whose code ends as 0. The handlers share form-level flags (lOpcao, lAutomacaoBico,
' lBloqueiaCombustivel, lCalcLitro, gString). The order of entry matters: the date and note number
' must be set before the order is computed, and the unit price before the quantity.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class mov_nota_abastecimento
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Declared WithEvents so the Handles clauses below can bind the plate, odometer and coupon
	''' handlers to these boxes.
	''' </summary>
	Public WithEvents txtKmVeiculo As System.Windows.Forms.TextBox
	Public WithEvents txtPlacaLetra As System.Windows.Forms.TextBox
	Public WithEvents txtPlacaNumero As System.Windows.Forms.TextBox
	Public WithEvents txtNumeroCupom As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Checks the typed client code in stages. An unknown, inactive or non-enabled client shows a
    ''' message and returns focus to the box. A valid client syncs the combo and then routes focus
    ''' by its convenio code.
    ''' </summary>
    Private Sub txt_cliente_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_cliente.Leave

		' Val gives 0 for blank or non-numeric text, so empty or invalid input skips every check
		' and leaves focus alone.
		If Val(txt_cliente.Text) > 0 Then
            If Cliente.LocalizarCodigo(CInt(Val(txt_cliente.Text))) Then
                If Cliente.Inativo Then
                    MsgBox("O cliente " & Trim(Cliente.RazaoSocial) & " está inativo.", MsgBoxStyle.Information, "Cliente Inativo!")
                    txt_cliente.Focus()
                Else
                    If Not Cliente.GeraNotaAbastecimento Then
                        MsgBox("Cliente: " & Trim(Cliente.RazaoSocial) & vbCrLf & "Não está configurado para gerar Nota de Abastecimento.", MsgBoxStyle.Information, "Operação Não Permitida!")
                        txt_cliente.Focus()
                    Else

                        cboCliente.SelectedValue = CInt(Val(txt_cliente.Text))

                        ' Convenio code 1 has no conveniado list. The conveniado fields are
                        ' cleared and the next note number is filled in, but only when lOpcao is
                        ' 1.
                        If Cliente.CodigoConvenio = 1 Then
                            If lOpcao = 1 Then
                                txt_numero_nota.Text = ProximoNumeroNota().ToString
                            End If
                            txt_cliente_conveniado.Text = ""
                            cboClienteConveniado.SelectedIndex = -1
                            txt_numero_nota.Focus()
                        Else
                            ' Any other convenio code reloads the conveniado combo with only that
                            ' convenio's members, sorted by name, and sends the user to pick one.
                            cboClienteConveniado.DataSource = ClienteConveniado.MontaDS("SELECT [Codigo do Conveniado], Nome FROM Cliente_Conveniado WHERE [Codigo do Convenio] = " & CStr(Cliente.CodigoConvenio) & " ORDER BY Nome").Tables("Cliente_Conveniado").DefaultView
                            cboClienteConveniado.DisplayMember = "Nome"
                            cboClienteConveniado.ValueMember = "Codigo do Conveniado"
                            txt_cliente_conveniado.Focus()
                        End If

                    End If
                End If
            Else
                MsgBox("Cliente não cadastro.", MsgBoxStyle.Information, "Atenção!")
                cboCliente.SelectedValue = -1
                cboCliente.SelectedValue = -1
                txt_cliente.Focus()
            End If
        End If
	End Sub

	''' <summary>
	''' Selecting the whole text on entry lets the first keystroke replace the old coupon number.
	''' </summary>
	Private Sub txtNumeroCupom_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroCupom.Enter
		txtNumeroCupom.SelectionStart = 0
		txtNumeroCupom.SelectionLength = Len(txtNumeroCupom.Text)
	End Sub
	
	''' <summary>
	''' Enter jumps to the product code. Because KeyAscii is zeroed first, Enter is always marked
	''' Handled. Other keys are passed to ValidaInteiro, and any that end as 0 are kept out of the
	''' box.
	''' </summary>
	Private Sub txtNumeroCupom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroCupom.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            txt_produto.Focus()
        End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' A blank coupon becomes "0". Otherwise the parsed value is shown with group separators, so
	''' 1234567 displays as a grouped seven-digit number.
	''' </summary>
	Private Sub txtNumeroCupom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroCupom.Leave
		If txtNumeroCupom.Text <> "" Then
			txtNumeroCupom.Text = Format(fValidaValor(txtNumeroCupom.Text), "###,###,##0")
		Else
			txtNumeroCupom.Text = "0"
		End If
	End Sub

	Private Sub txt_numero_nota_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_numero_nota.Enter
		txt_numero_nota.SelectionStart = 0
		txt_numero_nota.SelectionLength = Len(txt_numero_nota.Text)
	End Sub

	''' <summary>
	''' Same key handling as the coupon box: Enter goes to the product code, and keys zeroed by
	''' ValidaInteiro are dropped.
	''' </summary>
	Private Sub txt_numero_nota_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_numero_nota.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            txt_produto.Focus()
        End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' The order number depends on company, date, period and note number together. It is only
	''' looked up when the date parses and the note number is positive; otherwise it defaults to
	''' "1". The And operator evaluates both tests, which is harmless here because neither one
	''' throws.
	''' </summary>
	Private Sub txt_numero_nota_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_numero_nota.Leave
        If IsDate(txtDataAbastecimento.Text) And Val(txt_numero_nota.Text) > 0 Then
            txtOrdem.Text = MovNotaAbastecimento.ProximaOrdem(gEmpresa, CDate(txtDataAbastecimento.Text), CStr(Val(cbo_periodo.Text)), CLng(txt_numero_nota.Text))
        Else
            txtOrdem.Text = "1"
        End If
    End Sub

    ''' <summary>
    ''' The order is recomputed on every entry as well as when leaving the note number, so a value
    ''' typed by hand survives only until focus comes back to this box.
    ''' </summary>
    Private Sub txtOrdem_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrdem.Enter

        If IsDate(txtDataAbastecimento.Text) And Val(txt_numero_nota.Text) > 0 Then
            txtOrdem.Text = MovNotaAbastecimento.ProximaOrdem(gEmpresa, CDate(txtDataAbastecimento.Text), CStr(Val(cbo_periodo.Text)), CLng(txt_numero_nota.Text))
        Else
            txtOrdem.Text = "1"
        End If
        txtOrdem.SelectionStart = 0
        txtOrdem.SelectionLength = Len(txtOrdem.Text)
    End Sub

    Private Sub txtOrdem_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOrdem.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_produto.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Blank becomes "1", and other text is reduced to its integer value, e.g. "007" becomes "7".
    ''' </summary>
    Private Sub txtOrdem_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOrdem.Leave

        If txtOrdem.Text.Trim.Length = 0 Then
            txtOrdem.Text = "1"
        Else
            txtOrdem.Text = Format(Val(txtOrdem.Text), "#0")
        End If

    End Sub

    Private Sub txt_produto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_produto.DoubleClick

        ChamaAbastecimentoAutomacao()

    End Sub

    ''' <summary>
    ''' Enter moves to the product combo. Ctrl+A (code 1) opens the automation pump lookup instead
    ''' of reaching the box.
    ''' </summary>
    Private Sub txt_produto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_produto.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            cboProduto.Focus()
        ElseIf KeyAscii = 1 Then

            KeyAscii = 0
            ChamaAbastecimentoAutomacao()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing the product code also clears lAutomacaoBico, so a later manual product is not
    ''' treated as coming from a pump.
    ''' </summary>
    Private Sub txt_produto_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_produto.Leave

        If txt_produto.Text = "0" Or txt_produto.Text = "" Then
            lAutomacaoBico = 0
        End If

        ' Validation runs only when a positive code is typed and lOpcao is above 0. Each failing
        ' check returns focus and exits before the combo or price is touched.
        If Val(txt_produto.Text) > 0 And lOpcao > 0 Then

            If Produto.LocalizarCodigo(CInt(Val(txt_produto.Text))) Then
                ' The duplicate-note check runs before the inactive check, so a duplicate is
                ' reported even for an inactive product.
                If ExisteNotaAbastecimento() Then
                    MessageBox.Show("Nota de abastecimento existente.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_produto.Focus()
                    Exit Sub
                End If

                If Produto.Inativo Then
                    MsgBox("O produto " & Trim(Produto.Nome) & " está inativo.", MsgBoxStyle.Information, "Produto Inativo!")
                    txt_produto.Focus()
                    Exit Sub
                End If
                ' For group 4 products, the handler stops without setting the combo or price when
                ' fuel is blocked or a pump value is already set (lAutomacaoBico > 0). Whatever
                ' values are already on the form are kept.
                If Produto.CodigoGrupo = 4 And (lBloqueiaCombustivel Or lAutomacaoBico > 0) Then
                    Exit Sub
                End If
                cboProduto.SelectedValue = CInt(Val(txt_produto.Text))
                '- - - Atualizar Valores - - -
                If Estoque.LocalizarCodigo(gEmpresa, CInt(Val(txt_produto.Text))) Then
                    ' The stock price for this company wins when it is non-zero; otherwise the
                    ' product's base price is used. Both are shown with four decimals, e.g. 5.5
                    ' becomes 5.5000.
                    If Estoque.PrecoVenda <> 0 Then
                        txt_valor_unitario.Text = VB6.Format(Estoque.PrecoVenda, "###,##0.0000")
                    Else
                        txt_valor_unitario.Text = VB6.Format(Produto.PrecoVenda, "###,##0.0000")
                    End If
                Else
                    ' With no stock record, the unit price is cleared and focus goes to it, so the
                    ' user must type a price before the quantity step.
                    MessageBox.Show("Estoque não cadastrado.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_valor_unitario.Text = ""
                    txt_valor_unitario.Focus()
                    Exit Sub
                End If
                txt_quantidade.Focus()
            Else
                MsgBox("Produto não cadastrado.", MsgBoxStyle.Information, "Atenção!")
                txt_produto.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clearing gString on entry starts each quantity edit with that shared buffer empty.
    ''' </summary>
    Private Sub txt_quantidade_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_quantidade.Enter
        txt_quantidade.SelectionStart = 0
        txt_quantidade.SelectionLength = Len(txt_quantidade.Text)
        gString = ""
    End Sub

    ''' <summary>
    ''' A period is rewritten to a comma in the event itself, so the box receives the comma as the
    ''' decimal separator. Ctrl+C (code 3) opens the litre calculator instead of copying text.
    ''' </summary>
    Private Sub txt_quantidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_quantidade.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
            eventArgs.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 3 Then 'Calculadora
            KeyAscii = 0
            ChamaCalcLitros()
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txt_valor_total.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The total is recalculated from the formatted quantity and the current unit price, e.g.
    ''' 5.5000 × 40.00 = 220.00.
    ''' </summary>
    Private Sub txt_quantidade_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_quantidade.Leave

        txt_quantidade.Text = VB6.Format(txt_quantidade.Text, "###,##0.00")
        If fValidaValor(txt_quantidade.Text) > 0 Then
            ' When lCalcLitro is set, the total already on screen is kept and the flag is reset,
            ' so one recalculation is skipped and the next leave recomputes normally.
            If Not lCalcLitro Then
                txt_valor_total.Text = Format(fValidaValor(txt_valor_unitario.Text) * fValidaValor(txt_quantidade.Text), "###,##0.00")
            Else
                lCalcLitro = False
            End If
        Else
            ' A zero or blank quantity leaves the total as it is and only clears gString.
            gString = ""
        End If
    End Sub

    Private Sub txt_valor_total_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_total.Enter
        txt_valor_total.SelectionStart = 0
        txt_valor_total.SelectionLength = Len(txt_valor_total.Text)
    End Sub

    ''' <summary>
    ''' Same period-to-comma rewrite as the quantity box. Enter goes straight to OK.
    ''' </summary>
    Private Sub txt_valor_total_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_total.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
            eventArgs.KeyChar = Chr(KeyAscii)
        End If
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_valor_total_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_total.Leave
        txt_valor_total.Text = VB6.Format(txt_valor_total.Text, "###,##0.00")
    End Sub

    Private Sub txt_valor_unitario_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_unitario.Enter
        txt_valor_unitario.SelectionStart = 0
        txt_valor_unitario.SelectionLength = Len(txt_valor_unitario.Text)
    End Sub

    ''' <summary>
    ''' Enter returns to the quantity, so changing the price and pressing Enter lets the quantity
    ''' leave handler recompute the total.
    ''' </summary>
    Private Sub txt_valor_unitario_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor_unitario.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
            eventArgs.KeyChar = Chr(KeyAscii)
        End If
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_quantidade.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Four decimals are kept for the unit price, while quantity and total use two.
    ''' </summary>
    Private Sub txt_valor_unitario_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor_unitario.Leave
        txt_valor_unitario.Text = VB6.Format(txt_valor_unitario.Text, "###,##0.0000")
    End Sub

    ''' <summary>
    ''' The mask is removed while editing, and the first two characters are selected so typing
    ''' starts by overwriting them. fMascaraData puts the mask back on leave.
    ''' </summary>
    Private Sub txtDataAbastecimento_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataAbastecimento.Enter
        txtDataAbastecimento.Text = fDesmascaraData(txtDataAbastecimento.Text)
        txtDataAbastecimento.SelectionStart = 0
        txtDataAbastecimento.SelectionLength = 2
    End Sub

    ''' <summary>
    ''' Enter moves to the period combo. Like the other numeric boxes, keys zeroed by ValidaInteiro
    ''' are dropped.
    ''' </summary>
    Private Sub txtDataAbastecimento_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataAbastecimento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cbo_periodo.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataAbastecimento_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataAbastecimento.Leave
        txtDataAbastecimento.Text = fMascaraData(txtDataAbastecimento.Text)
    End Sub

    Private Sub txtPlacaLetra_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlacaLetra.GotFocus
        txtPlacaLetra.SelectAll()
    End Sub

    ''' <summary>
    ''' The plate letters go through ValidaLetraMaiuscula instead of ValidaInteiro. Enter advances
    ''' to the plate digits.
    ''' </summary>
    Private Sub txtPlacaLetra_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlacaLetra.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtPlacaNumero.Focus()
        End If
        ValidaLetraMaiuscula(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtPlacaNumero_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlacaNumero.GotFocus
        txtPlacaNumero.SelectAll()
    End Sub

    ''' <summary>
    ''' The plate digits accept only keys that ValidaInteiro leaves non-zero. Enter moves to the
    ''' odometer.
    ''' </summary>
    Private Sub txtPlacaNumero_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlacaNumero.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtKmVeiculo.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtKmVeiculo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKmVeiculo.GotFocus
        txtKmVeiculo.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter from the odometer goes straight to OK, ending the vehicle fields.
    ''' </summary>
    Private Sub txtKmVeiculo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKmVeiculo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' A non-empty odometer is converted with CLng and shown as a whole number with the default
    ''' grouping, e.g. 123456 gets its thousands separator. Empty text is left as it is.
    ''' </summary>
    Private Sub txtKmVeiculo_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKmVeiculo.Leave
        If txtKmVeiculo.Text.Length > 0 Then
            txtKmVeiculo.Text = FormatNumber(CLng(txtKmVeiculo.Text), 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        End If
    End Sub

    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick

    End Sub
End Class
