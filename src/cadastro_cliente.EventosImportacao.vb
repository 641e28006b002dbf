' Handles keyboard flow and input rules for the customer form, and imports customers from
' fixed-width text files. Most KeyPress handlers turn Enter into a jump to the next field, and
' some switch the tadDados page first. Phone fields are unmasked on Enter and re-masked on Leave,
' and numeric fields filter keys through ValidaInteiro or ValidaValor. The two import routines
' read one record per line into the shared Cliente and Credito objects, then call Cliente.Incluir
' and Credito.Incluir for each record. xDesmascaraTelefoneNH strips phone punctuation from the
' imported text, choosing its layout by length.
Option Strict Off
Option Explicit On
Partial Friend Class cadastro_cliente
	Inherits System.Windows.Forms.Form
	
	'Variável de controle para saber se o usuário entrou para
	'Incluir, Alterar ou Deletar
	
	'Váriaveis de instancia das Classes para TAD...
	
	Private Sub txt_identidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_identidade.KeyPress
		' Enter (13) is zeroed here so the block below marks the key handled; the same pattern
		' repeats in every KeyPress handler in this file, each with its own next field.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_orgao_emissor.Focus()
		End If
		
		If KeyAscii = 0 Then
			' Handled = True keeps the TextBox from processing the key, so Enter is not inserted
			' or beeped.
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_orgao_emissor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_orgao_emissor.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			msk_cgc.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_razao_social_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_razao_social.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_endereco.Focus()
		End If
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_razao_social_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_razao_social.Leave
		' The duplicate check runs only when lOpcao equals 1 and the name is not empty; it does
		' not block saving, it only asks.
		If lOpcao = 1 And Not txt_razao_social.Text = "" Then
			If Cliente.LocalizarNome(txt_razao_social.Text) Then
				' Button2 is the default, so pressing Enter on the dialog answers No and returns
				' focus to the name field.
				If MessageBox.Show("Já existe cliente cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
					txt_endereco.Focus()
				Else
					txt_razao_social.Focus()
				End If
			End If
		End If
	End Sub
	
	
	Private Sub txtEmail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEmail.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtFormaPagamento.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtFax_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFax.Enter
		' The stored text is unmasked on entry so the user edits bare digits; the Leave handler
		' re-applies the mask.
		txtFax.Text = fDesmascaraTelefone(txtFax.Text)
	End Sub
	
	Private Sub txtFax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFax.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtCelular.Focus()
		End If
		
		' Enter has already been zeroed before this call; only a KeyAscii of 0 afterwards marks
		' the key handled.
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtFax_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFax.Leave
		txtFax.Text = fMascaraTelefone(txtFax.Text)
	End Sub
	
	Private Sub txtFormaPagamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFormaPagamento.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			' The page is switched before Focus because a control on an unselected tab page is
			' hidden and cannot take focus.
			tadDados.SelectedIndex = 1
			txtLimiteCredito.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtPrazo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrazo.Enter
		txtPrazo.SelectAll()
	End Sub
	
	Private Sub txtPrazo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrazo.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtDiasAtrazo.Focus()
		End If
		
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtDiasAtrazo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiasAtrazo.Enter
		txtDiasAtrazo.SelectAll()
	End Sub
	
	Private Sub txtDiasAtrazo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiasAtrazo.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Same page switch as above, this time to page 2 where txtConjuge lives.
			tadDados.SelectedIndex = 2
			txtConjuge.Focus()
		End If
		
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtLimiteCredito_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteCredito.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboAprovado.Focus()
		End If
		
		' Unlike the integer fields, this one uses ValidaValor so a decimal value can be typed.
		ValidaValor(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtLimiteCredito_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimiteCredito.Leave
		' Blank or whitespace-only text is left as is, so an empty limit stays empty instead of
		' being formatted.
		If Not Trim(txtLimiteCredito.Text) = "" Then
			' The text is parsed by fValidaValor and shown with two decimal places in the current
			' culture's number format.
			txtLimiteCredito.Text = FormatNumber(fValidaValor(txtLimiteCredito.Text), 2)
		End If
	End Sub
	
	Private Sub txtConjuge_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConjuge.Enter
		txtConjuge.SelectAll()
	End Sub
	
	Private Sub txtConjuge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConjuge.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			mskCpfConjuge.Focus()
		End If
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub mskCpfConjuge_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskCpfConjuge.Enter
		' The masked box has no SelectAll, so the whole text is selected through SelStart and
		' SelLength.
		mskCpfConjuge.SelStart = 0
		mskCpfConjuge.SelLength = mskCpfConjuge.Text.Length
	End Sub
	
	Private Sub mskCpfConjuge_KeyPressEvent(ByVal sender As Object, ByVal e As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles mskCpfConjuge.KeyPressEvent
		' This ActiveX event has no Handled flag; the key code is zeroed instead.
		If e.keyAscii = 13 Then
			e.keyAscii = 0
			txtNomeMae.Focus()
		End If
	End Sub
	
	Private Sub txtNomeMae_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeMae.Enter
		txtNomeMae.SelectAll()
	End Sub
	
	Private Sub txtNomeMae_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeMae.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboGrupoCliente.Focus()
		End If
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txt_telefone_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_telefone.Enter
		' Unmasked on entry and re-masked on Leave, like txtFax and txtTelefone2.
		txt_telefone.Text = fDesmascaraTelefone(txt_telefone.Text)
	End Sub
	
	Private Sub txt_telefone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_telefone.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtTelefone2.Focus()
		End If
		
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txt_telefone_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_telefone.Leave
		txt_telefone.Text = fMascaraTelefone(txt_telefone.Text)
	End Sub
	
	Private Sub txtTelefone2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelefone2.Enter
		txtTelefone2.Text = fDesmascaraTelefone(txtTelefone2.Text)
	End Sub
	
	Private Sub txtTelefone2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTelefone2.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtFax.Focus()
		End If
		
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtTelefone2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelefone2.Leave
		txtTelefone2.Text = fMascaraTelefone(txtTelefone2.Text)
	End Sub
	
	Private Sub chk_imprime_duplicata_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_imprime_duplicata.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtInscricaoEstadual.Focus()
		End If
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub chk_inativo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_inativo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			cbo_vencimento.Focus()
		End If
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub ImportaClientesSoltevio()
		Dim sr As IO.StreamReader
		Dim strArquivo As String
		Dim lTexto As String
		Dim lCodigo As Integer
		
		' The path is fixed; if the file is absent the user is told and nothing is imported.
		strArquivo = "C:\Bradeza.Net\clientes soltevio.txt"
		If Not System.IO.File.Exists(strArquivo) Then
			MessageBox.Show("Arquivo texto de clientes nao encontrado.", "Importacao abortada!", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If
		
		sr = New IO.StreamReader(strArquivo, System.Text.Encoding.Default)
		Try
		
		' Peek returns -1 at end of stream, so the loop reads every line, including a last one
		' without a line break.
		Do Until sr.Peek = -1
			lTexto = sr.ReadLine
			
			' Header lines, which begin with "NOME", are skipped.
			If Mid(lTexto, 1, 4) = "NOME" Then
				'NADA
			Else
				' Mid is 1-based, so this reads columns 410 to 412. A blank or non-numeric code
				' makes CLng throw, which ends the import at that line; the Finally block still
				' closes the reader.
				lCodigo = CLng(Mid(lTexto, 410, 3).Trim())
				
				' Cliente and Credito are reused for every line, so each field the record needs is
				' assigned again on each pass.
				Cliente.Codigo = lCodigo
				Cliente.RazaoSocial = Mid(lTexto, 1, 40).Trim()
				Cliente.Endereco = Mid(lTexto, 162, 40).Trim()
				Cliente.Bairro = Mid(lTexto, 204, 30).Trim()
				Cliente.UF = Mid(lTexto, 158, 2).Trim()
				Cliente.Cidade = Mid(lTexto, 135, 20).Trim()
				' The postal code keeps 2, 3 and 3 characters and drops the separators at columns
				' 237 and 241: "12.345-678" starting at column 235 gives "12345678".
				Cliente.CEP = Mid(lTexto, 235, 2) & Mid(lTexto, 238, 3) & Mid(lTexto, 242, 3)
				Cliente.CPF = fDesmascaraNumeroString(Mid(lTexto, 292, 12).Trim())
				
				' Two blanks at column 306 mean no CGC, so the field is set empty rather than
				' unmasking blank text.
				If Mid(lTexto, 306, 2) = "  " Then
					Cliente.CGC = ""
				Else
					Cliente.CGC = fDesmascaraNumeroString(Mid(lTexto, 306, 18).Trim())
				End If
				
				Cliente.Identidade = ""
				Cliente.OrgaoEmissor = ""
				
				Cliente.InscricaoEstadual = Mid(lTexto, 326, 14).Trim()
				Cliente.CodigoVencimento = 1
				Cliente.CodigoConvenio = 1
				Cliente.Empresa = 1
				Cliente.Inativo = False
				Cliente.ImprimeDuplicata = True
				Cliente.Email = Mid(lTexto, 355, 38).Trim()
				Cliente.FormaPagamento = Mid(lTexto, 101, 11).Trim()
				Cliente.GeraNotaAbastecimento = True
				Cliente.ImprimeDadosECF = True
				
				Credito.TipoPessoa = 3
				' The credit record takes the same code as the customer.
				Credito.Codigo = lCodigo
				Credito.Limite = 0
				Credito.Aprovado = True
				Credito.Condicao = "Ó"
				Credito.Prazo = 30
				Credito.DiasAtraso = 5
				
				Cliente.NomeConjuge = ""
				Cliente.CPFConjuge = ""
				Cliente.NomeMae = ""
				Cliente.CodigoGrupoCliente = 1
				' Phone and mobile come from 13-character columns, trimmed before
				' xDesmascaraTelefoneNH so its length cases line up.
				Cliente.Telefone = xDesmascaraTelefoneNH(Mid(lTexto, 247, 13).Trim())
				Cliente.Telefone2 = ""
				Cliente.FAX = ""
				Cliente.Celular = xDesmascaraTelefoneNH(Mid(lTexto, 262, 13).Trim())
				' The date text is built from columns 343, 346 and 349 joined with slashes, with a
				' fixed time appended.
				Cliente.DataAlteracao = Mid(lTexto, 343, 2) & "/" & Mid(lTexto, 346, 2) & "/" & Mid(lTexto, 349, 4) & " 00:00:01"
				Cliente.DescontoEspecial = False
				
				' Credit is inserted only after the customer insert succeeds. Either failure shows
				' a dialog and the loop moves on, so a bad file can raise one dialog per line.
				If Cliente.Incluir() = True Then
					If Credito.Incluir = False Then
						MessageBox.Show("Não foi possível incluir o Credito!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					End If
				Else
					MessageBox.Show("Não foi possível incluir este Cliente!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			End If
		Loop
		
		Finally
			' Runs on normal end and when a line throws, so the file is not left open.
			sr.Close()
		End Try
	End Sub
	
	''' <summary>
	''' Same layout as ImportaClientesSoltevio except for three fields. The code is read at column
	''' 397 and offset by 500, the city starts at column 132, and the fax is read from column 277.
	''' </summary>
	Private Sub ImportaClientesFelicidade()
		Dim sr As IO.StreamReader
		Dim strArquivo As String
		Dim lTexto As String
		Dim lCodigo As Integer
		
		' Same fixed-path check as the other importer, pointed at a different file.
		strArquivo = "C:\Bradeza.Net\clientes felicidade.txt"
		If Not System.IO.File.Exists(strArquivo) Then
			MessageBox.Show("Arquivo texto de clientes nao encontrado.", "Importacao abortada!", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If
		
		sr = New IO.StreamReader(strArquivo, System.Text.Encoding.Default)
		Try
		
		Do Until sr.Peek = -1
			lTexto = sr.ReadLine
			
			If Mid(lTexto, 1, 4) = "NOME" Then
				'NADA
			Else
				lCodigo = CLng(Mid(lTexto, 397, 3).Trim())
				' The offset is applied before both Cliente.Codigo and Credito.Codigo are
				' assigned, so a code "  7" becomes 507 in both records.
				lCodigo = lCodigo + 500
				
				Cliente.Codigo = lCodigo
				Cliente.RazaoSocial = Mid(lTexto, 1, 40).Trim()
				Cliente.Endereco = Mid(lTexto, 162, 40).Trim()
				Cliente.Bairro = Mid(lTexto, 204, 30).Trim()
				Cliente.UF = Mid(lTexto, 158, 2).Trim()
				Cliente.Cidade = Mid(lTexto, 132, 20).Trim()
				Cliente.CEP = Mid(lTexto, 235, 2) & Mid(lTexto, 238, 3) & Mid(lTexto, 242, 3)
				Cliente.CPF = fDesmascaraNumeroString(Mid(lTexto, 292, 12).Trim())
				
				If Mid(lTexto, 306, 2) = "  " Then
					Cliente.CGC = ""
				Else
					Cliente.CGC = fDesmascaraNumeroString(Mid(lTexto, 306, 18).Trim())
				End If
				
				Cliente.Identidade = ""
				Cliente.OrgaoEmissor = ""
				
				Cliente.InscricaoEstadual = Mid(lTexto, 326, 14).Trim()
				Cliente.CodigoVencimento = 1
				Cliente.CodigoConvenio = 1
				Cliente.Empresa = 1
				Cliente.Inativo = False
				Cliente.ImprimeDuplicata = True
				Cliente.Email = Mid(lTexto, 355, 38).Trim()
				Cliente.FormaPagamento = Mid(lTexto, 101, 11).Trim()
				Cliente.GeraNotaAbastecimento = True
				Cliente.ImprimeDadosECF = True
				
				Credito.TipoPessoa = 3
				Credito.Codigo = lCodigo
				Credito.Limite = 0
				Credito.Aprovado = True
				Credito.Condicao = "Ó"
				Credito.Prazo = 30
				Credito.DiasAtraso = 5
				
				Cliente.NomeConjuge = ""
				Cliente.CPFConjuge = ""
				Cliente.NomeMae = ""
				Cliente.CodigoGrupoCliente = 1
				Cliente.Telefone = xDesmascaraTelefoneNH(Mid(lTexto, 247, 13).Trim())
				Cliente.Telefone2 = ""
				' Unlike the other importer, the fax is filled here rather than left empty.
				Cliente.FAX = xDesmascaraTelefoneNH(Mid(lTexto, 277, 13).Trim())
				Cliente.Celular = xDesmascaraTelefoneNH(Mid(lTexto, 262, 13).Trim())
				Cliente.DataAlteracao = Mid(lTexto, 343, 2) & "/" & Mid(lTexto, 346, 2) & "/" & Mid(lTexto, 349, 4) & " 00:00:01"
				Cliente.DescontoEspecial = False
				
				' Same insert order and error handling as the other importer: credit only after a
				' successful customer insert.
				If Cliente.Incluir() = True Then
					If Credito.Incluir = False Then
						MessageBox.Show("Não foi possível incluir o Credito!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					End If
				Else
					MessageBox.Show("Não foi possível incluir este Cliente!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			End If
		Loop
		
		Finally
			sr.Close()
		End Try
	End Sub
	
	''' <summary>
	''' Takes phone text from the import file and returns it without punctuation; text it does not
	''' recognise is returned unchanged.
	''' </summary>
	Public Function xDesmascaraTelefoneNH(ByVal pTelefone As String) As String
		Dim i As Short
		Dim lAchouNaoNumerico As Boolean
		
		lAchouNaoNumerico = False
		
		' An empty string skips the loop, is treated as all-numeric and is returned as is.
		For i = 1 To pTelefone.Length
			If Not IsNumeric(Mid(pTelefone, i, 1)) Then
				lAchouNaoNumerico = True
				Exit For
			End If
		Next 
		
		' Text made only of digits is already unmasked and is returned untouched.
		If Not lAchouNaoNumerico Then
			xDesmascaraTelefoneNH = pTelefone
			Exit Function
		End If
		
		' Length is taken after trimming but positions are counted on pTelefone itself; the import
		' callers trim first, so both agree. For example "555-1234" gives "555" and "1234", so
		' "5551234".
		If pTelefone.Trim().Length = 8 Then
			xDesmascaraTelefoneNH = Mid(pTelefone, 1, 3) & Mid(pTelefone, 5, 4)
		ElseIf pTelefone.Trim().Length = 9 Then 
			' For example "5555-1234" gives "55551234".
			xDesmascaraTelefoneNH = Mid(pTelefone, 1, 4) & Mid(pTelefone, 6, 4)
		ElseIf pTelefone.Trim().Length = 13 Then 
			' A leading "0" is added to the two-digit area code: "(51)5555-1234" becomes
			' "05155551234".
			xDesmascaraTelefoneNH = "0" & Mid(pTelefone, 2, 2) & Mid(pTelefone, 5, 4) & Mid(pTelefone, 10, 4)
		ElseIf pTelefone.Trim().Length = 14 Then 
			' For example "(051) 555-1234" gives "051" & "555" & "1234", so "0515551234".
			xDesmascaraTelefoneNH = Mid(pTelefone, 2, 3) & Mid(pTelefone, 7, 3) & Mid(pTelefone, 11, 4)
		ElseIf pTelefone.Trim().Length = 15 Then 
			' For example "(051) 5555-1234" gives "05155551234".
			xDesmascaraTelefoneNH = Mid(pTelefone, 2, 3) & Mid(pTelefone, 7, 4) & Mid(pTelefone, 12, 4)
		Else
			' Any other length keeps its punctuation.
			xDesmascaraTelefoneNH = pTelefone
		End If
	End Function
	
End Class
