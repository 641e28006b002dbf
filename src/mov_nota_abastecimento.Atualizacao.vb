' Maintains fuel-supply note records (table Movimento_Nota_Abastecimento) on a form, covering how
' it starts, how it swaps data between controls and the MovNotaAbastecimento record object, and
' how the grid lists notes for one date, period and movement type. Activated picks an entry mode
' from the global string: a lookup of one note, a request from the cash-register screen, or
' otherwise the company's last note. AjustaCaixaPista parses the cash-register request and drives
' the same button handlers a user would press. AtualizaTela copies the loaded record into the
' controls and into module-level key fields, and AtualizaDataGrid reads those fields to build its
' query. AtualizaTabela copies the controls back before saving, and Deactivate sets lFlagMovimento
' so that coming back to the form skips this whole setup.
#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports OleDb
Imports CadastroDLL

#End Region

Partial Friend Class mov_nota_abastecimento
	Inherits System.Windows.Forms.Form

#Region "Eventos do Form"

    ''' <summary>
    ''' Runs every time the form gains focus. The full setup runs only when lFlagMovimento is 0. A
    ''' value of 1 was set by Deactivate, so returning from another window just clears the flag and
    ''' keeps the screen as it was.
    ''' </summary>
    Private Sub mov_nota_abastecimento_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        ' A change of the global company forces the full setup, even after Deactivate, so the form
        ' never shows another company's note.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If

        If lFlagMovimento = 0 Then
            AtualizaConstantes()
            lGravados = 0
            lOpcao = 0

            lEmpresa = gEmpresa

            Call DesativaBotoes()

            ' Field 1 of the global string names the caller. For "ConsultaNotaAbastecimento",
            ' fields 2 to 6 carry date, period, note number, client and product. The order passed
            ' to LocalizarCodigo is whatever lOrdem already holds.
            If RetiraGString(1) = "ConsultaNotaAbastecimento" Then

                AtivaBotoes()
                lDataAbastecimento = RetiraGString(2)
                lPeriodo = RetiraGString(3)
                lNota = RetiraGString(4)
                lCliente = RetiraGString(5)
                lCodigoProduto = RetiraGString(6)

                If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, lCliente, lDataAbastecimento, lNota, lOrdem, lCodigoProduto, lPeriodo) Then
                    Call AtualizaTela()
                    Call AtualizaDataGrid()
                    btnAlterar.Focus()
                End If

            ElseIf RetiraGString(1) = "CaixaPista" Then
                ' The cash-register path does its own parsing and calls the button handlers
                ' itself, so it skips the last-record and focus logic below.
                Call AjustaCaixaPista()
            Else
                ' Default entry shows the newest note of the company. With no notes at all, only
                ' Novo and Sair are left enabled after DesativaBotoes.
                If MovNotaAbastecimento.LocalizarUltimo(gEmpresa) Then
                    Call AtivaBotoes()
                    Call AtualizaTela()
                    Call AtualizaDataGrid()
                Else
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
                If btnNovo.Enabled Then btnNovo.Focus()
            End If

        Else
            ' Reached after a Deactivate with the same company. It re-arms the flag so the next
            ' activation from scratch runs the full setup.
            lFlagMovimento = 0
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Arrow

    End Sub
	
	Private Sub mov_nota_abastecimento_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate

        ' Marks the form as left temporarily, so the next Activated keeps the current record and
        ' grid.
        lFlagMovimento = 1

	End Sub
	
	''' <summary>
	''' One-time setup: audit entry, current user, option lists and the combo data sources that
	''' Activated and AtualizaTela later select values in.
	''' </summary>
	Private Sub mov_nota_abastecimento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CentraForm(Me)

        GravaAuditoria(1, Me.Name, 1, "")

        lCxCodigoUsuario = gUsuario

        ' lCaixaIndividual changes only when that configuration row exists. Otherwise it keeps its
        ' prior value.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "CAIXA DE PISTA INDIVIDUAL") Then lCaixaIndividual = ConfiguracaoDiversa.Verdadeiro

        Call PreencheCboIlha()
        Call PreencheCboPeriodo()

        lPortaImpressora = ReadINI("IMPRESSORAS", "Porta para impressora termica", gNomeArquivoINI)
        ' An empty INI entry falls back to LPT1 as the thermal printer port.
        If lPortaImpressora = "" Then lPortaImpressora = "LPT1"

        Call PreencheCboTipoMovimento()

        ' The client and product combos list only rows not marked inactive, ordered by name, with
        ' Codigo as the value that AtualizaTabela reads through SelectedValue.
        cboCliente.DataSource = Cliente.MontaDS("SELECT Codigo, [Razao Social] FROM Cliente WHERE Inativo = " & preparaBooleano(False) & " ORDER BY [Razao Social]").Tables("Cliente").DefaultView
        cboCliente.DisplayMember = "Razao Social"
        cboCliente.ValueMember = "Codigo"

        ' The conveniado combo is limited to rows whose convenio code is 9999.
        cboClienteConveniado.DataSource = ClienteConveniado.MontaDS("SELECT [Codigo do Conveniado], Nome FROM Cliente_Conveniado WHERE [Codigo do Convenio] = 9999 ORDER BY Nome").Tables("Cliente_Conveniado").DefaultView
        cboClienteConveniado.DisplayMember = "Nome"
        cboClienteConveniado.ValueMember = "Codigo do Conveniado"

        cboProduto.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto WHERE Inativo = " & preparaBooleano(False) & " ORDER BY Nome").Tables("Produto").DefaultView
        cboProduto.DisplayMember = "Nome"
        cboProduto.ValueMember = "Codigo"

        lCalcLitro = False

    End Sub
	
	Private Sub mov_nota_abastecimento_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
		Call Finaliza()
	End Sub

#End Region

#Region "Procedimentos do Form"

	''' <summary>
	''' Reads a request in gString. Field 2 is the action; fields 3 to 8 are date, period, movement
	''' type, island, type and standard entry code. For Incluir, field 9 is the user. For Alterar
	''' and Excluir, fields 9 to 13 are client, product, note, order and user.
	''' </summary>
	Private Sub AjustaCaixaPista()

        Dim lString As String = gString
        Dim lAcao As String

        lAcao = RetiraString(2, lString)
        ' gString is cleared once copied into lString, so all remaining fields come from the local
        ' copy.
        gString = ""

        lCxData = RetiraString(3, lString)
        lCxPeriodo = RetiraString(4, lString)
        lCxTipoMovimento = RetiraString(5, lString)
        lCxIlha = Val(RetiraString(6, lString))
        lCxTipoMov = Val(RetiraString(7, lString))
        lCxCodigoLancamentoPadrao = Val(RetiraString(8, lString))

        ' The grid is filtered by the cash register's date, period and type before any action, so
        ' it shows that register's notes.
        lDataAbastecimento = lCxData
        lPeriodo = lCxPeriodo
        lTipoMovimento = lCxTipoMovimento
        Call AtualizaDataGrid()

        ' Header fields are locked so the note being created or edited stays tied to the
        ' register's date, period, island and type.
        txtDataAbastecimento.Enabled = False
        cbo_periodo.Enabled = False
        cboIlha.Enabled = False
        cbo_tipo_movimento.Enabled = False

        If lAcao = "Incluir" Then
            lCxCodigoUsuario = Val(RetiraString(9, lString))
            Call btnNovo_Click(btnNovo, New System.EventArgs())

        ElseIf lAcao = "Alterar" Then

            ' Checked first because CLng on an empty string throws. An empty client field means
            ' the register entry has no matching note, so the form closes.
            If RetiraString(9, lString) = "" Then
                MessageBox.Show("O Movimento do caixa está sem ligação com a nota de abastecimento!" & vbCrLf & "Normalmente este erro é pelo código do cliente." & vbCrLf & "Entre em contato com o suporte técnico.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            Else
                lCxCliente = CLng(RetiraString(9, lString))
            End If
            lCxProduto = CLng(RetiraString(10, lString))
            lCxNota = CLng(RetiraString(11, lString))
            lCxOrdem = Val(RetiraString(12, lString))
            lCxCodigoUsuario = Val(RetiraString(13, lString))
            ' The note is looked up by the register's full key. If it is missing from the open
            ' notes, BaixaNotaAbastecimento is searched only to choose which message explains the
            ' refusal.
            If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, lCxCliente, lCxData, lCxNota, lCxOrdem, lCxProduto, lCxPeriodo) Then
                Call AtualizaTela()
            Else
                If BaixaNotaAbastecimento.LocalizarCodigo(gEmpresa, lCxCliente, lCxData, lCxNota, lCxOrdem, lCxProduto, lCxPeriodo) Then
                    MessageBox.Show("Nota de abastecimento escontra-se baixada!" & vbCrLf & "Por este motivo não será permitido altera-la.", "Operação Negada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("O Movimento do caixa está sem ligação com a nota de abastecimento!" & vbCrLf & "Entre em contato com o suporte técnico.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            End If

            Call btnAlterar_Click(btnAlterar, New System.EventArgs())

        ElseIf lAcao = "Excluir" Then

            If RetiraString(9, lString) = "" Then
                MessageBox.Show("O Movimento do caixa está sem ligação com a nota de abastecimento!" & vbCrLf & "Normalmente este erro é pelo código do cliente." & vbCrLf & "Entre em contato com o suporte técnico.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            End If
            lCxCliente = CLng(RetiraString(9, lString))
            lCxProduto = CLng(RetiraString(10, lString))
            lCxNota = CLng(RetiraString(11, lString))
            lCxOrdem = Val(RetiraString(12, lString))
            lCxCodigoUsuario = Val(RetiraString(13, lString))
            If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, lCxCliente, lCxData, lCxNota, lCxOrdem, lCxProduto, lCxPeriodo) Then
                Call AtualizaTela()
            Else
                If BaixaNotaAbastecimento.LocalizarCodigo(gEmpresa, lCxCliente, lCxData, lCxNota, lCxOrdem, lCxProduto, lCxPeriodo) Then
                    MessageBox.Show("Nota de abastecimento escontra-se baixada!" & vbCrLf & "Por este motivo não será permitido excluí-la.", "Operação Negada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("O Movimento do caixa está sem ligação com a nota de abastecimento!" & vbCrLf & "Entre em contato com o suporte técnico.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            End If

            ' After the delete handler runs, FinalizaProcessoCaixa is called to close out the
            ' register request.
            Call btnExcluir_Click(btnExcluir, New System.EventArgs())
            FinalizaProcessoCaixa()

        End If

    End Sub

    ''' <summary>
    ''' Reloads company settings on each full setup: number of periods (1 when the company has no
    ''' configuration), the fuel lock, stock deduction and surcharge display.
    ''' </summary>
    Private Sub AtualizaConstantes()

        If Configuracao.LocalizarCodigo(gEmpresa) Then
            lQtdPeriodo = Configuracao.QuantidadePeriodos
        Else
            lQtdPeriodo = 1
        End If

        lBloqueiaCombustivel = False
        If gAutomacao Then
            Dim lNivelBloqueio As Integer = 2
            If ConfiguracaoDiversa.LocalizarCodigo(1, "RESTRINGE:CRIAR NOTA ABASTECIMENTO") Then lNivelBloqueio = ConfiguracaoDiversa.Codigo
            If gNivelAcesso <= lNivelBloqueio Then lBloqueiaCombustivel = False
            ' lBloqueiaCombustivel ends True only when gAutomacao is on and the INI reports "ECF
            ' Instalada" as SIM. AtualizaTela then locks fuel items.
            If ReadINI("CUPOM FISCAL", "ECF Instalada", gNomeArquivoINI) = "SIM" Then lBloqueiaCombustivel = True
        End If

		lBaixarEstoque = False
        If ConfiguracaoDiversa.LocalizarCodigo(1, "NOTA ABASTECIMENTO: Baixar Estoque") Then
            lBaixarEstoque = ConfiguracaoDiversa.Verdadeiro
        End If

        lDestacarAcrescimo = False
        If ConfiguracaoDiversa.LocalizarCodigo(1, "NOTA ABASTECIMENTO: Destacar Acrescimo") Then
            lDestacarAcrescimo = ConfiguracaoDiversa.Verdadeiro
        End If

    End Sub

	Private Sub AtualizaDataGrid()
		
		' The joins are implicit inner joins, so a note appears only if its client, product and
		' conveniado codes each match a row. A note with conveniado 0 needs a Cliente_Conveniado
		' row coded 0.
		lSQl = "SELECT Movimento_Nota_Abastecimento.[Data do Abastecimento], Movimento_Nota_Abastecimento.Periodo, Movimento_Nota_Abastecimento.[Tipo do Movimento], Movimento_Nota_Abastecimento.[Codigo do Cliente], Cliente.[Razao Social], Produto.Nome as NomeProduto, Movimento_Nota_Abastecimento.[Valor Total], Cliente_Conveniado.Nome as NomeConveniado"
		lSQl = lSQl & " FROM Movimento_Nota_Abastecimento, Cliente, Produto, Cliente_Conveniado"
		lSQl = lSQl & " WHERE Cliente.Codigo = Movimento_Nota_Abastecimento.[Codigo do Cliente]"
		lSQl = lSQl & " AND Produto.Codigo = Movimento_Nota_Abastecimento.[Codigo do Produto2]"
		lSQl = lSQl & " AND Cliente_Conveniado.[Codigo do Conveniado] = Movimento_Nota_Abastecimento.[Codigo do Conveniado]"
		lSQl = lSQl & " AND Movimento_Nota_Abastecimento.Empresa = " & gEmpresa
		lSQl = lSQl & " AND Movimento_Nota_Abastecimento.[Data do Abastecimento] = " & preparaData(lDataAbastecimento)
		lSQl = lSQl & " AND Movimento_Nota_Abastecimento.Periodo = " & preparaTexto(lPeriodo)
        lSQl = lSQl & " AND Movimento_Nota_Abastecimento.[Tipo do Movimento] = " & preparaTexto(lTipoMovimento)
		lSQl = lSQl & " ORDER BY Movimento_Nota_Abastecimento.[Numero da Nota], Movimento_Nota_Abastecimento.Ordem, Movimento_Nota_Abastecimento.[Data do Abastecimento], Movimento_Nota_Abastecimento.[Codigo do Produto2]"
		
        ' The total label comes from a separate TotalPeriodo query with the same company, date,
        ' period and type as the grid.
        lbl_total_notas.Text = VB6.Format(MovNotaAbastecimento.TotalPeriodo(gEmpresa, lDataAbastecimento, lPeriodo, lTipoMovimento), "###,##0.00")

        dgDados.SetDataBinding(MovNotaAbastecimento.MontaDS(lSQl), "Movimento_Nota_Abastecimento")

	End Sub
	
	''' <summary>
	''' Copies the controls into MovNotaAbastecimento before a save. CLng on the note or coupon text
	''' throws if either box is empty or not numeric.
	''' </summary>
	Private Sub AtualizaTabela()
		
        MovNotaAbastecimento.Empresa = gEmpresa
		MovNotaAbastecimento.DataAbastecimento = txtDataAbastecimento.Text
        MovNotaAbastecimento.Periodo = Val(cbo_periodo.Text)
        MovNotaAbastecimento.TipoMovimento = Val(cbo_tipo_movimento.SelectedValue)
        MovNotaAbastecimento.CodigoCliente = cboCliente.SelectedValue
        ' A conveniado is stored only when the selected value is positive; otherwise 0 is written.
        If Val(cboClienteConveniado.SelectedValue) > 0 Then
            MovNotaAbastecimento.CodigoConveniado = cboClienteConveniado.SelectedValue
        Else
            MovNotaAbastecimento.CodigoConveniado = 0
        End If
        MovNotaAbastecimento.NumeroNota = CLng(txt_numero_nota.Text)
        MovNotaAbastecimento.Ordem = Val(txtOrdem.Text)
		MovNotaAbastecimento.CodigoProduto2 = cboProduto.SelectedValue
        MovNotaAbastecimento.ValorUnitario = fValidaValor4(txt_valor_unitario.Text)
        MovNotaAbastecimento.Quantidade = fValidaValor2(txt_quantidade.Text)
        MovNotaAbastecimento.ValorTotal = fValidaValor2(txt_valor_total.Text)
        MovNotaAbastecimento.NumeroCupom = CLng(txtNumeroCupom.Text)

        ' When lOpcao is 1, a new settlement flag and blank conference time are set. Any other
        ' option keeps the values loaded from the record.
        If lOpcao = 1 Then
            MovNotaAbastecimento.BaixadoPelaDuplicata = False
            MovNotaAbastecimento.DataConferencia = "00:00:00"
        End If

        ' The unit discount is recomputed on every save from client, product and unit price, so it
        ' follows the price shown, not the stored one.
        MovNotaAbastecimento.ValorDescontoUnitario = ValorDescontoUnitario(MovNotaAbastecimento.CodigoCliente, MovNotaAbastecimento.CodigoProduto2, MovNotaAbastecimento.ValorUnitario)

        '-- Número do Movimento de Caixa
        MovNotaAbastecimento.NumeroMovimentoCaixa = lNumeroMovimentoCaixa

        MovNotaAbastecimento.NumeroIlha = Val(cboIlha.Text)

        ' Origin is set only when lOpcao is 1: "ME" with no standard entry code, "CP" with a
        ' positive one. A negative code leaves it unchanged.
        If lOpcao = 1 Then
            If lCxCodigoLancamentoPadrao = 0 Then
                MovNotaAbastecimento.Origem = "ME"
            ElseIf lCxCodigoLancamentoPadrao > 0 Then
                MovNotaAbastecimento.Origem = "CP"
            End If
        End If

        MovNotaAbastecimento.PlacaLetra = txtPlacaLetra.Text
        MovNotaAbastecimento.PlacaNumero = txtPlacaNumero.Text

        MovNotaAbastecimento.Historico = ""
        ' With an automation nozzle set, the history holds "AUTO", nozzle, date and time separated
        ' by "|@|". BaixaAbastecimento reads these back as fields 1 to 4. Nozzle 3 gives field 2 =
        ' "3".
        If lAutomacaoBico > 0 Then MovNotaAbastecimento.Historico = "AUTO|@|" & lAutomacaoBico & "|@|" & Format(lAutomacaoData, "dd/MM/yyyy") & "|@|" & Format(lAutomacaoHora, "HH:mm:ss") & "|@|"

        MovNotaAbastecimento.KM = 0
        ' KM stays 0 for an empty or non-positive entry. Otherwise CLng rounds the text to a whole
        ' number before CDec.
        If txtKmVeiculo.Text.Length > 0 Then
            If Val(txtKmVeiculo.Text) > 0 Then MovNotaAbastecimento.KM = CDec(CLng(txtKmVeiculo.Text))
        End If

	End Sub
	
	''' <summary>
	''' Loads the current record into the module-level key fields used by the grid and the lookups,
	''' then into the controls. lAutomacaoBico is reset to 0 so a later save writes no automation
	''' history unless it is set again.
	''' </summary>
	Private Sub AtualizaTela()
        Dim lPontNcm As Short

        lDataAbastecimento = MovNotaAbastecimento.DataAbastecimento
        lPeriodo = MovNotaAbastecimento.Periodo
        lNota = MovNotaAbastecimento.NumeroNota
        lOrdem = MovNotaAbastecimento.Ordem
        lCliente = MovNotaAbastecimento.CodigoCliente
        lCodigoProduto = MovNotaAbastecimento.CodigoProduto2
        lTipoMovimento = MovNotaAbastecimento.TipoMovimento
        lNumeroMovimentoCaixa = MovNotaAbastecimento.NumeroMovimentoCaixa
        lAutomacaoBico = 0

        txtDataAbastecimento.Text = fMascaraData(MovNotaAbastecimento.DataAbastecimento)
        cbo_periodo.SelectedIndex = -1
        ' The period is matched by each item's ItemData, not its text. If nothing matches,
        ' SelectedIndex stays -1.
        For lPontNcm = 0 To (cbo_periodo.Items.Count - 1)
            If VB6.GetItemData(cbo_periodo, lPontNcm) = Val(MovNotaAbastecimento.Periodo) Then
                cbo_periodo.SelectedIndex = lPontNcm
                Exit For
            End If
        Next
        cbo_tipo_movimento.SelectedValue = MovNotaAbastecimento.TipoMovimento
        ' Island numbers are 1-based and combo indexes 0-based: island 1 maps to index 0.
        cboIlha.SelectedIndex = (MovNotaAbastecimento.NumeroIlha - 1)
        txt_cliente.Text = MovNotaAbastecimento.CodigoCliente
        cboCliente.SelectedValue = MovNotaAbastecimento.CodigoCliente
        txt_cliente_conveniado.Text = VB6.Format(MovNotaAbastecimento.CodigoConveniado, "######")
        If MovNotaAbastecimento.CodigoConveniado > 0 Then
            cboClienteConveniado.SelectedValue = MovNotaAbastecimento.CodigoConveniado
        Else
            cboClienteConveniado.SelectedIndex = -1
            cboClienteConveniado.Text = ""
        End If
        txt_numero_nota.Text = MovNotaAbastecimento.NumeroNota
        txtOrdem.Text = MovNotaAbastecimento.Ordem
		
        txtNumeroCupom.Text = Format(MovNotaAbastecimento.NumeroCupom, "###,###,##0")
		
		txt_produto.Text = MovNotaAbastecimento.CodigoProduto2
		' When the fuel lock is on, products of group code 4 have their product, quantity and
		' price boxes disabled, so those values cannot be typed.
		If Produto.LocalizarCodigo(lCodigoProduto) Then
			cboProduto.SelectedValue = MovNotaAbastecimento.CodigoProduto2
			If lBloqueiaCombustivel And Produto.CodigoGrupo = 4 Then
				txt_produto.Enabled = False
				cboProduto.Enabled = False
				txt_quantidade.Enabled = False
				txt_valor_unitario.Enabled = False
				txt_valor_total.Enabled = False
			End If
		Else
			cboProduto.SelectedValue = -1
			cboProduto.SelectedValue = -1
		End If

        txt_valor_unitario.Text = VB6.Format(MovNotaAbastecimento.ValorUnitario, "###,##0.0000")
        txt_quantidade.Text = VB6.Format(MovNotaAbastecimento.Quantidade, "###,##0.00")
        txt_valor_total.Text = VB6.Format(MovNotaAbastecimento.ValorTotal, "###,##0.00")

        lblOrigem.Text = "**"
        If MovNotaAbastecimento.Origem = "CF" Then
            lblOrigem.Text = "Cupom Fiscal"
        ElseIf MovNotaAbastecimento.Origem = "CP" Then
            lblOrigem.Text = "Caixa de Pista"
        ElseIf MovNotaAbastecimento.Origem = "FI" Then
            lblOrigem.Text = "Financeiro"
        ElseIf MovNotaAbastecimento.Origem = "ME" Then
            lblOrigem.Text = "Movimento Específico"
        End If

        ' Keeps the total as loaded, before any editing changes the boxes.
        lValorAnterior = MovNotaAbastecimento.ValorTotal

        txtPlacaLetra.Text = MovNotaAbastecimento.PlacaLetra
        txtPlacaNumero.Text = MovNotaAbastecimento.PlacaNumero
        txtKmVeiculo.Text = FormatNumber(MovNotaAbastecimento.KM, 0)

		' The data group is disabled after loading. VerificaLiberacaoDigitacao then decides which
		' entries may be typed.
		grbDados.Enabled = False

        VerificaLiberacaoDigitacao()

	End Sub
	
	Private Sub AtivaBotoes()
		
		btnNovo.Enabled = True
		btnAlterar.Enabled = True
		btnExcluir.Enabled = True
		
		' Users with access level above 4 lose Novo, Alterar and Excluir when the company lies
		' outside gCfgEmpresaI to gCfgEmpresaF.
		If gNivelAcesso > 4 Then
			If gEmpresa < gCfgEmpresaI Or gEmpresa > gCfgEmpresaF Then
				btnNovo.Enabled = False
				btnAlterar.Enabled = False
				btnExcluir.Enabled = False
			End If
		End If
		
        btnPesquisa.Enabled = True
		btnSair.Enabled = True
		
		btnOk.Visible = False
		btnCancelar.Visible = False
		
		grbMove.Visible = True
		
	End Sub

    ''' <summary>
    ''' Marks (pBaixa True) or clears the automation fueling record linked through the note's
    ''' history. It acts only when history field 1 is "AUTO" or "AUTOMACAO", and does nothing if the
    ''' record is not found. It also overwrites the lAutomacao fields.
    ''' </summary>
    Private Sub BaixaAbastecimento(ByVal pBaixa As Boolean)
        If RetiraString(1, MovNotaAbastecimento.Historico) = "AUTO" Or RetiraString(1, MovNotaAbastecimento.Historico) = "AUTOMACAO" Then

            lAutomacaoBico = Val(RetiraString(2, MovNotaAbastecimento.Historico))
            lAutomacaoData = RetiraString(3, MovNotaAbastecimento.Historico)
            lAutomacaoHora = RetiraString(4, MovNotaAbastecimento.Historico)

            If MovimentoAbastecimento.LocalizarCodigo(gEmpresa, lAutomacaoBico, lAutomacaoData, lAutomacaoHora) Then
                ' Marking sets Acerto, coupon 1 and document "NT". Clearing restores False, 0 and
                ' an empty document, so the two calls undo each other.
                If pBaixa Then
                    MovimentoAbastecimento.Acerto = True
                    MovimentoAbastecimento.NumeroCupom = 1
                    MovimentoAbastecimento.DocumentoGerado = "NT"
                Else
                    MovimentoAbastecimento.Acerto = False
                    MovimentoAbastecimento.NumeroCupom = 0
                    MovimentoAbastecimento.DocumentoGerado = ""
                End If
                If Not MovimentoAbastecimento.Alterar(gEmpresa, lAutomacaoBico, lAutomacaoData, lAutomacaoHora) Then
                    MessageBox.Show("Não foi possível baixar abastecimento da autoação!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

        End If

    End Sub

#End Region

End Class
