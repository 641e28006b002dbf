' Supplies the Enter-key navigation, decimal-comma entry and display formatting for the product
' registration form's fields, and a routine that bulk-imports products from a fixed-width text
' file. Each KeyPress handler turns the Enter key into a focus jump to the next field and swallows
' it. Focus runs name, unit, group; cost, margin, sale price, discount, the check boxes,
' commission, the two dates, then fuel or the second tab's quantities; and ICMS, IPI, COFINS, PIS,
' NCM, ANP, CEST, all ending at btnOk. Leave handlers reformat what was typed, and the margin
' field checks the sale price against cost. The import fills the form's shared Produto and
' EstoquePadrao objects once per line and saves each record under gEmpresa.
Option Strict Off
Option Explicit On

Imports CadastroDLL
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class cadastro_produto
	Inherits System.Windows.Forms.Form

	'Declaração da Variável Global de Controle da Tela

    'Prioriza Segurança
	
    Private Sub txt_margem_lucro_desejada_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_margem_lucro_desejada.Enter

        ' With lPriorizaSeguranca on and gNivelAcesso at 3 or above, focus goes straight to btnOk,
        ' so the margin can't be typed into. The cost and sale price fields apply the same test.
        If lPriorizaSeguranca = True And gNivelAcesso >= 3 Then
            btnOk.Focus()
        Else
            txt_margem_lucro_desejada.SelectionStart = 0
            txt_margem_lucro_desejada.SelectionLength = Len(txt_margem_lucro_desejada.Text)
        End If

    End Sub

    ''' <summary>
    ''' Decimal fields take a typed period (46) as a comma (44), so the comma works as the decimal
    ''' separator. Enter (13) is cleared to 0, which sets Handled and keeps the key out of the box.
    ''' </summary>
    Private Sub txt_margem_lucro_desejada_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_margem_lucro_desejada.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txt_preco_venda.Focus()
        End If
        ' The new character has to be written back to KeyChar for the period-to-comma swap to
        ' reach the text box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the sale price from cost and margin, and offers to replace the current price when
    ''' the two differ.
    ''' </summary>
    Private Sub txt_margem_lucro_desejada_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_margem_lucro_desejada.Leave

        Dim PrecoVendaCalculado As Decimal

        ' The format is applied before the value is read, so what is checked below is the
        ' formatted text.
        txt_margem_lucro_desejada.Text = VB6.Format(txt_margem_lucro_desejada.Text, "##0.00")

        ' A zero or empty margin skips the check, so clearing the margin never prompts.
        If fValidaValor(txt_margem_lucro_desejada.Text) > 0 Then

            ' Price = cost + cost × margin / 100, rounded to two decimals through the format. With
            ' cost 10,00 and margin 50: 10 + 500/100 = 15,00.
            PrecoVendaCalculado = CDec(VB6.Format(fValidaValor(txt_preco_custo.Text) + (fValidaValor(txt_preco_custo.Text) * fValidaValor(txt_margem_lucro_desejada.Text)) / 100, "00000000.00"))

            ' The typed price can hold four decimals while the computed one has two, so a price of
            ' 15,0040 against 15,00 still prompts.
            If fValidaValor(txt_preco_venda.Text) <> PrecoVendaCalculado Then

                ' The default button is No, so pressing Enter in the dialog keeps the current
                ' price.
                If MessageBox.Show("De acordo com a margem de lucro desejada em " & txt_margem_lucro_desejada.Text & "%." & vbLf & _
                                   "O preço de venda deveria ser " & VB6.Format(PrecoVendaCalculado, "###,##0.00") & "." & vbLf & _
                                   "E o preço atual de venda é " & txt_preco_venda.Text & "." & vbLf & vbLf & _
                                   "Deseja alterá-lo?", "Preço de Venda Fora da Margem Desejada!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
                                   Windows.Forms.DialogResult.Yes Then

                    ' Writes the price in the same four-decimal format that txt_preco_venda_Leave
                    ' uses.
                    txt_preco_venda.Text = VB6.Format(PrecoVendaCalculado, "###,##0.0000")

                End If

            End If

        End If

    End Sub

    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_unidade.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Duplicate-name warning. It runs only when lOpcao is 1 and the name is not blank.
    ''' </summary>
    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        If lOpcao = 1 And txt_nome.Text <> "" Then
            If Produto.LocalizarNome(txt_nome.Text) = True Then
                If MessageBox.Show("Já existe produto cadastrado com este nome." & vbLf & vbLf & _
                                   "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
                                   Windows.Forms.DialogResult.No Then
                    ' Answering No sends the user back to the name. Yes leaves the duplicate name
                    ' as typed.
                    txt_nome.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Blocks editing of the cost under the same condition as the margin. Exit Sub keeps the text
    ''' from being selected when focus is pushed away.
    ''' </summary>
    Private Sub txt_preco_custo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_custo.Enter

        If lPriorizaSeguranca = True And gNivelAcesso >= 3 Then
            btnOk.Focus()
            Exit Sub
        End If

        txt_preco_custo.SelectAll()

    End Sub

    ''' <summary>
    ''' Enter moves on to the margin, so its Leave check runs with the newly typed cost.
    ''' </summary>
    Private Sub txt_preco_custo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_preco_custo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txt_margem_lucro_desejada.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Cost keeps four decimals and a thousands separator.
    ''' </summary>
    Private Sub txt_preco_custo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_custo.Leave
        txt_preco_custo.Text = VB6.Format(txt_preco_custo.Text, "####,##0.0000")
    End Sub

    ''' <summary>
    ''' Same rule as the cost field. When it blocks, the price text is not selected.
    ''' </summary>
    Private Sub txt_preco_venda_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_venda.Enter

        If lPriorizaSeguranca = True And gNivelAcesso >= 3 Then
            btnOk.Focus()
            Exit Sub
        End If

        txt_preco_venda.SelectionStart = 0
        txt_preco_venda.SelectionLength = Len(txt_preco_venda.Text)

    End Sub

    ''' <summary>
    ''' Enter leads on to the special discount field.
    ''' </summary>
    Private Sub txt_preco_venda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_preco_venda.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txtDescontoEspecial.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sale price is stored with four decimals, matching the value txt_margem_lucro_desejada_Leave
    ''' writes.
    ''' </summary>
    Private Sub txt_preco_venda_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_venda.Leave
        txt_preco_venda.Text = VB6.Format(txt_preco_venda.Text, "####,##0.0000")
    End Sub

    ''' <summary>
    ''' Last field of the quantities tab. Enter moves to btnOk.
    ''' </summary>
    Private Sub txt_quantidade_maxima_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_quantidade_maxima.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Quantities are shown with two decimals and a thousands separator.
    ''' </summary>
    Private Sub txt_quantidade_maxima_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_quantidade_maxima.Leave
        txt_quantidade_maxima.Text = VB6.Format(txt_quantidade_maxima.Text, "##,###,##0.00")
    End Sub

    Private Sub txt_quantidade_minima_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_quantidade_minima.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txt_quantidade_maxima.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_quantidade_minima_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_quantidade_minima.Leave
        txt_quantidade_minima.Text = VB6.Format(txt_quantidade_minima.Text, "##,###,##0.00")
    End Sub

    Private Sub txt_unidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_unidade.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboGrupo.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

	Private Sub txtCodigoNCM_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoNCM.Enter
		txtCodigoNCM.SelectAll()
	End Sub
	
	Private Sub txtCodigoNCM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoNCM.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            txtCodigoANP.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtCstCofins_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstCofins.Enter
		txtCstCofins.SelectAll()
	End Sub
	
	''' <summary>
	''' The CST fields run ICMS, IPI, COFINS, PIS, then NCM.
	''' </summary>
	Private Sub txtCstCofins_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstCofins.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            txtCstPis.Focus()
		End If
		' KeyChar is not written back here, so any effect of ValidaInteiro on the key comes only
		' through the zero check below, which sets Handled.
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtCstIcms_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstIcms.Enter
		txtCstIcms.SelectAll()
	End Sub
	
	Private Sub txtCstIcms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstIcms.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtCstIpi.Focus()
		End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtCstIpi_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstIpi.Enter
		txtCstIpi.SelectAll()
	End Sub
	
	Private Sub txtCstIpi_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstIpi.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtCstCofins.Focus()
		End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtCstPis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstPis.Enter
		txtCstPis.SelectAll()
	End Sub
	
	Private Sub txtCstPis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstPis.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtCodigoNCM.Focus()
		End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Date fields are unmasked while edited and masked again on Leave, so the user types digits
	''' only.
	''' </summary>
	Private Sub txtDataUltimaCompra_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataUltimaCompra.Enter
		txtDataUltimaCompra.Text = fDesmascaraData(txtDataUltimaCompra.Text)
		txtDataUltimaCompra.SelectionStart = 0
		' Selects the first two characters, so typing overwrites the start of the unmasked date.
		txtDataUltimaCompra.SelectionLength = 2
	End Sub
	
    Private Sub txtDataUltimaCompra_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataUltimaCompra.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataAcerto.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
	
	''' <summary>
	''' Puts the mask back. It pairs with the unmasking done on Enter.
	''' </summary>
	Private Sub txtDataUltimaCompra_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataUltimaCompra.Leave
		txtDataUltimaCompra.Text = fMascaraData(txtDataUltimaCompra.Text)
	End Sub
	
	Private Sub txtDataAcerto_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataAcerto.Enter
		txtDataAcerto.Text = fDesmascaraData(txtDataAcerto.Text)
		txtDataAcerto.SelectionStart = 0
		txtDataAcerto.SelectionLength = 2
	End Sub
	
	''' <summary>
	''' Enter's next stop depends on whether the fuel combo is enabled.
	''' </summary>
	Private Sub txtDataAcerto_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataAcerto.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If cboCombustivel.Enabled = True Then
				cboCombustivel.Focus()
			Else
				' The second tab is selected before the focus call because a control on a hidden
				' tab page can't take focus.
				TabControl1.SelectedIndex = 1
				txt_quantidade_minima.Focus()
			End If
		End If
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtDataAcerto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataAcerto.Leave
		txtDataAcerto.Text = fMascaraData(txtDataAcerto.Text)
	End Sub
	
	Private Sub txtDescontoEspecial_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescontoEspecial.Enter
		txtDescontoEspecial.SelectAll()
	End Sub
	
    ''' <summary>
    ''' Discount takes a comma for a typed period, like the price fields. Enter goes to the first
    ''' exclusivity check box.
    ''' </summary>
    Private Sub txtDescontoEspecial_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescontoEspecial.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoPosto.Focus()
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

	''' <summary>
	''' Discount uses the same two-decimal format as the margin.
	''' </summary>
	Private Sub txtDescontoEspecial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescontoEspecial.Leave
		txtDescontoEspecial.Text = VB6.Format(txtDescontoEspecial.Text, "##0.00")
	End Sub
	
	Private Sub txtPercentualComissao_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPercentualComissao.Enter
		txtPercentualComissao.SelectAll()
	End Sub
	
	''' <summary>
	''' This field has no period-to-comma swap. Keys pass through ValidaValor instead, and only a
	''' zero result suppresses the key.
	''' </summary>
	Private Sub txtPercentualComissao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPercentualComissao.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            txtDataUltimaCompra.Focus()
		End If
		ValidaValor(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Commission is shown with two decimals, like the margin.
	''' </summary>
	Private Sub txtPercentualComissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPercentualComissao.Leave
		txtPercentualComissao.Text = VB6.Format(txtPercentualComissao.Text, "##0.00")
	End Sub
	
    ''' <summary>
    ''' The check boxes take no text. Their KeyPress handlers only turn Enter into a focus jump.
    ''' </summary>
    Private Sub chk_comissao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_comissao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chbImprimeCupomFiscal.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub chk_inativo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_inativo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chk_comissao.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub chkExclusivoLoja_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoLoja.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chk_inativo.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Check boxes chain Posto, Loja, inativo, comissão, then cupom fiscal.
    ''' </summary>
    Private Sub chkExclusivoPosto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chkExclusivoPosto.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkExclusivoLoja.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub chbImprimeCupomFiscal_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chbImprimeCupomFiscal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtPercentualComissao.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

	''' <summary>
	''' Reads a fixed-width text file and, for each line with a usable code, saves a product and
	''' then three stock records. Lines are processed independently, and a failed insert shows a
	''' message and moves on to the next line.
	''' </summary>
	Private Sub ImportaProdutosVelvoLor()
		Dim lContadorEstoquePadrao As Integer
		Dim dLeitor As System.IO.StreamReader
		Dim cArquivo As String
		Dim lLinha As String
        Dim lCodigoProduto As Integer

		' The path is fixed. When the file is missing, the routine shows an error and returns
		' without reading.
		cArquivo = "C:\Bradeza.Net\ProdutosVelvoLor.TXT"
		If System.IO.File.Exists(cArquivo) = False Then
            MessageBox.Show("Arquivo texto de produtos nao encontrado.", "Importacao abortada!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Else
			' The file is decoded with the system's default ANSI code page.
			dLeitor = New System.IO.StreamReader(cArquivo, System.Text.Encoding.Default)
			Try

			' Reads until Peek reports the end of the stream.
			Do While dLeitor.Peek <> -1

				lLinha = dLeitor.ReadLine

				' Columns 1 to 6 hold the product code. Lines whose code is 6 or less, or not
				' numeric, are skipped without any message.
				If IsNumeric(Mid(lLinha, 1, 6).Trim) Then
					' The CLng result is stored in an Integer. Six digits fit within its range.
					lCodigoProduto = CLng(Mid(lLinha, 1, 6).Trim)
				Else
					lCodigoProduto = 0
				End If
				
				If lCodigoProduto > 6 Then
					' Produto is one shared object reused for every line, so each field is set on
					' every pass to keep values from the previous line from carrying over.
					With Produto

						.Codigo = lCodigoProduto
						.CodigoBarra = ""
                        ' Layout used: name at columns 7–46, unit at 47–48, cost at 58–67, sale
                        ' price at 118–127, and a two-character marker at 200–201. Mid returns
                        ' shorter or empty text when a line is shorter.
                        .Nome = Mid(lLinha, 7, 40).Trim
						.Unidade = Mid(lLinha, 47, 2)
						.PrecoCusto = fValidaValor(Mid(lLinha, 58, 10).Trim)
						' Margin, stock limits and dates are fixed defaults. None of them come
						' from the file.
						.MargemLucroDesejada = 50
                        .PrecoVenda = fValidaValor(Mid(lLinha, 118, 10).Trim)
						.EstoqueMinimo = 1
						.EstoqueMaximo = 1
						.DataUltimaCompra = "00:00:00"
						.DataAcerto = "00:00:00"
						.PrecoCustoAnterior = 0
						.PrecoCustoMedio = 0
						.EstoqueFisico = 0
						.Inativo = False
						.Comissao = False
						' Aliquota code 2 unless the marker at column 200 equals "TN", in which
						' case it is 5.
						.CodigoAliquota = 2
						If Mid(lLinha, 200, 2) = "TN" Then
							.CodigoAliquota = 5
						End If
						.CodigoSubGrupo = 1
						.ExclusivoPosto = True
						.ExclusivoLoja = False
                        .TipoCombustivel = "  "
                        .DescontoEspecial = 0
                        .ImprimeCupomFiscal = True
                        .PercentualComissao = 0
                        .ComissaoEmPercentual = True

                        ' Nome was set earlier in this With block, so it can be tested here.
                        ' ToUpper makes the match case-insensitive. Only group and NCM differ
                        ' between the branches; the CST codes are the same in both.
                        If Produto.Nome.ToUpper Like "*FILTRO*" Then
                            .CodigoGrupo = 2 'CONEXOES
                            .CSTICMS = 60
                            .CSTIPI = 0
                            .CSTCOFINS = 1
                            .CSTPIS = 1
                            .CodigoNCM = "84212300"
                        Else
                            .CodigoGrupo = 1 'PRODUTO NORMAL
                            .CSTICMS = 60
                            .CSTIPI = 0
                            .CSTCOFINS = 1
                            .CSTPIS = 1
                            .CodigoNCM = "27101932"
                        End If

                        .TipoProduto = 0 'NORMAL
                        .CodigoServico = 0
                        ' Builds "dd/MM/yyyy HH:mm:ss" from two separate reads of the clock.
                        .DataAlteracao = Format(Now.Date, "dd/MM/yyyy") & " " & Format(Date.Now, "HH:mm:ss")

					End With

					' Stock records are created only after the product insert succeeds.
					If Produto.Incluir(gEmpresa) = True Then
						EstoquePadrao.Empresa = gEmpresa
						EstoquePadrao.CodigoProduto = lCodigoProduto
						' One record for each sub-stock type 1 to 3, each with quantity zero.
						' EstoquePadrao is reused, so only the type changes between passes.
						For lContadorEstoquePadrao = 1 To 3
							EstoquePadrao.CodigoTipoSubEstoque = lContadorEstoquePadrao
							EstoquePadrao.Quantidade = 0
							EstoquePadrao.Observacao = ""
							If EstoquePadrao.Incluir() = False Then
                                MessageBox.Show("Não foi possível incluir o EstoquePadrao!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
							End If
						Next
					Else
                        ' A failed product insert shows this message once per line, and the import
                        ' then carries on with the next line.
                        MessageBox.Show("Não foi possível incluir este produto!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					End If
				End If
				
			Loop 

			Finally
			' The reader is closed once reading ends, even when a line fails.
			dLeitor.Close()
			End Try

		End If

	End Sub

	Private Sub txtCodigoANP_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigoANP.Enter
		txtCodigoANP.SelectAll()
	End Sub
	
	''' <summary>
	''' Enter moves on from ANP to CEST.
	''' </summary>
	Private Sub txtCodigoANP_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoANP.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            txtCEST.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Last field of the tax sequence. Enter moves to btnOk.
	''' </summary>
	Private Sub txtCEST_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCEST.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			btnOk.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	Private Sub txtCEST_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCEST.Enter
		txtCEST.SelectAll()
	End Sub
	
End Class
