' Routines for the fuel-supply note form: they set the next date and period to enter, fill the
' entry fields from a pump-automation record or the litre calculator, rebuild zero totals on
' stored notes, and support insert and delete. Dialogs return their answers through the shared
' gString, which each reader splits with RetiraGString and then clears. Form-level fields carry
' state between these routines and the unshown event handlers. lOpcao = 1 marks insert mode, and
' lAutomacaoBico, lCalcLitro and the lCx fields record what the last dialog or delete produced.
Imports Scripting
Imports Microsoft.VisualBasic.Compatibility
Partial Class mov_nota_abastecimento
	Inherits System.Windows.Forms.Form
	'
	'
	'
	Public WithEvents btnNovo As System.Windows.Forms.Button
	Public WithEvents btnAlterar As System.Windows.Forms.Button
	Public WithEvents btnExcluir As System.Windows.Forms.Button
	Public WithEvents btnPesquisa As System.Windows.Forms.Button
	Public WithEvents btnSair As System.Windows.Forms.Button
	Public WithEvents btnCancelar As System.Windows.Forms.Button
	Public WithEvents btnOk As System.Windows.Forms.Button
	Public WithEvents grbMove As System.Windows.Forms.GroupBox
	Public WithEvents cboIlha As System.Windows.Forms.ComboBox
	Public WithEvents txtOrdem As System.Windows.Forms.TextBox
	'
	Function BuscaProximoCaixa() As Boolean
		BuscaProximoCaixa = False
		If MovNotaAbastecimento.LocalizarUltimo(gEmpresa) Then
			'
			Me.txtDataAbastecimento.Text = fMascaraData(MovNotaAbastecimento.DataAbastecimento)
			' The stored period number is used directly as the combo index, so the period that
			' follows it is offered.
			Dim lPeriodo As String = MovNotaAbastecimento.Periodo
			'
			If MovNotaAbastecimento.Periodo >= lQtdPeriodo Then
				' In an OLE Automation date the whole-number part counts days, so adding 1 gives
				' the same time on the next day.
				Me.txtDataAbastecimento.Text = fMascaraData(System.DateTime.FromOADate(MovNotaAbastecimento.DataAbastecimento.ToOADate + 1))
				lPeriodo = 0
			End If
			'
			Me.cbo_periodo.SelectedIndex = lPeriodo
			Me.cbo_tipo_movimento.SelectedIndex = 0
			Me.cboIlha.SelectedIndex = 0
			'
			BuscaProximoCaixa = True
			'
		Else
			' With no previous note, the proposal is the day before gDataDef, at the first period,
			' movement type and island.
			Me.txtDataAbastecimento.Text = fMascaraData(System.DateTime.FromOADate(gDataDef.ToOADate - 1))
			Me.cbo_periodo.SelectedIndex = 0
			Me.cbo_tipo_movimento.SelectedIndex = 0
			Me.cboIlha.SelectedIndex = 0
		End If
	End Function
	''' <summary>
	''' Lets the user pick a pump-automation record and copies its product, quantity and prices into
	''' the entry fields.
	''' </summary>
	Private Function ChamaAbastecimentoAutomacao() As Boolean
		Dim lForm As New ConsultaAbastecimento
		lForm.ShowDialog()
		'
		If Len(gString) > 0 Then
			' The dialog's answer in gString holds the nozzle, date and time as fields 1 to 3,
			' which together locate the automation record.
			lAutomacaoBico = Val(RetiraGString(1))
			lAutomacaoData = RetiraGString(2)
			lAutomacaoHora = RetiraGString(3)
			gString = ""
			If MovimentoAbastecimento.LocalizarCodigo(gEmpresa, lAutomacaoBico, lAutomacaoData, lAutomacaoHora) Then
				txtOrdem_Enter(txtOrdem, New System.EventArgs)
				If Produto.LocalizarCodigo(MovimentoAbastecimento.CodigoProduto) Then
					Me.cboProduto.SelectedValue = MovimentoAbastecimento.CodigoProduto
				Else
					' On an unknown product lAutomacaoBico is reset to 0, so no automation record
					' stays linked to the entry.
					MsgBox("Produto não cadastrado.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atenção!")
					lAutomacaoBico = 0
					Me.txt_produto.Focus()
					Exit Function
				End If
				Me.txt_produto.Text = MovimentoAbastecimento.CodigoProduto
				Me.txt_quantidade.Text = FormatNumber(MovimentoAbastecimento.Quantidade, 4)
				' These fields are locked so the pump's figures cannot be edited before saving.
				Me.txt_produto.Enabled = False
				Me.cboProduto.Enabled = False
				Me.txt_quantidade.Enabled = False
				Me.txt_valor_unitario.Enabled = False
				Me.txt_valor_total.Enabled = False
				Me.txt_valor_unitario.Text = FormatNumber(MovimentoAbastecimento.ValorUnitario, 4)
				' The total is stored net of the pump discount. For example, 100.00 with a 5.00
				' discount shows 95.00.
				Me.txt_valor_total.Text = FormatNumber(MovimentoAbastecimento.ValorTotal - MovimentoAbastecimento.ValorDesconto, 2)
				Me.btnOk.Focus()
			End If
		End If
	End Function
	''' <summary>
	''' Passes the current unit price to the litre calculator through gValor and takes back its
	''' quantity and total.
	''' </summary>
	Private Sub ChamaCalcLitros()
		Dim lForm As New calc_litro
		'
		gValor = fValidaValor4(txt_valor_unitario.Text)
		lForm.ShowDialog()
		'
		lCalcLitro = True
		'
		txt_quantidade.Text = VB6.Format(RetiraGString(1), "###,##0.00")
		txt_valor_total.Text = VB6.Format(RetiraGString(2), "###,##0.00")
		' gString is cleared so a later reader does not take this answer again.
		gString = ""
		'
		btnOk.Focus()
	End Sub
	''' <summary>
	''' Chooses a fixed product code based on a pattern in the company name, loads its sale price,
	''' then opens the litre calculator.
	''' </summary>
	Private Sub ChamaProdutoEspecial()
		If UCase(gNomeEmpresa) Like "*NORTESUL*" Then
			txt_produto.Text = 1
		Else
			txt_produto.Text = 120
		End If
		If Produto.LocalizarCodigo(txt_produto.Text) Then
			Me.cboProduto.SelectedValue = CInt(txt_produto.Text)
			Me.txt_valor_unitario.Text = VB6.Format(Produto.PrecoVenda, "###,##0.0000")
		Else
			MessageBox.Show("Produto não cadastro.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Me.txt_produto.Focus()
			' The calculator is skipped when the product is missing, so no quantity is computed
			' without a price.
			Return
		End If
		Call ChamaCalcLitros()
	End Sub
	''' <summary>
	''' Rebuilds the total and paid value of every settlement row whose total is 0 for this company.
	''' </summary>
	Private Sub CorrigeBaixaNotaZerado()
		Dim lNota As New DataSet
		Dim lView As New DataView
		Dim lTabela As DataTable
		Dim lIndice As Short
		Dim lSql As String = ""
		'
		Dim BaixaNotaAbastecimento As New CadastroDLL.cBaixaNotaAbastecimento
		'
		lSql &= "SELECT [Data do Abastecimento], [Codigo do Cliente], [Numero da Nota], Ordem, [Codigo do Produto2], Periodo"
		lSql &= "  FROM Baixa_Nota_Abastecimento"
		lSql &= " WHERE [Valor Total] = 0"
		lSql &= "   AND Empresa = " & gEmpresa
		lSql &= " ORDER BY [Data do Abastecimento]"
		'
		lNota = BaixaNotaAbastecimento.MontaDS(lSql)
		'
		lTabela = lNota.Tables(0)
		' Rows are read through the DefaultView, and each one is fetched again by its full
		' seven-part key before it is changed.
		lView = lNota.Tables(0).DefaultView
		'
		For lIndice = 0 To lView.Count - 1
			'
			If BaixaNotaAbastecimento.LocalizarCodigo(gEmpresa, lView(lIndice).Item("Codigo do Cliente"), lView(lIndice).Item("Data do Abastecimento"), lView(lIndice).Item("Numero da Nota"), lView(lIndice).Item("Ordem"), lView(lIndice).Item("Codigo do Produto2"), lView(lIndice).Item("Periodo")) Then
				' The total is unit price times quantity, rounded to two decimals. For example,
				' 3.4567 × 10 = 34.567 gives 34.57. The paid value is then set to the same amount.
				BaixaNotaAbastecimento.ValorTotal = Format(BaixaNotaAbastecimento.ValorUnitario * BaixaNotaAbastecimento.Quantidade, "0000000000.00")
				BaixaNotaAbastecimento.ValorPago = BaixaNotaAbastecimento.ValorTotal
				If Not BaixaNotaAbastecimento.Alterar(gEmpresa, lView(lIndice).Item("Codigo do Cliente"), lView(lIndice).Item("Data do Abastecimento"), lView(lIndice).Item("Numero da Nota"), lView(lIndice).Item("Ordem"), lView(lIndice).Item("Codigo do Produto2"), lView(lIndice).Item("Periodo")) Then
					MessageBox.Show("erro ao alterar baixa nota")
				End If
			End If
			'
		Next
		'
		lView.Dispose()
		lTabela.Dispose()
		'
	End Sub
	''' <summary>
	''' Does the same rebuild on the note movement table, recomputing only the total because that
	''' table has no paid value.
	''' </summary>
	Private Sub CorrigeNotaZerado()
		Dim lNota As New DataSet
		Dim lView As New DataView
		Dim lTabela As DataTable
		Dim lIndice As Short
		Dim lSql As String = ""
		'
		lSql &= "SELECT [Data do Abastecimento], [Codigo do Cliente], [Numero da Nota], Ordem, [Codigo do Produto2], Periodo"
		lSql &= "  FROM Movimento_Nota_Abastecimento"
		lSql &= " WHERE [Valor Total] = 0"
		lSql &= "   AND Empresa = " & gEmpresa
		lSql &= " ORDER BY [Data do Abastecimento]"
		'
		lNota = MovNotaAbastecimento.MontaDS(lSql)
		'
		lTabela = lNota.Tables(0)
		lView = lNota.Tables(0).DefaultView
		'
		For lIndice = 0 To lView.Count - 1
			'
			If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, lView(lIndice).Item("Codigo do Cliente"), lView(lIndice).Item("Data do Abastecimento"), lView(lIndice).Item("Numero da Nota"), lView(lIndice).Item("Ordem"), lView(lIndice).Item("Codigo do Produto2"), lView(lIndice).Item("Periodo")) Then
				MovNotaAbastecimento.ValorTotal = Format(MovNotaAbastecimento.ValorUnitario * MovNotaAbastecimento.Quantidade, "0000000000.00")
				If Not MovNotaAbastecimento.Alterar(gEmpresa, lView(lIndice).Item("Codigo do Cliente"), lView(lIndice).Item("Data do Abastecimento"), lView(lIndice).Item("Numero da Nota"), lView(lIndice).Item("Ordem"), lView(lIndice).Item("Codigo do Produto2"), lView(lIndice).Item("Periodo")) Then
					MessageBox.Show("erro ao alterar nota")
				End If
			End If
			'
		Next
		'
		lView.Dispose()
		lTabela.Dispose()
		'
	End Sub
	''' <summary>
	''' Disables the navigation buttons and hides the entry group and Ok/Cancel, so each caller
	''' re-shows only what its mode needs.
	''' </summary>
	Private Sub DesativaBotoes()
		btnNovo.Enabled = False
		btnAlterar.Enabled = False
		btnPesquisa.Enabled = False
		btnExcluir.Enabled = False
		btnSair.Enabled = False
		grbMove.Visible = False
		btnOk.Visible = False
		btnCancelar.Visible = False
	End Sub
	''' <summary>
	''' Deletes the cash movement selected by lDataAbastecimento and lNumeroMovimentoCaixa, and
	''' returns True only when the delete succeeds.
	''' </summary>
	Private Function ExcluiMovimentoCaixa() As Boolean
		ExcluiMovimentoCaixa = False
		If MovCaixaPista.LocalizarCodigo(gEmpresa, lDataAbastecimento, lNumeroMovimentoCaixa) Then
			' The typing date and time are saved into form fields before the delete, so they are
			' still available after the record is gone.
			lCxDataDigitacao = MovCaixaPista.DataDigitacao
			lCxHoraDigitacao = MovCaixaPista.HoraDigitacao
			If MovCaixaPista.Excluir(gEmpresa, lDataAbastecimento, lNumeroMovimentoCaixa) Then
				ExcluiMovimentoCaixa = True
			Else
				MessageBox.Show("Não foi excluído o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show("Não foi possível localizar o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Function
	''' <summary>
	''' Reports whether a note with the entered key already exists. The check runs only in insert
	''' mode (lOpcao = 1) and when client, note number and product are positive and the date is
	''' valid.
	''' </summary>
	Private Function ExisteNotaAbastecimento() As Boolean
		ExisteNotaAbastecimento = False
		If lOpcao = 1 Then
			If (Val(txt_cliente.Text) > 0 And IsDate(Me.txtDataAbastecimento.Text) And Val(txt_numero_nota.Text) > 0 And Val(txt_produto.Text) > 0) And Val(cbo_periodo.Text) Then
				If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, Val(txt_cliente.Text), CDate(txtDataAbastecimento.Text), CInt(txt_numero_nota.Text), Val(txtOrdem.Text), Val(txt_produto.Text), Val(cbo_periodo.Text)) Then
					ExisteNotaAbastecimento = True
				End If
			End If
		End If
	End Function
	Private Sub Finaliza()
		GravaAuditoria(1, Me.Name, 11, "")
		FinalizaProcessoCaixa()
	End Sub
	''' <summary>
	''' Writes the session settings for printing to an ini file, and returns True only when the file
	''' was written and moved into place.
	''' </summary>
	Function GravaImpressaoIni() As Boolean
		Dim lTam As Long
		Dim lArquivo As String
		Dim lArquivoTmp As String
		On Error GoTo lTrataErro
		lArquivo = "C:\Bradeza.Net\SgpNet\ImpressaoTemporario.ini"
		GravaImpressaoIni = False
		lTam = Len(lArquivo)
		' The temporary name swaps the last three characters for "tmp", so the file is fully
		' written before it takes the final name.
		lArquivoTmp = Mid(lArquivo, 1, lTam - 3) & "tmp"
		If gArqTxt.FileExists(lArquivoTmp) Then 'se existe arquivo temporário, apaga
			gArqTxt.DeleteFile(lArquivoTmp, True)
		End If
		' The existing ini is deleted first because FileSystemObject.MoveFile raises an error when
		' the destination already exists.
		If gArqTxt.FileExists(lArquivo) Then 'Se ja existe arquivo de inicialização

			gArqTxt.DeleteFile(lArquivo, True) 'apaga arquivo
		End If
		gArquivoTMP = gArqTxt.CreateTextFile(lArquivoTmp, True)
		gArquivoTMP.WriteLine("[Empresa]") 'grava arquivo
		gArquivoTMP.WriteLine("Empresa=" & Format(gEmpresa, "000"))
		gArquivoTMP.WriteLine("NomeEmpresa=" & gNomeEmpresa)
		gArquivoTMP.WriteLine("CidadeEmpresa=" & gCidadeEmpresa)
		gArquivoTMP.WriteLine(" ")
		'ambiente do Programa
		gArquivoTMP.WriteLine("[Programa]")
		gArquivoTMP.WriteLine("Programa=preview")
		gArquivoTMP.WriteLine(" ")
		'ambiente do Usuario
		gArquivoTMP.WriteLine("[Usuario]")
		gArquivoTMP.WriteLine("Usuario=" & gUsuario)
		gArquivoTMP.WriteLine("NomeUsuario=" & gNomeUsuario)
		gArquivoTMP.WriteLine("NivelAcessoUsuario=" & gNivelAcesso)
		gArquivoTMP.WriteLine(" ")
		'as variaveis globais estao todas aqui
		gArquivoTMP.WriteLine("[Outras]")
		gArquivoTMP.WriteLine("DataDef=" & gDataDef)
		gArquivoTMP.WriteLine("FlagLmc=" & gLMC)
		gArquivoTMP.WriteLine("ImpressoraMatricial=" & gImpressoraMatricial)
		gArquivoTMP.WriteLine("CaixaUnificado=" & gCaixaUnificado)
		gArquivoTMP.WriteLine(" ")
		'Dados da Conta Bancaria
		gArquivoTMP.WriteLine("[ContaBancaria]")
		gArquivoTMP.WriteLine("ContaBancaria=0")
		gArquivoTMP.WriteLine("NomeContaBancaria=x")
		gArquivoTMP.WriteLine(" ")
		'Dados da Liberacao
		gArquivoTMP.WriteLine("[Liberacao]")
		gArquivoTMP.WriteLine("EmpresaInicial=" & gCfgEmpresaI)
		gArquivoTMP.WriteLine("EmpresaFinal=" & gCfgEmpresaF)
		gArquivoTMP.WriteLine("DataInicial=" & gCfgDataI)
		gArquivoTMP.WriteLine("DataFinal=" & gCfgDataF)
		gArquivoTMP.WriteLine("PeriodoInicial=" & gCfgPeriodoI)
		gArquivoTMP.WriteLine("PeriodoFinal=" & gCfgPeriodoF)
		gArquivoTMP.WriteLine(" ")
		'Se tem automação
		gArquivoTMP.WriteLine("[Automacao]")
		gArquivoTMP.WriteLine("Automacao=" & gAutomacao)
		gArquivoTMP.WriteLine(" ")
		'Funcao de Chamada do Programa
		gArquivoTMP.WriteLine("[String]")
		gArquivoTMP.WriteLine("String de Chamada=" & gStringChamada)

		'
		gArquivoTMP.Close()
		gArqTxt.MoveFile(lArquivoTmp, lArquivo)
		GravaImpressaoIni = True
		Exit Function
