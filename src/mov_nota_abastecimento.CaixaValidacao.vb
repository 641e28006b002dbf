' Handles cash-register integration, validation and printing for a fuel supply note form, sharing
' state through form-level fields such as lValorNota, lValorDesconto, lValorAcrescimo,
' lNumeroMovimentoCaixa and the MovCaixaPista and MovNotaAbastecimento records.
' IncluiMovimentoCaixa posts a cash movement for the note itself or for its discount or surcharge.
' LoopExcluiMovimentoCaixa reverses those postings, finding the matching discount or surcharge
' entry from the main entry's complement. Validation functions check the entry fields in a fixed
' order and stop at the first failure. Helper routines fill the combos, compute per-unit custom
' discounts, gate editing by access level and print a fixed-width note header.
Imports CadastroDLL
Imports ComunicaDLL
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class mov_nota_abastecimento
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Posts one cash movement and returns True only when MovCaixaPista.Incluir succeeds. pOperacao
	''' "Desconto" or "Acrescimo" selects those integrations; any other value posts the note itself.
	''' </summary>
	Public Function IncluiMovimentoCaixa(ByVal pOperacao As String) As Boolean
		
		Dim lContaCredito As String
		Dim lContaDebito As String
		Dim lComplemento As String
		Dim lComplemento_1 As String
		Dim lIntegracao As String
        Dim lValorDescontoAux As Decimal = 0
		
		IncluiMovimentoCaixa = False
		
        If pOperacao = "Desconto" Then

            ' The Desconto and Acrescimo branches read lValorNota, which the default branch stores
            ' further down. They therefore rely on a prior default call having set it. For
            ' example, ValorTotal 50.00 with lValorNota 48.00 gives a discount of 2.00.
            lValorDesconto = MovNotaAbastecimento.ValorTotal - lValorNota
            lIntegracao = "NOTA ABASTECIMENTO DESCONTO"
            lValorDescontoAux = lValorDesconto

        ElseIf pOperacao = "Acrescimo" Then

            lValorAcrescimo = lValorNota - MovNotaAbastecimento.ValorTotal
            lIntegracao = "NOTA ABASTECIMENTO ACRESCIMO"
            lValorDescontoAux = lValorAcrescimo

        Else

            lIntegracao = "NOTA ABASTECIMENTO"

            ' The per-unit discount is computed from the text boxes. A positive result is a
            ' discount, a negative one a surcharge, and zero means no custom pricing applies.
            lValorDescontoAux = ValorDescontoUnitario(CInt(Val(txt_cliente.Text)), CInt(Val(txt_produto.Text)), fValidaValor(txt_valor_unitario.Text))

            If CDec(lValorDescontoAux) > 0 Then
                ' Formatting with "00000000.00" and converting back rounds the total to two
                ' decimals. For example, 0.20 × 10.333 = 2.0666, which becomes 2.07.
                lValorDescontoAux = CDec(Format(lValorDescontoAux * fValidaValor(txt_quantidade.Text), "00000000.00"))
            ElseIf CDec(lValorDescontoAux) < 0 Then
                lValorDescontoAux = CDec(Format(lValorDescontoAux * fValidaValor(txt_quantidade.Text), "00000000.00"))
            End If

        End If

		' If the integration name is not configured, nothing is posted and the function returns
		' False after the message.
		If IntegracaoCaixa.LocalizarNome(gEmpresa, lIntegracao) Then
			' DadosInterno carries client, product and order separated by "|@|". The discount and
			' surcharge entries clear it below, so only the main entry holds these keys.
			lComplemento_1 = "NOTAA|@|" & txt_cliente.Text & "|@|" & CStr(txt_produto.Text) & "|@|" & txtOrdem.Text & "|@|"
			
			lContaDebito = IntegracaoCaixa.ContaDebito
			lContaCredito = IntegracaoCaixa.ContaCredito
			
			If pOperacao = "Desconto" Then
				MovCaixaPista.Valor = lValorDescontoAux
				lComplemento_1 = ""
			ElseIf pOperacao = "Acrescimo" Then 
				MovCaixaPista.Valor = lValorDescontoAux
				lComplemento_1 = ""
				' A surcharge swaps the configured accounts, so it is posted in the opposite
				' direction to a discount. LoopExcluiMovimentoCaixa mirrors this by searching with
				' the credit account.
				lContaDebito = IntegracaoCaixa.ContaCredito
                lContaCredito = IntegracaoCaixa.ContaDebito
            Else
                If CDec(lValorDescontoAux) < 0 Then
                    ' With a custom price, the posted value is the net unit price times quantity,
                    ' taken from the record. For example, (5.00 − 0.20) × 10 = 48.00.
                    MovCaixaPista.Valor = CDec(Format((MovNotaAbastecimento.ValorUnitario - MovNotaAbastecimento.ValorDescontoUnitario) * MovNotaAbastecimento.Quantidade, "00000000.00"))
                ElseIf CDec(lValorDescontoAux) > 0 Then
                    MovCaixaPista.Valor = CDec(Format((MovNotaAbastecimento.ValorUnitario - MovNotaAbastecimento.ValorDescontoUnitario) * MovNotaAbastecimento.Quantidade, "00000000.00"))
                Else

                    ' With no custom price, the typed total is posted unchanged.
                    MovCaixaPista.Valor = fValidaValor(txt_valor_total.Text)

                End If

                ' The net value is stored for the later Desconto or Acrescimo call, which compares
                ' it with ValorTotal.
                lValorNota = MovCaixaPista.Valor
                lIntegracao = ""

            End If


			lComplemento = cboCliente.Text			
			MovCaixaPista.Empresa = gEmpresa
			MovCaixaPista.Data = CDate(txtDataAbastecimento.Text)
			MovCaixaPista.NumeroMovimento = 1
			MovCaixaPista.NumeroDocumento = txt_numero_nota.Text
			MovCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
			' The client name is cut to its first 50 characters.
			MovCaixaPista.Complemento = Mid(lComplemento, 1, 50)
			MovCaixaPista.NumeroContaDebito = lContaDebito
			MovCaixaPista.NumeroContaCredito = lContaCredito
			MovCaixaPista.TipoMovimento = lCxTipoMovimento
			MovCaixaPista.CodigoUsuario = lCxCodigoUsuario
			MovCaixaPista.Periodo = CShort(Val(cbo_periodo.Text))
			MovCaixaPista.NumeroIlha = CShort(Val(cboIlha.Text))
			MovCaixaPista.DadosInterno = lComplemento_1
			MovCaixaPista.CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
			
			' When lOpcao is 1, the entry is stamped as newly typed and the alteration stamps are
			' zero-time values. Otherwise the original typing stamps from lCxDataDigitacao and
			' lCxHoraDigitacao are kept, and the alteration is stamped with the current time.
			If lOpcao = 1 Then
				MovCaixaPista.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
				MovCaixaPista.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
				MovCaixaPista.DataAlteracao = CDate("00:00:00")
				MovCaixaPista.HoraAlteracao = CDate("00:00:00")
			Else
				MovCaixaPista.DataDigitacao = lCxDataDigitacao
				MovCaixaPista.HoraDigitacao = lCxHoraDigitacao
				MovCaixaPista.DataAlteracao = CDate(Format(Now, "dd/MM/yyyy"))
				MovCaixaPista.HoraAlteracao = CDate(Format(Now, "HH:mm:ss"))
			End If
			
			If MovCaixaPista.Incluir Then
				' The movement number is kept so that LoopExcluiMovimentoCaixa can locate this
				' entry later.
				lNumeroMovimentoCaixa = MovCaixaPista.NumeroMovimento
				IncluiMovimentoCaixa = True
			End If
			
		Else
			MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
		
	End Function
	
	Private Sub LimpaMSFlexGrid()
		
		Dim Col As Short
		Dim Linha As Short
		
	End Sub
	
	''' <summary>
	''' Resets the entry fields for a new item. When lGravados is nonzero, the note header is kept:
	''' date, period, island, clients, note number and order.
	''' </summary>
	Private Sub LimpaTela()
		
		If lGravados = 0 Then
			txtDataAbastecimento.Text = ""
			cbo_periodo.SelectedIndex = -1
			cbo_periodo.Text = ""
			cbo_tipo_movimento.SelectedIndex = -1
			cbo_tipo_movimento.Text = ""
			cboIlha.SelectedIndex = -1
			cboIlha.Text = ""
			txt_cliente.Text = ""
			cboCliente.SelectedIndex = -1
			cboCliente.Text = ""
			txt_cliente_conveniado.Text = ""
			cboClienteConveniado.SelectedIndex = -1
			cboClienteConveniado.Text = ""
			txt_numero_nota.Text = ""
			txtOrdem.Text = ""
		End If
		' The coupon is reset to "0" rather than "" so that the empty-coupon check in ValidaCampos
		' still passes.
		txtNumeroCupom.Text = "0"
		txt_produto.Text = ""
		cboProduto.SelectedIndex = -1
		cboProduto.Text = ""
		txt_valor_unitario.Text = ""
		txt_quantidade.Text = ""
		txt_valor_total.Text = ""
		lblOrigem.Text = ""
		' These accumulators feed IncluiMovimentoCaixa and must start at zero for each item.
		lValorNota = 0
		lValorDesconto = 0
		lValorAcrescimo = 0
		' Clearing lAutomacaoBico means a blocked fuel product fails ValidaCombustiveis until the
		' field is set again.
		lAutomacaoBico = 0
		
		txt_produto.Enabled = True
		cboProduto.Enabled = True
		txt_quantidade.Enabled = True
		txt_valor_unitario.Enabled = True
		txt_valor_total.Enabled = True

        txtPlacaLetra.Text = ""
        txtPlacaNumero.Text = ""
        txtKmVeiculo.Text = ""

	End Sub
	
	''' <summary>
	''' Deletes the note's main cash movement and then, if the note has a nonzero per-unit discount,
	''' its discount or surcharge movement too.
	''' </summary>
	Private Sub LoopExcluiMovimentoCaixa()
		
		Dim lComplemento As String
		Dim lContaDebito As String
		Dim lIntegracao As String
		
		lComplemento = ""
		
		' The main entry's complement is read before that entry is deleted. It is one of the keys
		' used to find the companion entry afterward.
		If MovNotaAbastecimento.ValorDescontoUnitario <> 0 Then
            If MovCaixaPista.LocalizarCodigo(gEmpresa, lDataAbastecimento, CShort(lNumeroMovimentoCaixa)) Then
                lComplemento = MovCaixaPista.Complemento
            End If
		End If
		
		' The main movement is always removed first, including when no discount exists.
		ExcluiMovimentoCaixa()
		
		If CDec(MovNotaAbastecimento.ValorDescontoUnitario) = 0 Then Exit Sub
		
		' The sign chooses the integration: positive means discount, negative means surcharge.
		' Zero already returned above.
		If CDec(MovNotaAbastecimento.ValorDescontoUnitario) > 0 Then
			lIntegracao = "NOTA ABASTECIMENTO DESCONTO"
		ElseIf CDec(MovNotaAbastecimento.ValorDescontoUnitario) < 0 Then 
			lIntegracao = "NOTA ABASTECIMENTO ACRESCIMO"
		End If
		
		If IntegracaoCaixa.LocalizarNome(gEmpresa, lIntegracao) Then
			
			If CDec(MovNotaAbastecimento.ValorDescontoUnitario) > 0 Then
				lContaDebito = IntegracaoCaixa.ContaDebito
			ElseIf CDec(MovNotaAbastecimento.ValorDescontoUnitario) < 0 Then 
				' A surcharge was posted with the accounts swapped, so its debit side is the
				' integration's credit account.
				lContaDebito = IntegracaoCaixa.ContaCredito
			End If
			
			' The companion entry is matched on company, date, period, island, complement, debit
			' account, the "D" argument and the note number. If it is found, lNumeroMovimentoCaixa
			' is repointed to it before the second delete.
			If MovCaixaPista.LocalizarRegistroEspecial(gEmpresa, lDataAbastecimento, CShort(lPeriodo), CShort(Val(cboIlha.Text)), lComplemento, lContaDebito, "D", MovNotaAbastecimento.NumeroNota.ToString()) Then
				lNumeroMovimentoCaixa = MovCaixaPista.NumeroMovimento
				If Not ExcluiMovimentoCaixa Then
					MessageBox.Show("Não foi possível excluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			End If
			
		Else
			MessageBox.Show("Não existe a conta de integracao: " & lIntegracao, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
		
	End Sub
	
	''' <summary>
	''' Lists islands 1 through Configuracao.QuantidadeIlha. If the configuration is missing or the
	''' count is zero, the combo stays empty and ValidaCampos cannot pass the island check.
	''' </summary>
	Private Sub PreencheCboIlha()
		
		Dim i As Integer
		
		cboIlha.Items.Clear()
		
		If Configuracao.LocalizarCodigo(gEmpresa) Then
			For i = 1 To Configuracao.QuantidadeIlha
				cboIlha.Items.Add(New VB6.ListBoxItem(CStr(i), i))
			Next 
		End If
		
	End Sub
	
	''' <summary>
	''' Periods are fixed at 1 to 4, with text equal to value, so Val(cbo_periodo.Text) yields the
	''' period number.
	''' </summary>
	Private Sub PreencheCboPeriodo()
		
		cbo_periodo.Items.Clear()
		
		cbo_periodo.Items.Add(New VB6.ListBoxItem("1", 1))
		cbo_periodo.Items.Add(New VB6.ListBoxItem("2", 2))
		cbo_periodo.Items.Add(New VB6.ListBoxItem("3", 3))
		cbo_periodo.Items.Add(New VB6.ListBoxItem("4", 4))
		
	End Sub
	
	Private Sub PreencheCboTipoMovimento()
		
		Dim sSQL As String
		Dim ds As DataSet
		
		sSQL = "SELECT Codigo, Nome FROM TipoMovimentoCaixa ORDER BY Nome"
		
		ds = TipoMovimentoCaixa.MontaDS(sSQL)
		
		' The table name "TipoMovimentoCaixa" must match the name under which MontaDS returns the
		' table. Otherwise Tables returns nothing and the binding fails.
		cbo_tipo_movimento.DataSource = ds.Tables("TipoMovimentoCaixa").DefaultView
		cbo_tipo_movimento.DisplayMember = "Nome"
		cbo_tipo_movimento.ValueMember = "Codigo"
		
	End Sub
	
	''' <summary>
	''' Returns the stored counter plus one without writing the increment back. If the counter
	''' record is missing, it is created with Codigo 0, so the first number is 1. If that insert
	''' fails, the function exits returning 1.
	''' </summary>
	Private Function ProximoNumeroNota() As Integer
		
		ProximoNumeroNota = 1
		
        If Not ConfiguracaoDiversa.LocalizarCodigo(gEmpresa, "Contador de Nota de Abastecimento") Then
            ConfiguracaoDiversa.Empresa = gEmpresa
            ConfiguracaoDiversa.Nome = "Contador de Nota de Abastecimento"
            ConfiguracaoDiversa.CampoUtilizado = "Codigo"
            ConfiguracaoDiversa.QuantidadeCasaDecimal = 0
            ConfiguracaoDiversa.QuantidadeCaracter = 0
            ConfiguracaoDiversa.Data = CDate("00:00:00")
            ConfiguracaoDiversa.Hora = CDate("00:00:00")
            ConfiguracaoDiversa.Codigo = 0
            ConfiguracaoDiversa.Valor = 0
            ConfiguracaoDiversa.Verdadeiro = False
            ConfiguracaoDiversa.Texto = ""
            If Not ConfiguracaoDiversa.Incluir Then
                MessageBox.Show("Não foi possível incluir registro de ConfiguracaoDiversa." & vbCrLf & _
                                "Favor entrar em contato com o suporte.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
        End If


		ProximoNumeroNota = ConfiguracaoDiversa.Codigo + 1
		
	End Function
	
	''' <summary>
	''' Checks the fields in screen order, shows a message and focuses the first failing control,
	''' and returns True only when every check passes. The date check comes first because later
	''' routines call CDate on that text.
	''' </summary>
	Public Function ValidaCampos() As Boolean
		
		ValidaCampos = False
		
        If Not IsDate(txtDataAbastecimento.Text) Then
            MessageBox.Show("Informe a data de abastecimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataAbastecimento.Focus()
            Exit Function
        End If

        If cbo_periodo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o período.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_periodo.Focus()
            Exit Function
        End If

        If cbo_tipo_movimento.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o tipo de movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_tipo_movimento.Focus()
            Exit Function
        End If

        If cboIlha.SelectedIndex = -1 Then
            MessageBox.Show("Escolha uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboIlha.Focus()
            Exit Function
        End If

        If cboCliente.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o cliente.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCliente.Focus()
            Exit Function
        End If

        If Not ValidaClienteConveniado() Then
            MessageBox.Show("Escolha o cliente_conveniado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboClienteConveniado.Focus()
            Exit Function
        End If

        If Val(txt_numero_nota.Text) <= 0 Then
            MessageBox.Show("Informe o número da nota.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_numero_nota.Focus()
            Exit Function
        End If

        If Val(txtOrdem.Text) <= 0 Then
            MessageBox.Show("Informe a ordem desta nota.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtOrdem.Focus()
            Exit Function
        End If

        If txtNumeroCupom.Text = "" Then
            MessageBox.Show("Informe o número do cupom fiscal.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroCupom.Focus()
            Exit Function
        End If

        If cboProduto.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o produto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboProduto.Focus()
            Exit Function
        End If

        ' Unit price, quantity and total must each parse to a value greater than zero. The unit
        ' price uses the four-decimal parser and the others the two-decimal one.
        If fValidaValor4(txt_valor_unitario.Text) <= 0 Then
            MessageBox.Show("Informe o valor unitário do produto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_valor_unitario.Focus()
            Exit Function
        End If

        If fValidaValor2(txt_quantidade.Text) <= 0 Then
            MessageBox.Show("Informe a quantidade.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_quantidade.Focus()
            Exit Function
        End If

        If fValidaValor2(txt_valor_total.Text) <= 0 Then
            MessageBox.Show("Informe o valor total.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_valor_total.Focus()
            Exit Function
        End If

        ' The duplicate and fuel checks run last, after every field is known to be filled.
        If ExisteNotaAbastecimento() Then
            MessageBox.Show("Nota de abastecimento existente.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_produto.Focus()
            Exit Function
        End If

        If Not ValidaCombustiveis() Then
            txt_produto.Focus()
            Exit Function
        End If

		ValidaCampos = True
		
	End Function
	
	''' <summary>
	''' Passes when fuel blocking is off or the loaded Produto is not in group code 4. Otherwise it
	''' passes only if lAutomacaoBico is greater than zero, meaning the item came from pump
	''' automation. Produto must already hold the selected product.
	''' </summary>
	Public Function ValidaCombustiveis() As Boolean
		
		ValidaCombustiveis = False
		
		If Not lBloqueiaCombustivel Or Produto.CodigoGrupo <> 4 Then
			ValidaCombustiveis = True
		ElseIf lAutomacaoBico > 0 Then 
			ValidaCombustiveis = True
		Else
			MessageBox.Show("Combustível somente será aceito buscando da Automação de Bombas.", "Produto incompatível!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Function
		End If
		
	End Function
	
	Public Function ValidaClienteConveniado() As Boolean
		
		ValidaClienteConveniado = False
		
        '--------------------------------------------------------------------------------------------
        ' Caso o cliente seja conveniado, é obrigatório escolher qual o mesmo.
        '--------------------------------------------------------------------------------------------
        If (Cliente.CodigoConvenio > 1) And (Not cboClienteConveniado.SelectedIndex = -1) Then
            ValidaClienteConveniado = True
        ElseIf Cliente.CodigoConvenio = 1 Then 
            ValidaClienteConveniado = True
        End If
		
	End Function
	
	''' <summary>
	''' Returns the per-unit price reduction for a client and product, or 0 when no custom rule
	''' exists. A fixed price gives price minus fixed price: 5.00 with fixed 4.80 gives 0.20, and
	''' fixed 5.30 gives −0.30. Otherwise a percentage takes precedence over a flat value, so 4% of
	''' 5.00 gives 0.20. The result is negated to a surcharge when Desconto is False.
	''' </summary>
	Public Function ValorDescontoUnitario(ByVal pCliente As Integer, ByVal pProduto As Integer, ByVal pValorUnitario As Decimal) As Decimal
		
		Dim lDescontoUnitario As Decimal
		
		lDescontoUnitario = 0
		ValorDescontoUnitario = 0
		
		If MovDescontoPersonalizado.LocalizarCodigo(pCliente, pProduto) Then
			If CDec(MovDescontoPersonalizado.PrecoFixo) > 0 Then
				lDescontoUnitario = pValorUnitario - MovDescontoPersonalizado.PrecoFixo
			Else
				If CDec(MovDescontoPersonalizado.PercentualaDescontar) <> 0 Then
					lDescontoUnitario = (pValorUnitario * CDec(MovDescontoPersonalizado.PercentualaDescontar)) / 100
				Else
					lDescontoUnitario = CDec(MovDescontoPersonalizado.ValoraDescontar)
				End If
				If CBool(MovDescontoPersonalizado.Desconto) = False Then
					lDescontoUnitario = lDescontoUnitario * -1
				End If
			End If
			ValorDescontoUnitario = lDescontoUnitario
		End If

	End Function
	
	''' <summary>
	''' Enables Alterar and Excluir for the loaded note. Users above access level 4 must have the
	''' note's company, date and period inside the configured ranges. Notes whose origin is not "ME"
	''' are locked for every level.
	''' </summary>
	Private Sub VerificaLiberacaoDigitacao()
		
		Dim lLiberaDigitacao As Boolean
		
		lLiberaDigitacao = True
		
		If gNivelAcesso > 4 Then
            If (MovNotaAbastecimento.Empresa < gCfgEmpresaI) Or (MovNotaAbastecimento.Empresa > gCfgEmpresaF) Then
                lLiberaDigitacao = False
            ElseIf (MovNotaAbastecimento.DataAbastecimento < gCfgDataI) Or (MovNotaAbastecimento.DataAbastecimento > gCfgDataF) Then
                lLiberaDigitacao = False
            ElseIf (MovNotaAbastecimento.Periodo < gCfgPeriodoI) Or (MovNotaAbastecimento.Periodo > gCfgPeriodoF) Then
                lLiberaDigitacao = False
            End If
		End If
		
		If MovNotaAbastecimento.Origem <> "ME" Then
			lLiberaDigitacao = False
		End If
		
		If lLiberaDigitacao Then
			btnAlterar.Enabled = True
			btnExcluir.Enabled = True
		Else
			btnAlterar.Enabled = False
			btnExcluir.Enabled = False
		End If
		
	End Sub
	
	''' <summary>
	''' Allows the edit when the date matches lCxData, or when the access level is 4 or below.
	''' Otherwise the date and period must fall inside the configured ranges. txtDataAbastecimento
	''' must hold a valid date, or CDate throws.
	''' </summary>
	Public Function VerificaLiberacaoDigitacao2() As Boolean
		
		VerificaLiberacaoDigitacao2 = False
		
		If IsDate(lCxData) Then
			If CDate(lCxData) = CDate(txtDataAbastecimento.Text) Then
				VerificaLiberacaoDigitacao2 = True
				Exit Function
			End If
		End If
		
		If gNivelAcesso <= 4 Then
			VerificaLiberacaoDigitacao2 = True
            Exit Function
        End If

		If (CDate(txtDataAbastecimento.Text) < gCfgDataI) Or (CDate(txtDataAbastecimento.Text) > gCfgDataF) Then
			MessageBox.Show("A data de abastecimento deve estar entre " & VB6.Format(gCfgDataI, "dd/mm/yyyy") & " a " & VB6.Format(gCfgDataF, "dd/mm/yyyy") & ".", "Digitação Não Autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtDataAbastecimento.Focus()
			Exit Function
		End If
		
		' The period is compared as text against gCfgPeriodoI and gCfgPeriodoF.
		If (CStr(cbo_periodo.Text) < gCfgPeriodoI) Or (CStr(cbo_periodo.Text) > gCfgPeriodoF) Then
			MessageBox.Show("O período deve estar entre " & gCfgPeriodoI & " ao " & gCfgPeriodoF & ".", "Digitação Não Autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cbo_periodo.Focus()
            Exit Function
        End If

		VerificaLiberacaoDigitacao2 = True
		
	End Function
	
	''' <summary>
	''' Prints the page header for the given copy: 1 is the station copy, any other value the client
	''' copy. The first call, when lPagina is 0, creates the print file and sends the printer setup.
	''' Every call advances lPagina and resets lLinha for the new page.
	''' </summary>
	Private Sub ImprimeCabecalho(ByVal pViaNumero As Integer)
		
		Dim lDadoParaImprimir As String
		Dim lTamanho As Short
		
		If lPagina = 0 Then
			
			lNomeArquivo = BioCriaImprime
			
			' Lines prefixed "@@" carry printer property commands, while "@" lines carry text sent
			' through Printer.Print.
			BioImprime("@@Printer.ScaleMode = 7")
			BioImprime("@@Printer.PaperSize = 1") ' Tamanho do papel Carta
			
			BioImprime("@@Printer.FontName = Draft 10cpi")
			BioImprime("@@Printer.FontName = Draft 10cpi")
			BioImprime("@@Printer.FontBold = False")
			BioImprime("@@ImprimeTexto ""  "", 1, 2, 2, 1")
			
		End If
		
		lPagina = lPagina + 1
		lLinha = 0
		
		Call Empresa.LocalizarCodigo(gEmpresa)
		
		BioImprime("@@Printer.FontName = Draft 5cpi")
		BioImprime("@@Printer.FontName = Draft 10cpi")
		BioImprime("@@Printer.CurrentY = 0")
		BioImprime("@@Printer.Print "" """)
		BioImprime("@@Printer.FontName = Draft 17cpi")
		BioImprime("@@Printer.CurrentY = 0")
		BioImprime("@@Printer.FontBold = True")
		
		' Each line starts from a fixed 55-character template. The Mid statement overwrites
		' characters in place without changing the length, so longer values are cut at the given
		' width.
		lDadoParaImprimir = "                                                       "
		Mid(lDadoParaImprimir, 4, 38) = gNomeEmpresa
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
		BioImprime("@@Printer.FontBold = False")
		lDadoParaImprimir = "   endereco                                            "
		Mid(lDadoParaImprimir, 4, 54) = Empresa.Endereco.Trim() & "-" & Empresa.Bairro
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
		lDadoParaImprimir = "   cidade                                              "
		Mid(lDadoParaImprimir, 4, 54) = Empresa.Cidade.Trim() & "-" & Empresa.Estado & " FONE: " & fMascaraTelefone(Empresa.Telefone)
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
		lDadoParaImprimir = "-------------------------------------------------------"
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
		lDadoParaImprimir = "   DATA: __/__/____ AS __:__:__          N.NOTA:      _"
		Mid(lDadoParaImprimir, 10, 10) = Format(Now.Date, "dd/MM/yyyy")
		Mid(lDadoParaImprimir, 24, 8) = Format(Now, "HH:mm:ss")
		Mid(lDadoParaImprimir, 24, 8) = Format(Now, "HH:mm:ss")
		lTamanho = Len(Format(MovNotaAbastecimento.NumeroNota, "#####0"))
		' The note number is right-aligned to end at column 55. For example, note 123 has length 3
		' and is written starting at column 53.
		Mid(lDadoParaImprimir, (56 - lTamanho), lTamanho) = Format(MovNotaAbastecimento.NumeroNota, "#####0")
		
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
		If pViaNumero = 1 Then
			lDadoParaImprimir = "   1a Via - (Posto)"
		Else
			lDadoParaImprimir = "   2a Via - (Cliente)"
		End If
		
		BioImprime("@@Printer.FontBold = True")
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		BioImprime("@@Printer.FontBold = False")
		
		lDadoParaImprimir = "-------------------------------------------------------"
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
		lDadoParaImprimir = "COD. NOME DO PRODUTO       UN   UNIT.  QUANT. VLR.TOTAL"
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
		lDadoParaImprimir = "-------------------------------------------------------"
		BioImprime("@Printer.Print " & lDadoParaImprimir)
		
	End Sub
End Class
