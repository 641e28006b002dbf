' Maintains the miscellaneous financial movements of the current company for one date: it browses,
' adds, changes and deletes records and lists that date's movements in a grid. When
' RetiraGString(1) returns "Financeiro", AjustaCaixaPista unpacks gString and runs the requested
' include, alter or delete automatically. If that call passed a portador code above zero, Ok,
' Cancel and delete then close the form. The shared MovimentoFinanceiro object holds the current
' record: Localizar* calls load it, AtualizaTela copies it to the screen and fields, and
' AtualizaTabela fills it from the screen before Incluir or Alterar. lOpcao (0 idle, 1 include, 2
' alter, 3 delete) and the pair lData/lNumeroMovimento tie the handlers together.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class MovimentoFinanceiroDiverso
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set to 1 on Deactivate; Load reinitialises the screen only when this is 0 or the company
	''' changed, otherwise it just resets the flag to 0.
	''' </summary>
	Private lFlagMovimento As Short
	''' <summary>
	''' Current mode: 0 idle, 1 include, 2 alter, 3 delete. AtualizaTabela and btnOk_Click branch on
	''' it.
	''' </summary>
	Private lOpcao As Short
	''' <summary>
	''' Company used by the last initialisation; Load compares it with gEmpresa to force a reload
	''' after a company switch.
	''' </summary>
	Private lEmpresa As Short

	''' <summary>
	''' With gEmpresa, lData and lNumeroMovimento form the key passed to LocalizarCodigo, Alterar
	''' and Excluir; lData also limits the grid to one date.
	''' </summary>
	Private lData As Date
	Private lNumeroMovimento As Integer
	Private lCodigoPortadorFinanceiro As Short
	Private lCodigoLancamentoFinanceiro As Short
	''' <summary>
	''' Starts at 2 and is replaced by field 5 of gString in AjustaCaixaPista.
	''' </summary>
	Private lTipoMovimento As Short = 2
	''' <summary>
	''' Value of the record when it was loaded, written to the audit as the "De:" value when an
	''' alteration is confirmed.
	''' </summary>
	Private lValorAnterior As Decimal

	Private lSQl As String
	''' <summary>
	''' Row count of the last grid load, kept as a Short.
	''' </summary>
	Private lQtdRegistro As Short
	Private lQtdPeriodo As Integer

	''' <summary>
	''' The lCx* fields are parsed from gString by AjustaCaixaPista. A portador code above zero
	''' filters the grid by launch code and prefills new entries, and Ok, Cancel and delete then
	''' close the form.
	''' </summary>
	Private lCxData As Date
	Private lCxTipoMovimento As Integer = 2
	Private lCxNumeroMovimento As Integer
	Private lCxCodigoLancamentoFinanceiro As Short
	''' <summary>
	''' Typing date and time of the loaded record, kept so that an alteration writes them back
	''' unchanged while stamping the alteration date and time with the current moment.
	''' </summary>
	Private lCxDataDigitacao As Date
	Private lCxHoraDigitacao As Date
	Private lCxCodigoPortadorFinanceiro As Short = 0

    ''' <summary>
    ''' Shared data objects; each keeps its own current record between calls, so a LocalizarCodigo
    ''' here changes what later property reads return.
    ''' </summary>
    Dim Configuracao As New CadastroDLL.cConfiguracao
    Dim IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro
    Dim MovimentoFinanceiro As New CadastroDLL.cMovimentoFinanceiro
    Dim PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro

    ''' <summary>
    ''' KeyDown is hooked here rather than with Handles; the handler passes function keys to
    ''' TeclaFuncao together with the Ok and Sair buttons.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf MovimentoFinanceiroDiverso_KeyDown
    End Sub

    ''' <summary>
    ''' Marks the form as already set up, so the next Load keeps the screen unless the company
    ''' changed.
    ''' </summary>
    Private Sub MovimentoFinanceiroDiverso_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        lFlagMovimento = 1
    End Sub
    ''' <summary>
    ''' Centres the form, writes the opening audit entry and, on a fresh start, either runs the
    ''' gString request or loads the last movement for the company and date.
    ''' </summary>
    Private Sub MovimentoFinanceiroDiverso_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CentraForm(Me)
		Call GravaAuditoria(1, Me.Name, 1, "")

		' A different company since the last load always forces full reinitialisation.
		If gEmpresa <> lEmpresa Then lFlagMovimento = 0
		If lFlagMovimento = 0 Then

			lOpcao = 0
			lEmpresa = gEmpresa

			Call AtivaBotoes(False)
            ' The gString request path; AjustaCaixaPista picks the operation itself, so the
            ' last-record load below is skipped.
            If RetiraGString(1) = "Financeiro" Then
                Call AjustaCaixaPista()
            Else
                If MovimentoFinanceiro.LocalizarUltimo(gEmpresa, lData) Then
                    Call AtualizaTela()
                    Call AtualizaDataGrid()
                    Call AtivaBotoes(True)
                Else
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
                If btnNovo.Enabled Then btnNovo.Focus()
            End If
        Else
			' Flag consumed, so the following load behaves normally again.
			lFlagMovimento = 0
		End If
		Cursor.Current = System.Windows.Forms.Cursors.Arrow

	End Sub
    Private Sub MovimentoFinanceiroDiverso_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Unpacks gString by position: field 2 is the action, 3 the date, 5 the movement type, 8 the
    ''' launch code, 9 the portador code and 10 the movement number (read only for alter and
    ''' delete). gString is cleared at once so a later opening does not replay it.
    ''' </summary>
    Private Sub AjustaCaixaPista()

        Dim sTexto As String
        Dim sTexto1 As String

        sTexto1 = gString
        sTexto = RetiraString(2, sTexto1)
        gString = ""
        ' Option Strict Off converts the text to a Date implicitly; text that is not a date raises
        ' an error here.
        lCxData = RetiraString(3, sTexto1)
        lCxTipoMovimento = Val(RetiraString(5, sTexto1))
        lCxCodigoLancamentoFinanceiro = Val(RetiraString(8, sTexto1))
        lCxCodigoPortadorFinanceiro = Val(RetiraString(9, sTexto1))

        ' Document and complement are hidden up front; btnNovo_Click or AtualizaTela shows them
        ' again only when the launch requires them.
        lblDocumento.Enabled = False
        lblDocumento.Visible = False
        txtDocumento.Enabled = False
        txtDocumento.Visible = False

        lblComplemento.Enabled = False
        lblComplemento.Visible = False
        txtComplemento.Enabled = False
        txtComplemento.Visible = False

        ' Key fields are set before AtualizaDataGrid so the grid shows the requested date,
        ' filtered by the launch code when the portador code is above zero.
        lData = lCxData
        lTipoMovimento = lCxTipoMovimento
        lCodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
        Call AtualizaDataGrid()

        lblData.Enabled = False
        lblCodigoLancFinanceiro.Enabled = False
        lblNomeLancPadrao.Enabled = False

        ' Any action text other than the three below leaves the form in browse mode with the
        ' buttons that AtualizaDataGrid re-enabled.
        If sTexto = "Incluir" Then
            Call btnNovo_Click(btnNovo, New System.EventArgs())
        ElseIf sTexto = "Alterar" Then

            ' CLng parses the number and the result is narrowed to the Integer field; non-numeric
            ' text raises an error.
            lCxNumeroMovimento = CLng(RetiraString(10, sTexto1))
            ' When the record is not found, alteration mode is still entered with whatever the
            ' screen holds.
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lCxData, lCxNumeroMovimento) Then
                Call AtualizaTela()
            End If
            Call btnAlterar_Click(btnAlterar, New System.EventArgs())

        ElseIf sTexto = "Excluir" Then

            lCxNumeroMovimento = CLng(RetiraString(10, sTexto1))
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lCxData, lCxNumeroMovimento) Then
                Call AtualizaTela()
            End If
            ' With a portador code above zero, btnExcluir_Click itself closes the form, and its
            ' Closed handler also reaches FinalizaProcessoCaixa through Finaliza.
            Call btnExcluir_Click(btnExcluir, New System.EventArgs())

            Call FinalizaProcessoCaixa()

        End If

    End Sub

    ''' <summary>
    ''' True enables the five main buttons, hides Ok and Cancel and shows the navigation group;
    ''' False disables them, and callers entering an edit mode show Ok and Cancel themselves.
    ''' </summary>
    Private Sub AtivaBotoes(ByVal pAtiva As Boolean)

		btnNovo.Enabled = pAtiva
		btnAlterar.Enabled = pAtiva
		btnExcluir.Enabled = pAtiva
		btnPesquisa.Enabled = pAtiva
		btnSair.Enabled = pAtiva

		If pAtiva Then
			btnOk.Visible = False
			btnCancelar.Visible = False
		End If

		grbMove.Visible = pAtiva

	End Sub
    ''' <summary>
    ''' Rebuilds the grid for gEmpresa and lData: it writes the query, defines four column styles
    ''' and binds the DataSet returned by MontaDS. The buttons stay disabled during the load and are
    ''' always re-enabled in Finally, even after an error.
    ''' </summary>
    Private Sub AtualizaDataGrid()

        Dim lColunasGrid As DataGridTableStyle
        Dim lColunaGrid As DataGridTextBoxColumn
        Dim lDataGrid As DataGrid
        Dim lRegistros As DataSet

        lColunasGrid = New DataGridTableStyle
        lRegistros = New DataSet
        Call AtivaBotoes(False)

        ' Cleared on every refresh, so the current record number must be set again afterwards;
        ' MarcaCelulas does this from the selected grid row.
        lNumeroMovimento = 0

        lSQl = "SELECT MovimentoFinanceiro.[Numero do Movimento], MovimentoFinanceiro.[Codigo do Lancamento Financeiro], MovimentoFinanceiro.Valor,"
        lSQl = lSQl & "      LancamentoFinanceiro.Nome AS NomeLancamentoFinanceiro"
        lSQl = lSQl & " FROM MovimentoFinanceiro, LancamentoFinanceiro"
        lSQl = lSQl & " WHERE MovimentoFinanceiro.Empresa = " & gEmpresa
        lSQl = lSQl & " AND MovimentoFinanceiro.Data = " & preparaData(lData)
        ' Only with a portador code above zero is the list limited to one launch code. For
        ' example, company 3 and code 7 produce "... WHERE MovimentoFinanceiro.Empresa = 3 AND
        ' MovimentoFinanceiro.Data = <formatted date> AND MovimentoFinanceiro.[Codigo do
        ' Lancamento Financeiro] = 7 AND ...".
        If lCxCodigoPortadorFinanceiro > 0 Then lSQl = lSQl & " AND MovimentoFinanceiro.[Codigo do Lancamento Financeiro] = " & lCxCodigoLancamentoFinanceiro
        ' Join condition, which supplies NomeLancamentoFinanceiro for each movement row.
        lSQl = lSQl & " AND LancamentoFinanceiro.Codigo = MovimentoFinanceiro.[Codigo do Lancamento Financeiro]"
        lSQl = lSQl & " ORDER BY MovimentoFinanceiro.[Numero do Movimento]"

        ' The style applies only if the DataSet table is named "MovimentoFinanceiro", the same
        ' name used as DataMember below.
        lColunasGrid.MappingName = "MovimentoFinanceiro"

        ' apresentando o numero do movimento
        lColunaGrid = New DataGridTextBoxColumn
        With lColunaGrid
            .MappingName = "Numero do Movimento"
            .HeaderText = "N.Mov."
            .Width = 40
            .Alignment = HorizontalAlignment.Right
        End With
        lColunasGrid.GridColumnStyles.Add(lColunaGrid)

        ' apresentando o Codigo do Lancamento Financeiro
        lColunaGrid = New DataGridTextBoxColumn
        With lColunaGrid
            .MappingName = "Codigo do Lancamento Financeiro"
            .HeaderText = "Cod."
            .Width = 40
            .Alignment = HorizontalAlignment.Right
        End With
        lColunasGrid.GridColumnStyles.Add(lColunaGrid)

        ' apresentando o Nome do Lancamento Financeiro
        lColunaGrid = New DataGridTextBoxColumn
        With lColunaGrid
            .MappingName = "NomeLancamentoFinanceiro"
            .HeaderText = "Nome do Lançamento Financeiro"
            .Width = 280
        End With
        lColunasGrid.GridColumnStyles.Add(lColunaGrid)

        ' apresentando o valor
        lColunaGrid = New DataGridTextBoxColumn
        With lColunaGrid
            .MappingName = "Valor"
            .HeaderText = "Valor."
            .Width = 70
            ' Standard "n" numeric format, with group separators and the culture's default number
            ' of decimals.
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
        End With
        lColunasGrid.GridColumnStyles.Add(lColunaGrid)

        Try

            lRegistros = MovimentoFinanceiro.MontaDS(lSQl)
            ' The count is narrowed to a Short, so more than 32767 rows would overflow and land in
            ' the Catch below.
            lQtdRegistro = lRegistros.Tables(0).Rows.Count

            lDataGrid = dgDados
            With lDataGrid
                .TableStyles.Clear()
                .TableStyles.Add(lColunasGrid)
                .DataSource = lRegistros
                .DataMember = "MovimentoFinanceiro"
            End With
            ' Releases only the local reference; dgDados keeps its binding.
            lDataGrid = Nothing

        Catch

            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally

            Call AtivaBotoes(True)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the screen into MovimentoFinanceiro before Incluir or Alterar, but only when the
    ''' launch code in lCxCodigoLancamentoFinanceiro exists. Otherwise it shows a message and leaves
    ''' the object unchanged, and btnOk_Click repeats the lookup and exits.
    ''' </summary>
    Private Sub AtualizaTabela()
        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            Dim sNumeroContaCredito As String
            sNumeroContaCredito = LancamentoFinanceiro.ContaCredito

            MovimentoFinanceiro.Valor = fValidaValor(txtValor.Text)
            MovimentoFinanceiro.NumeroDocumento = txtDocumento.Text
            ' Complement is cut to its first 50 characters; shorter text is kept whole.
            MovimentoFinanceiro.Complemento = Mid(txtComplemento.Text, 1, 50)

            If lOpcao = 1 Then

                MovimentoFinanceiro.Empresa = gEmpresa
                MovimentoFinanceiro.Data = CDate(lblData.Text)
                ' Placeholder number for a new record; btnOk_Click reads the number back from the
                ' object after Incluir succeeds.
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.CodigoHistorico = LancamentoFinanceiro.HistoricoPadrao
                MovimentoFinanceiro.NumeroContaDebito = LancamentoFinanceiro.ContaDebito
                MovimentoFinanceiro.NumeroContaCredito = sNumeroContaCredito
                ' The portador comes from the global gPortadorFinanceiro, not from the value in
                ' gString.
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = 1
                MovimentoFinanceiro.DadosInterno = "OUT.MOV.FIN.|@|"
                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = Format(Now, "dd/MM/yyyy")
                MovimentoFinanceiro.HoraDigitacao = Format(Now, "HH:mm:ss")
                ' A new record gets the zero time value as its alteration date and hour.
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

            Else

                ' Alteration keeps the original typing stamp captured by AtualizaTela and records
                ' the current moment as the alteration.
                MovimentoFinanceiro.DataDigitacao = lCxDataDigitacao
                MovimentoFinanceiro.HoraDigitacao = lCxHoraDigitacao
                MovimentoFinanceiro.DataAlteracao = Format(Now, "dd/MM/yyyy")
                MovimentoFinanceiro.HoraAlteracao = Format(Now, "HH:mm:ss")

            End If
        Else
            MessageBox.Show("Não existe a Lancamento Financeiro=" & lCxCodigoLancamentoFinanceiro & ".", _
            "Registro Inexistente", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Copies the object's current record into the key fields and the controls, then looks up its
    ''' launch to show the name. It only ever shows or enables the document and complement fields;
    ''' hiding them is left to AjustaCaixaPista.
    ''' </summary>
    Private Sub AtualizaTela()

        Try

            lData = MovimentoFinanceiro.Data
            lNumeroMovimento = MovimentoFinanceiro.NumeroMovimento
            lCodigoPortadorFinanceiro = MovimentoFinanceiro.CodigoPortador
            lCodigoLancamentoFinanceiro = MovimentoFinanceiro.CodigoLancamentoFinanceiro

            ' Saved so the alteration audit can report the value before the change.
            lValorAnterior = MovimentoFinanceiro.Valor

            lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
            lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao

            lblData.Text = Format(MovimentoFinanceiro.Data, "dd/MM/yyyy")
            lblCodigoLancFinanceiro.Text = MovimentoFinanceiro.CodigoLancamentoFinanceiro
            txtDocumento.Text = MovimentoFinanceiro.NumeroDocumento
            txtComplemento.Text = MovimentoFinanceiro.Complemento

            If LancamentoFinanceiro.LocalizarCodigo(MovimentoFinanceiro.CodigoLancamentoFinanceiro) Then
                lblNomeLancPadrao.Text = LancamentoFinanceiro.Nome

                If LancamentoFinanceiro.InformaNumeroDocumento Then
                    lblDocumento.Enabled = True
                    lblDocumento.Visible = True

                    txtDocumento.Enabled = True
                    txtDocumento.Visible = True
                End If

                If LancamentoFinanceiro.InformaComplemento Then
                    lblComplemento.Enabled = True
                    lblComplemento.Visible = True

                    txtComplemento.Enabled = True
                    txtComplemento.Visible = True
                End If

            Else
                lblNomeLancPadrao.Text = ""
            End If

            ' Displayed with thousands grouping and two decimals, for example 1234.5 becomes
            ' 1,234.50 under an English culture.
            txtValor.Text = VB6.Format(MovimentoFinanceiro.Valor, "##,###,##0.00")

        Catch

            MessageBox.Show(ErrorToString(), "Erro: AtualizaTela!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the form closes: writes the closing audit entry, then calls FinalizaProcessoCaixa.
    ''' </summary>
    Private Sub Finaliza()
        Call GravaAuditoria(1, Me.Name, 11, "")
        FinalizaProcessoCaixa()
    End Sub
    ''' <summary>
    ''' Enters include mode: every main button is disabled and only Ok and Cancel remain usable.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        AtivaBotoes(False)

        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

    End Sub
    ''' <summary>
    ''' Clears only the controls; key fields, lOpcao and the visibility of the document and
    ''' complement fields are untouched.
    ''' </summary>
    Private Sub LimpaTela()

        lblData.Text = ""
        lblCodigoLancFinanceiro.Text = ""
        lblNomeLancPadrao.Text = ""
        txtValor.Text = ""
        txtDocumento.Text = ""
        txtComplemento.Text = ""

    End Sub
    ''' <summary>
    ''' Takes the movement number from column 0 of the current grid row and, when it is above zero,
    ''' loads that record using the date in lblData. It returns True only when the record is found.
    ''' The screen is not refreshed, so the controls can still show the previous record while the
    ''' key fields point at the selected row.
    ''' </summary>
    Private Function MarcaCelulas() As Boolean
        MarcaCelulas = False
        If Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
            lData = CDate(lblData.Text)

            lNumeroMovimento = Val(dgDados.Item(dgDados.CurrentRowIndex, 0))

            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) Then
                MarcaCelulas = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Checks in order the value, then the document and the complement if enabled. At the first
    ''' failure it shows a message, focuses that field and returns False; the value must be above
    ''' zero after fValidaValor.
    ''' </summary>
    Function ValidaCampos() As Boolean
        ValidaCampos = False
        If fValidaValor(txtValor.Text) <= 0 Then
            MessageBox.Show("Informe o valor do movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValor.Focus()
        ElseIf txtDocumento.Enabled And Trim(txtDocumento.Text).Length = 0 Then
            MessageBox.Show("Informe o número do documento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDocumento.Focus()
        ElseIf txtComplemento.Enabled And Trim(txtComplemento.Text).Length = 0 Then
            MessageBox.Show("Informe o complemento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtComplemento.Focus()
        Else
            ValidaCampos = True
        End If
    End Function
    ''' <summary>
    ''' Enters alteration mode: the data group becomes editable and Ok and Cancel appear.
    ''' Double-click and the gString request also use this handler.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        Call GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2

        AtivaBotoes(False)

        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        txtValor.Focus()

	End Sub
    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        Call GravaAuditoria(1, Me.Name, 13, "")
        ' Steps back from the object's current position, not from lData or lNumeroMovimento.
        If MovimentoFinanceiro.LocalizarAnterior() Then
            Call AtualizaTela()
            Call AtualizaDataGrid()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' With a portador code above zero, Cancel just closes the form. Otherwise it reloads the
    ''' record named by lData and lNumeroMovimento, or leaves only Novo and Sair when that record
    ''' cannot be found.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Call GravaAuditoria(1, Me.Name, 9, "")
        If lCxCodigoPortadorFinanceiro > 0 Then
            call btnSair_Click(btnSair, new System.EventArgs())
            Exit Sub
        End If
        lOpcao = 0
        LimpaTela()
        If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) Then
            AtualizaTela()
            AtualizaDataGrid()
            AtivaBotoes(True)
            btnAlterar.Focus()
        Else
            AtivaBotoes(False)
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If
    End Sub
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

		Dim pExcluiTodos As Boolean = False
		Dim lFlagExclui As Boolean = False

		Call GravaAuditoria(1, Me.Name, 4, "")

		' Val reads only the leading digits of the label, so a shown date in dd/MM/yyyy gives its
		' day, above zero, while an empty label gives 0 and nothing is deleted.
		If Val(lblData.Text) > 0 Then

			' Users with access level below 4 get a bulk prompt on DINHEIRO launches; answering
			' Yes sets both flags, skips the single-record prompt and goes straight to the
			' refresh.
			If gNivelAcesso < 4 And lblNomeLancPadrao.Text.ToUpper = "DINHEIRO" Then
				If MessageBox.Show("O Seu nível de acesso permite excluir todos os lançamentos DINHEIRO." & Chr(13) & Chr(10) & "Deseja excluir todos os registros DINHEIRO?", "Exclusão de Registros DINHEIRO!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
					pExcluiTodos = True
					lFlagExclui = True
				End If
			End If

			If Not pExcluiTodos Then
				If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
					GravaAuditoria(1, Me.Name, 10, "Dt:" & lblData.Text & " Vlr:" & txtValor.Text)
					lOpcao = 3
					' Deletes by the key in lData and lNumeroMovimento, last set by AtualizaTela
					' or MarcaCelulas.
					If MovimentoFinanceiro.Excluir(gEmpresa, lData, lNumeroMovimento) Then
						lFlagExclui = True
					Else
						MessageBox.Show("Não foi possível excluir o registro atual!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					End If
				End If
			End If

			If lFlagExclui Then
				LimpaTela()
                ' After a delete the screen moves to the last movement for the same company and
                ' date.
                If MovimentoFinanceiro.LocalizarUltimo(gEmpresa, lData) Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    AtivaBotoes(True)
                Else
                    AtivaBotoes(False)
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                    btnNovo.Focus()
                End If

				lOpcao = 0
			End If

		End If

		' With a portador code above zero, the form closes after any delete attempt, including
		' when the user answered No.
		If lCxCodigoPortadorFinanceiro > 0 Then
			call btnSair_Click(btnSair, new System.EventArgs())
			Exit Sub
		End If

    End Sub
    ''' <summary>
    ''' Clears the screen and enters include mode. With a portador code above zero it also prefills
    ''' the date and launch code from the lCx* fields, and shows document and complement when that
    ''' launch requires them.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

		Call GravaAuditoria(1, Me.Name, 2, "")

		LimpaTela()
		Inclui()
		grbDados.Enabled = True
		txtValor.Focus()
        If lCxCodigoPortadorFinanceiro > 0 Then
            lblData.Text = Format(lCxData, "dd/MM/yyyy")
            lblCodigoLancFinanceiro.Text = lCxCodigoLancamentoFinanceiro

            If lCxCodigoPortadorFinanceiro > 0 Then

                ' The launch lookup decides the displayed name and the required fields; an unknown
                ' code leaves the placeholder text as the name.
                If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
                    lblNomeLancPadrao.Text = LancamentoFinanceiro.Nome

                    If LancamentoFinanceiro.InformaNumeroDocumento Then
                        lblDocumento.Enabled = True
                        lblDocumento.Visible = True

                        txtDocumento.Enabled = True
                        txtDocumento.Visible = True
                    End If

                    If LancamentoFinanceiro.InformaComplemento Then
                        lblComplemento.Enabled = True
                        lblComplemento.Visible = True

                        txtComplemento.Enabled = True
                        txtComplemento.Visible = True
                    End If

                Else
                    lblNomeLancPadrao.Text = "** Lanc.Financiero Não Cadastrado **"
                End If
            Else
                If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
                    lblNomeLancPadrao.Text = LancamentoFinanceiro.Nome

                    If LancamentoFinanceiro.InformaNumeroDocumento Then
                        lblDocumento.Enabled = True
                        lblDocumento.Visible = True

                        txtDocumento.Enabled = True
                        txtDocumento.Visible = True
                    End If

                    If LancamentoFinanceiro.InformaComplemento Then
                        lblComplemento.Enabled = True
                        lblComplemento.Visible = True

                        txtComplemento.Enabled = True
                        txtComplemento.Visible = True
                    End If

                Else
                    lblNomeLancPadrao.Text = "** Lanc.Padrao Não Cadastrado **"
                End If
            End If

            txtValor.Focus()

        End If
	End Sub
    ''' <summary>
    ''' Validates, re-enables the buttons and then applies lOpcao. Include and alter both fill the
    ''' object through AtualizaTabela, write audit entries and save. The form then reloads the saved
    ''' record and, after an include, opens a new blank entry for continuous typing.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If ValidaCampos() Then
                AtivaBotoes(True)

                If lOpcao = 1 Then ' inclusao

                    AtualizaTabela()
                    ' Repeats the lookup done inside AtualizaTabela; on failure the handler exits
                    ' with lOpcao unchanged.
                    If Not LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then Exit Sub
                    GravaAuditoria(2, Me.Name, 10, "Dt:" & lblData.Text & " Vlr:" & txtValor.Text)

                    If MovimentoFinanceiro.Incluir() Then
                        ' The new key is taken from the screen and from the number assigned during
                        ' Incluir, so the reload below finds the inserted row.
                        lData = lblData.Text
                        lCodigoLancamentoFinanceiro = Val(lblCodigoLancFinanceiro.Text)
                        lNumeroMovimento = MovimentoFinanceiro.NumeroMovimento
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    If lCxCodigoPortadorFinanceiro > 0 Then
                        ' With a portador code above zero, any launch code other than 13 closes
                        ' the form. With 13 the code falls through to the reload and to a new
                        ' entry.
                        If lCodigoLancamentoFinanceiro <> 13 Then
                            call btnSair_Click(btnSair, new System.EventArgs())
                            Exit Sub
                        End If
                    End If

                ElseIf lOpcao = 2 Then ' alteracao

                    AtualizaTabela()
                    If Not LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then Exit Sub
                    ' The first entry records the values before the change, from lData and
                    ' lValorAnterior; the second records the new values from the screen.
                    GravaAuditoria(1, Me.Name, 10, "De: Dt:" & CStr(lData) & " Vlr:" & Format(lValorAnterior, "###,###,##0.00"))
                    GravaAuditoria(2, Me.Name, 10, "Para: Dt:" & lblData.Text & " Vlr:" & txtValor.Text)

                    ' The update is keyed by the values held before the edit, and the key fields
                    ' are then replaced from the screen.
                    If MovimentoFinanceiro.Alterar(gEmpresa, lData, lNumeroMovimento) Then
                        lData = lblData.Text
                        lCodigoLancamentoFinanceiro = Val(lblCodigoLancFinanceiro.Text)
                        lNumeroMovimento = MovimentoFinanceiro.NumeroMovimento
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    If lCxCodigoPortadorFinanceiro > 0 Then
                        call btnSair_Click(btnSair, new System.EventArgs())
                        Exit Sub
                    End If

                End If

                If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) Then
                    AtualizaTela()
                    AtualizaDataGrid()
                Else
                    LimpaTela()
                    MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                ' After an include the form reopens a new entry, so several movements can be typed
                ' in a row.
                If lOpcao = 1 Then
                    lOpcao = 0
                    call btnNovo_Click(btnNovo, New System.EventArgs())
                Else
                    lOpcao = 0
                    btnAlterar.Focus()
                End If

            End If

        Catch

            ' Any error in the sequence only shows a message; the buttons stay enabled and lOpcao
            ' keeps its value.
            MessageBox.Show(ErrorToString(), "Erro: btnOK!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
        End Try
    End Sub
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
    End Sub
    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        Call GravaAuditoria(1, Me.Name, 12, "")
        ' Looks up the first movement for the company and lData.
        If MovimentoFinanceiro.LocalizarPrimeiro(gEmpresa, lData) Then
            AtualizaTela()
            AtualizaDataGrid()
            btnProximo.Focus()
        Else
            LimpaTela()
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        Call GravaAuditoria(1, Me.Name, 14, "")
        If MovimentoFinanceiro.LocalizarProximo() Then
            AtualizaTela()
            AtualizaDataGrid()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        ' Closing raises Closed, which runs Finaliza.
        Me.Close()
    End Sub
    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        Call GravaAuditoria(1, Me.Name, 15, "")
        If MovimentoFinanceiro.LocalizarUltimo(gEmpresa, lData) Then
            AtualizaTela()
            AtualizaDataGrid()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub cboParaPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtComplemento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtComplemento.Enter
        txtComplemento.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter only moves focus to Ok; no other key is filtered.
    ''' </summary>
    Private Sub txtComplemento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComplemento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
    End Sub

    Private Sub txtDocumento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocumento.Enter
        txtDocumento.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the complement when it is enabled, otherwise to Ok.
    ''' </summary>
    Private Sub txtDocumento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDocumento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txtComplemento.Enabled Then
                txtComplemento.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub

    Private Sub txtValor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.Enter
        txtValor.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter steps through value, document, complement and Ok, skipping disabled fields.
    ''' ValidaValor may zero KeyAscii, and a zeroed key, including Enter, is marked handled so it
    ''' never reaches the box.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txtDocumento.Enabled Then
                txtDocumento.Focus()
            ElseIf txtComplemento.Enabled Then
                txtComplemento.Focus()
            Else
                btnOk.Focus()
            End If
        End If
        Call ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtValor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.Leave
        ' Reformats the typed text with grouping and two decimals, for example 1234.5 becomes
        ' 1,234.50 under an English culture.
        txtValor.Text = VB6.Format(txtValor.Text, "##,###,##0.00")
    End Sub

    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        ' Loads the clicked row first, so alteration mode works on that record.
        If MarcaCelulas() Then
            Call btnAlterar_Click(btnAlterar, New System.EventArgs())
        End If
    End Sub
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) handles dgDados.MouseUp
        Dim mPonto As Object
        Dim mInfo As DataGrid.HitTestInfo

        mPonto = New Point(e.X, e.Y)
        mInfo = Me.dgDados.HitTest(mPonto)

        ' A click on a cell makes it current and selects its whole row. Changing the current cell
        ' raises CurrentCellChanged, which loads that record.
        If mInfo.Type = DataGrid.HitTestType.Cell Then
            Me.dgDados.CurrentCell = New DataGridCell(mInfo.Row, mInfo.Column)
            Me.dgDados.Select(mInfo.Row)
        End If
    End Sub
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) handles dgDados.CurrentCellChanged
        ' Keeps lNumeroMovimento and the object's current record in step with the grid selection.
        Call MarcaCelulas()
    End Sub

    Private Sub MovimentoFinanceiroDiverso_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Registered in the constructor; passes every key press to TeclaFuncao with the Ok and
        ' Sair buttons.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
