' Keyboard and focus behaviour for the form's entry text boxes. Every handled box selects its
' whole text when entered, so new typing replaces the old value. In every KeyPress handler, Enter
' (13) moves focus to a fixed next control, and keystrokes in many boxes pass through ValidaValor
' or ValidaInteiro. Leaving a money box reformats it to two decimals, and leaving a unit price box
' recomputes its total. Due-date boxes swap between fDesmascaraData text while being edited and
' fMascaraData text once left. Two Enter chains both end at btnOk: one runs from unit price
' through the due dates and buyer to txtObservacao, the other from cheque value through the
' portfolio, duplicate and interest boxes to txtObservacaoPagamento. Option Strict Off lets
' strings go straight into FormatNumber and lets Asc's Integer narrow into the Short KeyAscii.
Option Strict Off
Option Explicit On

Partial Public Class MovimentoOrdemCompra
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' These boxes are declared WithEvents so the Handles clauses in this class can attach their
	''' Enter, KeyPress and Leave handlers.
	''' </summary>
	Public WithEvents txtValorFreteUnitario As System.Windows.Forms.TextBox
	Public WithEvents txtObservacaoPagamento As System.Windows.Forms.TextBox
	Public WithEvents txtDataVencimento2 As System.Windows.Forms.TextBox
	Public WithEvents txtDataVencimento3 As System.Windows.Forms.TextBox
	Public WithEvents txtDataVencimento4 As System.Windows.Forms.TextBox
	Public WithEvents txtDataVencimento5 As System.Windows.Forms.TextBox
	Public WithEvents txtDataVencimento6 As System.Windows.Forms.TextBox
	Public WithEvents txtDataVencimento1 As System.Windows.Forms.TextBox

	''' <summary>
	''' Leaving quantity only reformats it; no total is recomputed here, so totals follow quantity
	''' only when a unit price box is left afterwards.
	''' </summary>
	Private Sub txtQuantidade_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQuantidade.Leave
		
		' Blank or all-space text is left untouched, because FormatNumber cannot convert an empty
		' string to a number.
		If (txtQuantidade.Text.Trim() <> "") Then
			txtQuantidade.Text = FormatNumber(txtQuantidade.Text, 2)
			
		End If
	End Sub
	
	''' <summary>
	''' Selecting everything on entry means the first keystroke replaces the previous value instead
	''' of appending to it.
	''' </summary>
	Private Sub txtValorUnitario_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorUnitario.Enter
		txtValorUnitario.SelectAll()
	End Sub
	
	''' <summary>
	''' Enter jumps to txtValorTotal; other keys go through ValidaValor before the Handled check.
	''' </summary>
	Private Sub txtValorUnitario_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorUnitario.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		' Clearing KeyAscii to 0 marks the Enter key as consumed, so the check below sets Handled
		' and the box gets no carriage return or beep.
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtValorTotal.Focus()
		End If
		
		' The check after this call suppresses the keystroke whenever KeyAscii ends up as 0.
		ValidaValor(KeyAscii)
		' Setting Handled stops the TextBox from inserting the character, which is how a rejected
		' or consumed key is dropped.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' The unit price is formatted before the total is derived, so the multiplication reads the
	''' same two-decimal text that the user sees.
	''' </summary>
	Private Sub txtValorUnitario_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorUnitario.Leave
		
		If (txtValorUnitario.Text.Trim() <> "") Then
			txtValorUnitario.Text = FormatNumber(txtValorUnitario.Text, 2)
			' The total is recomputed only when fValidaValor gives a quantity above zero; with a
			' zero or blank quantity the existing total is left as it was.
			If (fValidaValor(txtQuantidade.Text) > 0) Then
				' Example: quantity 4 and unit price 2.5 give 10, shown as 10 with two decimal
				' places in the current culture's format.
				txtValorTotal.Text = FormatNumber(fValidaValor(txtQuantidade.Text) * fValidaValor(txtValorUnitario.Text), 2)
			End If
		End If
	End Sub
	
	
	Private Sub txtValorTotal_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorTotal.Enter
		txtValorTotal.SelectAll()
	End Sub
	
	''' <summary>
	''' Enter moves on to the freight unit price, so after the product total the chain continues
	''' with freight.
	''' </summary>
	Private Sub txtValorTotal_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorTotal.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtValorFreteUnitario.Focus()
		End If
		
		ValidaValor(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Only reformats the text; a total typed here by hand is kept and is not checked against
	''' quantity times unit price.
	''' </summary>
	Private Sub txtValorTotal_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorTotal.Leave
		
		If (txtValorTotal.Text.Trim() <> "") Then
			txtValorTotal.Text = FormatNumber(txtValorTotal.Text, 2)
			
		End If
	End Sub
	
	Private Sub txtNumeroNota_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroNota.Enter
		txtNumeroNota.SelectAll()
	End Sub
	
	''' <summary>
	''' The invoice number box filters keys through ValidaValor, like the money boxes, and Enter
	''' leads into the first due date.
	''' </summary>
	Private Sub txtNumeroNota_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroNota.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtDataVencimento1.Focus()
		End If
		
		ValidaValor(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	
	''' <summary>
	''' On entry the displayed mask is removed with fDesmascaraData, so editing works on the bare
	''' text.
	''' </summary>
	Private Sub txtDataVencimento1_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento1.Enter
		txtDataVencimento1.Text = fDesmascaraData(txtDataVencimento1.Text)
		' Only the first four characters are selected, so typing overwrites that leading part and
		' keeps whatever follows it.
		txtDataVencimento1.SelectionStart = 0
		txtDataVencimento1.SelectionLength = 4
		
	End Sub
	
	''' <summary>
	''' Due-date boxes filter keys with ValidaInteiro instead of ValidaValor; Enter steps to the
	''' next due date.
	''' </summary>
	Private Sub txtDataVencimento1_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataVencimento1.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtDataVencimento2.Focus()
		End If
		
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' fMascaraData puts the mask back on leaving, which reverses the fDesmascaraData call made on
	''' entry.
	''' </summary>
	Private Sub txtDataVencimento1_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento1.Leave
		txtDataVencimento1.Text = fMascaraData(txtDataVencimento1.Text)
		
		' An empty result skips the remaining due dates and sends focus straight to the buyer
		' name. Calling Focus inside Leave moves focus again while the first move is still in
		' progress.
		If txtDataVencimento1.Text = "" Then
			txtNomeComprador.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Due dates 2 to 6 repeat the pattern of date 1: unmask and select four characters on entry,
	''' integer keys only, remask on leave.
	''' </summary>
	Private Sub txtDataVencimento2_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento2.Enter
		txtDataVencimento2.Text = fDesmascaraData(txtDataVencimento2.Text)
		txtDataVencimento2.SelectionStart = 0
		txtDataVencimento2.SelectionLength = 4
		
	End Sub
	
	Private Sub txtDataVencimento2_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataVencimento2.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtDataVencimento3.Focus()
		End If
		
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtDataVencimento2_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento2.Leave
		txtDataVencimento2.Text = fMascaraData(txtDataVencimento2.Text)
		
		' As with every due date, an empty date ends the sequence by jumping to txtNomeComprador.
		If txtDataVencimento2.Text = "" Then
			txtNomeComprador.Focus()
		End If
	End Sub
	
	Private Sub txtDataVencimento3_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento3.Enter
		txtDataVencimento3.Text = fDesmascaraData(txtDataVencimento3.Text)
		txtDataVencimento3.SelectionStart = 0
		txtDataVencimento3.SelectionLength = 4
		
	End Sub
	
	Private Sub txtDataVencimento3_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataVencimento3.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtDataVencimento4.Focus()
		End If
		
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtDataVencimento3_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento3.Leave
		txtDataVencimento3.Text = fMascaraData(txtDataVencimento3.Text)
		
		If txtDataVencimento3.Text = "" Then
			txtNomeComprador.Focus()
		End If
	End Sub
	
	Private Sub txtDataVencimento4_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento4.Enter
		txtDataVencimento4.Text = fDesmascaraData(txtDataVencimento4.Text)
		txtDataVencimento4.SelectionStart = 0
		txtDataVencimento4.SelectionLength = 4
		
	End Sub
	
	Private Sub txtDataVencimento4_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataVencimento4.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtDataVencimento5.Focus()
		End If
		
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtDataVencimento4_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento4.Leave
		txtDataVencimento4.Text = fMascaraData(txtDataVencimento4.Text)
		
		If txtDataVencimento4.Text = "" Then
			txtNomeComprador.Focus()
		End If
	End Sub
	
	Private Sub txtDataVencimento5_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento5.Enter
		txtDataVencimento5.Text = fDesmascaraData(txtDataVencimento5.Text)
		txtDataVencimento5.SelectionStart = 0
		txtDataVencimento5.SelectionLength = 4
		
	End Sub
	
	Private Sub txtDataVencimento5_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataVencimento5.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtDataVencimento6.Focus()
		End If
		
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtDataVencimento5_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento5.Leave
		txtDataVencimento5.Text = fMascaraData(txtDataVencimento5.Text)
		
		If txtDataVencimento5.Text = "" Then
			txtNomeComprador.Focus()
		End If
	End Sub
	
	Private Sub txtDataVencimento6_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento6.Enter
		txtDataVencimento6.Text = fDesmascaraData(txtDataVencimento6.Text)
		txtDataVencimento6.SelectionStart = 0
		txtDataVencimento6.SelectionLength = 4
		
	End Sub
	
	''' <summary>
	''' The last due date hands Enter to the buyer name instead of another date.
	''' </summary>
	Private Sub txtDataVencimento6_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDataVencimento6.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtNomeComprador.Focus()
		End If
		
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' An empty sixth date also leads to txtNomeComprador, which is where Enter from this box goes
	''' as well.
	''' </summary>
	Private Sub txtDataVencimento6_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataVencimento6.Leave
		txtDataVencimento6.Text = fMascaraData(txtDataVencimento6.Text)
		
		If txtDataVencimento6.Text = "" Then
			txtNomeComprador.Focus()
		End If
	End Sub
	
	Private Sub txtNomeComprador_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNomeComprador.Enter
		txtNomeComprador.SelectAll()
	End Sub
	
	''' <summary>
	''' No validation call here, so every key except Enter reaches the box unchanged.
	''' </summary>
	Private Sub txtNomeComprador_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeComprador.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtObservacao.Focus()
		End If
		
		' KeyAscii can only be 0 here when Enter was pressed, so this suppresses the Enter key
		' alone.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	

	
	Private Sub txtObservacao_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtObservacao.Enter
		txtObservacao.SelectAll()
	End Sub
	
	''' <summary>
	''' Free-text note with no key filter. Enter ends the product entry chain at btnOk.
	''' </summary>
	Private Sub txtObservacao_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtObservacao.KeyPress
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
    ''' Start of the second Enter chain, covering the cheque and payment boxes.
    ''' </summary>
    Private Sub txtValorCheque_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorCheque.Enter
        txtValorCheque.SelectAll()

    End Sub

    ''' <summary>
    ''' Cheque value keys pass through ValidaValor; Enter moves to the cheque number.
    ''' </summary>
    Private Sub txtValorCheque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorCheque.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumeroCheque.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Formats on LostFocus instead of Leave as the other money boxes do. The result is the same
    ''' two-decimal text, but LostFocus fires later in the focus change.
    ''' </summary>
    Private Sub txtValorCheque_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorCheque.LostFocus


        If (txtValorCheque.Text.Trim() <> "") Then
            txtValorCheque.Text = FormatNumber(txtValorCheque.Text, 2)
        End If
    End Sub

    Private Sub txtNumeroCheque_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroCheque.Enter
        txtNumeroCheque.SelectAll()


    End Sub

    ''' <summary>
    ''' Cheque number uses ValidaInteiro, and Enter moves to the current account box.
    ''' </summary>
    Private Sub txtNumeroCheque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroCheque.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtContaCorrente.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtContaCorrente_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtContaCorrente.Enter

        txtContaCorrente.SelectAll()


    End Sub

    ''' <summary>
    ''' Account box has no key filter, so any character is accepted; only Enter is swallowed.
    ''' </summary>
    Private Sub txtContaCorrente_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtContaCorrente.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoBanco.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtCodigoBanco_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigoBanco.Enter
        txtCodigoBanco.SelectAll()

    End Sub

    ''' <summary>
    ''' Bank code keys are filtered with ValidaInteiro before the Handled check.
    ''' </summary>
    Private Sub txtCodigoBanco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoBanco.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)


        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoAgencia.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtCodigoAgencia_enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigoAgencia.Enter
        txtCodigoAgencia.SelectAll()

    End Sub

    ''' <summary>
    ''' Enter from the branch code leaves the cheque group and moves to the portfolio value.
    ''' </summary>
    Private Sub txtCodigoAgencia_keypress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoAgencia.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorCarteira.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtValorCarteira_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorCarteira.Enter

        txtValorCarteira.SelectAll()

    End Sub

    ''' <summary>
    ''' Portfolio value is a money box: ValidaValor filters its keys and Leave formats it to two
    ''' decimals.
    ''' </summary>
    Private Sub txtValorCarteira_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorCarteira.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorDuplicata.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same blank guard as the other money boxes, so an emptied box stays empty and is not
    ''' formatted.
    ''' </summary>
    Private Sub txtValorCarteira_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorCarteira.Leave


        If (txtValorCarteira.Text.Trim() <> "") Then
            txtValorCarteira.Text = FormatNumber(txtValorCarteira.Text, 2)
        End If
    End Sub

    Private Sub txtValorDuplicata_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorDuplicata.Enter
        txtValorDuplicata.SelectAll()

    End Sub

    ''' <summary>
    ''' Enter moves from the duplicate value to the duplicate number.
    ''' </summary>
    Private Sub txtValorDuplicata_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorDuplicata.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumeroDuplicata.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Example: leaving the box with 150 shows 150 with two decimals in the culture's format.
    ''' </summary>
    Private Sub txtValorDuplicata_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorDuplicata.Leave


        If (txtValorDuplicata.Text.Trim() <> "") Then
            txtValorDuplicata.Text = FormatNumber(txtValorDuplicata.Text, 2)
        End If
    End Sub

    Private Sub txtNumeroDuplicata_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroDuplicata.Enter

        txtNumeroDuplicata.SelectAll()

    End Sub

    ''' <summary>
    ''' Duplicate number has no key filter; only Enter is consumed, and it moves to the days-late
    ''' box.
    ''' </summary>
    Private Sub txtNumeroDuplicata_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroDuplicata.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDiasAtrazo.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtDiasAtrazo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDiasAtrazo.Enter

        txtDiasAtrazo.SelectAll()

    End Sub

    ''' <summary>
    ''' Days late is filtered with ValidaValor, not ValidaInteiro, and Enter moves to interest.
    ''' </summary>
    Private Sub txtDiasAtrazo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDiasAtrazo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtJuros.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtJuros_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtJuros.Enter
        txtJuros.SelectAll()

    End Sub

    ''' <summary>
    ''' Interest keys go through ValidaValor; Enter advances to the fees box.
    ''' </summary>
    Private Sub txtJuros_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtJuros.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtTaxas.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Interest is reformatted to two decimals and is not combined with any other field here.
    ''' </summary>
    Private Sub txtJuros_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtJuros.Leave


        If (txtJuros.Text.Trim() <> "") Then
            txtJuros.Text = FormatNumber(txtJuros.Text, 2)
        End If
    End Sub

    Private Sub txtTaxas_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxas.Enter
        txtTaxas.SelectAll()

    End Sub

    ''' <summary>
    ''' Enter from fees goes to the payment note, the last box before btnOk in this chain.
    ''' </summary>
    Private Sub txtTaxas_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxas.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtObservacaoPagamento.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtTaxas_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaxas.Leave


        If (txtTaxas.Text.Trim() <> "") Then
            txtTaxas.Text = FormatNumber(txtTaxas.Text, 2)
        End If
    End Sub

    Private Sub txtValorFreteUnitario_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorFreteUnitario.Enter

        txtValorFreteUnitario.SelectAll()

    End Sub

    ''' <summary>
    ''' Enter moves from the freight unit price to the freight total.
    ''' </summary>
    Private Sub txtValorFreteUnitario_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorFreteUnitario.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorFreteTotal.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Mirrors txtValorUnitario_leave, but derives the freight total from the same product
    ''' quantity.
    ''' </summary>
    Private Sub txtValorFreteUnitario_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorFreteUnitario.Leave


        If (txtValorFreteUnitario.Text.Trim() <> "") Then
            txtValorFreteUnitario.Text = FormatNumber(txtValorFreteUnitario.Text, 2)
            ' With a zero or blank quantity the freight total is left unchanged rather than set to
            ' zero.
            If (fValidaValor(txtQuantidade.Text) > 0) Then
                ' Example: quantity 4 and freight unit price 0.75 give a freight total of 3, shown
                ' with two decimals.
                txtValorFreteTotal.Text = FormatNumber(fValidaValor(txtQuantidade.Text) * fValidaValor(txtValorFreteUnitario.Text), 2)
            End If
        End If
    End Sub

    Private Sub txtValorFreteTotal_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorFreteTotal.Enter
        txtValorFreteTotal.SelectAll()

    End Sub

    ''' <summary>
    ''' Enter from the freight total goes back to the invoice number, which joins the freight boxes
    ''' to the due-date part of the chain.
    ''' </summary>
    Private Sub txtValorFreteTotal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValorFreteTotal.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumeroNota.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Formats a typed or derived freight total; as with txtValorTotal, no check is made against
    ''' quantity times unit price.
    ''' </summary>
    Private Sub txtValorFreteTotal_leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValorFreteTotal.Leave


        If (txtValorFreteTotal.Text.Trim() <> "") Then
            txtValorFreteTotal.Text = FormatNumber(txtValorFreteTotal.Text, 2)
        End If
    End Sub

    Private Sub txtObservacaoPagamento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtObservacaoPagamento.Enter

        txtObservacaoPagamento.SelectAll()

    End Sub

    ''' <summary>
    ''' Payment note has no key filter; Enter ends the payment chain at btnOk.
    ''' </summary>
    Private Sub txtObservacaoPagamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtObservacaoPagamento.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()

        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