' Any error while writing jumps here, shows its description and leaves the function returning
' False.
lTrataErro:
		MessageBox.Show("Erro ao gravar Sgp_Cadastro.ini!" & vbNewLine & Err.Description, "Erro Interno!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Exit Function
	End Function
	''' <summary>
	''' Advances the company's note counter, kept in the Codigo field of a ConfiguracaoDiversa
	''' record. It returns True only when the new value is saved.
	''' </summary>
	Private Function GravaProximoNumeroNota() As Boolean
		GravaProximoNumeroNota = False
		If ConfiguracaoDiversa.LocalizarCodigo(gEmpresa, "Contador de Nota de Abastecimento") Then
			ConfiguracaoDiversa.Codigo += 1
			If ConfiguracaoDiversa.Alterar(gEmpresa, "Contador de Nota de Abastecimento") Then
				GravaProximoNumeroNota = True
			Else
				MessageBox.Show("Não foi possível alterar registro de ConfiguracaoDiversa." & vbNewLine & "Favor entrar em contato com o suporte.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Function
			End If
		Else
			MessageBox.Show("Não foi possível localizar registro de ConfiguracaoDiversa." & vbNewLine & "Favor entrar em contato com o suporte.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Function
		End If
	End Function
	''' <summary>
	''' Enters insert mode: lOpcao = 1 turns on the duplicate check in ExisteNotaAbastecimento, and
	''' only Ok and Cancel stay available.
	''' </summary>
	Private Sub Inclui()
		lOpcao = 1
		DesativaBotoes()
		btnNovo.Enabled = False
		btnOk.Visible = True
		btnCancelar.Visible = True
	End Sub
End Class
