' Records the receipt of an advance credit document: an issued document record in
' MovimentoDocumentoEmissao is found by its number and gets receipt date, value, period and
' movement type, and a matching cash entry is posted through MovCaixaPista. lOpcao selects the
' flow: 0 browsing, 1 inclusion and 2 alteration, and cmd_ok_Click branches on it to save. The
' receipt is always written with Alterar on the existing document, and deleting only blanks those
' receipt fields before the cash entry is removed. When Load finds "CaixaPista" in gString, the
' cash screen drives the form: date, period, island and type are locked to its values, the
' requested action runs by itself, and lCxPeriodo > 0 marks this mode everywhere else.
Option Strict Off
Option Explicit On

Imports System.Text

Friend Class MovimentoCreditoAntecipadoRecebido
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Only Load reads this flag. Load resets it to 0 when the company changed, and a nonzero value
	''' at Load skips the whole setup once.
	''' </summary>
	Private lFlagCadastro As Short
	
	''' <summary>
	''' Holds 0 while browsing, 1 during inclusion (set in Inclui) and 2 during alteration (set in
	''' cmd_alterar_Click). It gates the number lookup in txtNumero_Leave and picks which timestamps
	''' IncluiMovimentoCaixa writes.
	''' </summary>
	Private lOpcao As Short
	
	''' <summary>
	''' lData, lCodigoCliente and lNumeroDocumento form the key of the current document, passed to
	''' LocalizarCodigo and Alterar. Cancel and OK reload the record from them, so they must point
	''' at the record being edited.
	''' </summary>
	Private lData As Date
	Private lCodigoCliente As Integer
	Private lNumeroDocumento As Integer
	''' <summary>
	''' Last saved receipt value, logged as the "De:" (before) value when an alteration is audited.
	''' </summary>
	Private lValor As Decimal
	''' <summary>
	''' Receipt date loaded by AtualizaTela. With lNumeroMovimentoCaixa it is the key
	''' ExcluiMovimentoCaixa uses to find the cash entry, so it must come from the stored record and
	''' not from the screen.
	''' </summary>
	Private lDataRecebimento As Date
	
	''' <summary>
	''' Company the form was last set up for, compared against gEmpresa in Load.
	''' </summary>
	Private lEmpresa As Short
	
	''' <summary>
	''' Number of the cash entry linked to the receipt. It is read from the record by AtualizaTela
	''' and replaced by the number MovCaixaPista reports after Incluir. AtualizaTabela stores it
	''' back on the document, which keeps the link.
	''' </summary>
	Private lNumeroMovimentoCaixa As Integer

    ''' <summary>
    ''' Context handed over by the cash screen. lCxPeriodo keeps the Short default 0 unless
    ''' AjustaCaixaPista sets it, so "lCxPeriodo &gt; 0" is how the form detects that mode.
    ''' </summary>
    Private lCxData As Date
    Private lCxPeriodo As Short
    ''' <summary>
    ''' Written as the cash entry's TipoMovimento. It stays 2 unless the cash screen passes another
    ''' value.
    ''' </summary>
    Private lCxTipoMovimentoCaixa As Short = 2
    Private lCxIlha As Short
    Private lCxTipoMovimento As Short
	
	Private lCxNumeroVale As Integer
	''' <summary>
	''' Entry date and time of the cash record, captured before it is deleted. IncluiMovimentoCaixa
	''' reuses them on alteration so the recreated entry keeps its original entry stamp.
	''' </summary>
	Private lCxDataDigitacao As Date
	Private lCxHoraDigitacao As Date
	
    ''' <summary>
    ''' Standard posting code written on the cash entry. It defaults to 24 and is replaced by
    ''' argument 8 in caixa pista mode.
    ''' </summary>
    Private lCxCodigoLancamentoPadrao As Short = 24
	
    ''' <summary>
    ''' Data-access objects. MovimentoDocumentoEmissao keeps the record last located, and the screen
    ''' and save routines read and write its properties between calls.
    ''' </summary>
    Private Cliente As New CadastroDLL.cCliente
    Private Configuracao As New CadastroDLL.cConfiguracao
    Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Private MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Private MovimentoDocumentoEmissao As New CadastroDLL.cMovimentoDocumentoEmissao
    Private TipoMovimento As New CadastroDLL.cTipoMovimento

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The form's KeyDown is wired here rather than with Handles. It forwards every key to
        ' TeclaFuncao together with the OK and Exit buttons.
        AddHandler MyBase.KeyDown, AddressOf MovimentoCreditoAntecipadoRecebido_KeyDown
    End Sub
	
    Private Sub MovimentoCreditoAntecipadoRecebido_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Closing runs the audit, FinalizaProcessoCaixa and object release in Finaliza, whether
        ' the form was closed by Sair or by the cash-driven flows.
        Call Finaliza()
    End Sub

    Private Sub MovimentoCreditoAntecipadoRecebido_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
        Call CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")
        ' Movement types are bound to the Tipo_Movimento table, so SelectedValue yields Codigo and
        ' the text shows Nome. AtualizaTabela and cmd_novo_Click rely on that value.
        cboTipoMovimento.DataSource = TipoMovimento.MontaDS("SELECT Codigo, Nome FROM Tipo_Movimento ORDER BY Codigo").Tables("Tipo_Movimento").DefaultView
        cboTipoMovimento.DisplayMember = "Nome"
        cboTipoMovimento.ValueMember = "Codigo"
        Call PreencheCboPeriodo()
        Call PreencheCboIlha()
        ' Loads the integration setup whose HistoricoPadrao and debit and credit accounts
        ' IncluiMovimentoCaixa copies onto every cash entry. A failure only warns, and the form
        ' stays usable.
        If IntegracaoCaixa.LocalizarNome(gEmpresa, "VALE ABASTECIMENTO-RECEBIDO") = False Then
            MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        If gEmpresa <> lEmpresa Then
            lFlagCadastro = 0
        End If
        If lFlagCadastro = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            ' The cash screen passes its arguments in gString with "CaixaPista" in the first
            ' position. Otherwise the form opens in browse mode on the last record, or with only
            ' Novo and Sair enabled when none exists.
            If RetiraGString(1) = "CaixaPista" Then
                Call AjustaCaixaPista()
            Else
                Call DesativaBotoes()
                If MovimentoDocumentoEmissao.LocalizarUltimo(gEmpresa, True) Then
                    Call AtualizaTela()
                    Call AtivaBotoes()
                Else
                    cmd_novo.Enabled = True
                    cmd_sair.Enabled = True
                End If
                cmd_novo.Focus()
            End If
        Else
            lFlagCadastro = 0
        End If
	End Sub
	
	''' <summary>
	''' Unpacks the cash screen's arguments by position: 2 is the action, 3 to 8 are date, period,
	''' cash type, island, movement type and posting code, and 9 to 11 are the document key for
	''' Alterar and Excluir. CDate and CShort raise on an unreadable 3 or 4, while Val turns an
	''' unreadable 5 to 8 into 0.
	''' </summary>
	Private Sub AjustaCaixaPista()
		Dim lString As String
		Dim lArgumentos As String
		
		lArgumentos = gString
		
		lString = RetiraString(2, lArgumentos)
		' gString is cleared once copied, so a later Len(gString) check, as in cmd_pesquisa_Click,
		' does not see these arguments again.
		gString = ""
        lCxData = CDate(RetiraString(3, lArgumentos))
        lCxPeriodo = CShort(RetiraString(4, lArgumentos))
        lCxTipoMovimentoCaixa = CShort(Val(RetiraString(5, lArgumentos)))
		lCxIlha = CShort(Val(RetiraString(6, lArgumentos)))
		lCxTipoMovimento = CShort(Val(RetiraString(7, lArgumentos)))
		lCxCodigoLancamentoPadrao = CShort(Val(RetiraString(8, lArgumentos)))
		
        ' The default key date is the cash date. Alterar and Excluir overwrite it with argument 9.
        lData = lCxData

        ' The receipt must match the calling cash session, so its date, period, island and type
        ' cannot be edited.
        txtDataRecebimento.Enabled = False
        cboPeriodoRecebimento.Enabled = False
        cboIlhaRecebimento.Enabled = False
        cboTipoMovimento.Enabled = False
		
        ' Each action is started by calling the matching button handler, so the normal validation,
        ' audit and save paths run. "Alterar" and "Excluir" load the named document first, and
        ' Excluir then closes the cash process.
        If lString = "Incluir" Then
            Call cmd_novo_Click(cmd_novo, New System.EventArgs())
        ElseIf lString = "Alterar" Then
            lData = CDate(RetiraString(9, lArgumentos))
            lCodigoCliente = CLng(RetiraString(10, lArgumentos))
            lNumeroDocumento = CLng(RetiraString(11, lArgumentos))
            If MovimentoDocumentoEmissao.LocalizarCodigo(gEmpresa, lData, CShort(lCodigoCliente), lNumeroDocumento) Then
                Call AtualizaTela()
            End If
            Call cmd_alterar_Click(cmd_alterar, New System.EventArgs())
        ElseIf lString = "Excluir" Then
            lData = CDate(RetiraString(9, lArgumentos))
            lCodigoCliente = CLng(RetiraString(10, lArgumentos))
            lNumeroDocumento = CLng(RetiraString(11, lArgumentos))
            If MovimentoDocumentoEmissao.LocalizarCodigo(gEmpresa, lData, CShort(lCodigoCliente), lNumeroDocumento) Then
                Call AtualizaTela()
            End If
            Call cmd_excluir_Click(cmd_excluir, New System.EventArgs())
            Call FinalizaProcessoCaixa()
        End If
	End Sub
	
	''' <summary>
	''' Browse state: action buttons enabled, OK and Cancel hidden, navigation frame shown.
	''' </summary>
	Private Sub AtivaBotoes()
		
		cmd_novo.Enabled = True
		cmd_alterar.Enabled = True
		cmd_pesquisa.Enabled = True
		cmd_excluir.Enabled = True
		cmd_sair.Enabled = True
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		frm_move.Visible = True
		
	End Sub
	
	''' <summary>
	''' Copies the screen's receipt fields onto MovimentoDocumentoEmissao just before Alterar. The
	''' period comes from the ItemData stored with the selected item (its number, 1 to N), and the
	''' type comes from the bound Codigo. It relies on ValidaCampos having ensured a selection, and
	''' it must run after IncluiMovimentoCaixa so the new cash number is saved.
	''' </summary>
	Private Sub AtualizaTabela()
		MovimentoDocumentoEmissao.DataRecebimento = CDate(txtDataRecebimento.Text)
        MovimentoDocumentoEmissao.ValorRecebimento = fValidaValor(txtValor.Text)
        MovimentoDocumentoEmissao.PeriodoRecebimento = CShort(CStr(Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(cboPeriodoRecebimento, cboPeriodoRecebimento.SelectedIndex)))
        MovimentoDocumentoEmissao.TipoMovimentoRecebimento = CType(cboTipoMovimento.SelectedValue, Short)
        MovimentoDocumentoEmissao.NumeroMovimentoCaixa = lNumeroMovimentoCaixa
	End Sub
	
	''' <summary>
	''' Fills the key fields and the screen from the located record, showing the received value
	''' rather than the issued one.
	''' </summary>
	Private Sub AtualizaTela()
		
        lData = MovimentoDocumentoEmissao.Data
        lCodigoCliente = MovimentoDocumentoEmissao.CodigoCliente
        lNumeroDocumento = MovimentoDocumentoEmissao.NumeroDocumento
        lNumeroMovimentoCaixa = MovimentoDocumentoEmissao.NumeroMovimentoCaixa
        lValor = MovimentoDocumentoEmissao.ValorRecebimento
        lDataRecebimento = MovimentoDocumentoEmissao.DataRecebimento

        lblData.Text = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(MovimentoDocumentoEmissao.Data, "dd/mm/yyyy")
        txtNumero.Text = FormatNumber(MovimentoDocumentoEmissao.NumeroDocumento, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        txtValor.Text = FormatNumber(MovimentoDocumentoEmissao.ValorRecebimento, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

		lblCodigoCliente.Text = CStr(MovimentoDocumentoEmissao.CodigoCliente)
		
		If Cliente.LocalizarCodigo(MovimentoDocumentoEmissao.CodigoCliente) Then
			lblNomeCliente.Text = Cliente.RazaoSocial
		Else
			lblNomeCliente.Text = "** Não Cadastrado **"
		End If
		
		txtDataRecebimento.Text = fMascaraData(CStr(MovimentoDocumentoEmissao.DataRecebimento))
        ' Period items were added as 1..N at indexes 0..N-1, so period 3 selects index 2.
        cboPeriodoRecebimento.SelectedIndex = MovimentoDocumentoEmissao.PeriodoRecebimento - 1
        cboTipoMovimento.SelectedValue = MovimentoDocumentoEmissao.TipoMovimentoRecebimento
		
        ' The record fields read here include no island, so the first island is always shown.
        cboIlhaRecebimento.SelectedIndex = 0
		
        ' Locks the data frame so a displayed record is read-only until Novo or Alterar enables
        ' it.
        frmDados2.Enabled = False

	End Sub
	
	''' <summary>
	''' Used after the number lookup during inclusion. It shows the issued document and proposes its
	''' issued Valor as the receipt value, leaving the receipt date, period and type fields as they
	''' are. It also sets the key fields that OK and Cancel later use.
	''' </summary>
	Private Sub AtualTelaEmitido()
		
        lData = MovimentoDocumentoEmissao.Data
        lCodigoCliente = MovimentoDocumentoEmissao.CodigoCliente
        lNumeroDocumento = MovimentoDocumentoEmissao.NumeroDocumento
        lValor = MovimentoDocumentoEmissao.ValorRecebimento

        lblData.Text = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(MovimentoDocumentoEmissao.Data, "dd/mm/yyyy")
        txtValor.Text = FormatNumber(MovimentoDocumentoEmissao.Valor, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
		
		lblCodigoCliente.Text = CStr(MovimentoDocumentoEmissao.CodigoCliente)
		
		If Cliente.LocalizarCodigo(MovimentoDocumentoEmissao.CodigoCliente) Then
			lblNomeCliente.Text = Cliente.RazaoSocial
		Else
			lblNomeCliente.Text = "** Não Cadastrado **"
		End If
		
	End Sub

    Private Sub zzCriaMovimentoDocumentoEmissao()
    End Sub
	
	''' <summary>
	''' Disables all actions and hides OK, Cancel and navigation. Callers then enable only what
	''' their state allows.
	''' </summary>
	Private Sub DesativaBotoes()
		
		cmd_novo.Enabled = False
		cmd_alterar.Enabled = False
		cmd_pesquisa.Enabled = False
		cmd_excluir.Enabled = False
		cmd_sair.Enabled = False
		frm_move.Visible = False
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		
	End Sub
	
	''' <summary>
	''' Removes the cash entry linked to the receipt, keyed by company, lDataRecebimento and
	''' lNumeroMovimentoCaixa. The entry stamp is read first so an alteration can reuse it. If the
	''' lookup fails, the stamp fields keep their previous values. Returns the result of Excluir and
	''' shows an error on failure.
	''' </summary>
	Private Function ExcluiMovimentoCaixa() As Boolean
		ExcluiMovimentoCaixa = False
		If MovCaixaPista.LocalizarCodigo(gEmpresa, lDataRecebimento, CShort(lNumeroMovimentoCaixa)) Then
			lCxDataDigitacao = MovCaixaPista.DataDigitacao
			lCxHoraDigitacao = MovCaixaPista.HoraDigitacao
		End If
		If MovCaixaPista.Excluir(gEmpresa, lDataRecebimento, CShort(lNumeroMovimentoCaixa)) Then
			ExcluiMovimentoCaixa = True
		Else
			MessageBox.Show("Não foi excluído o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Function
	
	''' <summary>
	''' Runs on close: audit, closing the cash process, releasing the data objects and clearing
	''' gFormAberto.
	''' </summary>
	Private Sub Finaliza()

        GravaAuditoria(1, Me.Name, 11, "")
		
		Call FinalizaProcessoCaixa()

        Cliente = Nothing
        Configuracao = Nothing
        MovimentoDocumentoEmissao = Nothing
        TipoMovimento = Nothing
        gFormAberto = False
	End Sub
	
	''' <summary>
	''' Enters inclusion mode. lOpcao = 1 enables the number lookup on leaving txtNumero and new
	''' entry timestamps on the cash entry.
	''' </summary>
	Private Sub Inclui()
        lOpcao = 1
        Call DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txtNumero.Text = ""
	End Sub
	
	''' <summary>
	''' Builds and inserts the cash entry from the current screen values and the integration setup.
	''' NumeroMovimento is set to 1 beforehand, and the value found on MovCaixaPista after Incluir
	''' is kept as the link. Returns True only if Incluir succeeds.
	''' </summary>
	Public Function IncluiMovimentoCaixa() As Boolean
		Dim lDadosInterno As String
		
		IncluiMovimentoCaixa = False
		
		lDadosInterno = lblNomeCliente.Text
		MovCaixaPista.Empresa = gEmpresa
        MovCaixaPista.Data = CDate(txtDataRecebimento.Text)
        MovCaixaPista.NumeroMovimento = CShort(1)
        MovCaixaPista.Valor = fValidaValor(txtValor.Text)
        MovCaixaPista.NumeroDocumento = txtNumero.Text
        MovCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
        ' The complement is the client name cut to its first 50 characters.
        MovCaixaPista.Complemento = Mid(lDadosInterno, 1, 50)
        MovCaixaPista.NumeroContaDebito = IntegracaoCaixa.ContaDebito
        MovCaixaPista.NumeroContaCredito = IntegracaoCaixa.ContaCredito
        MovCaixaPista.TipoMovimento = lCxTipoMovimentoCaixa
		MovCaixaPista.CodigoUsuario = gUsuario
        ' Period and island come from the combo text through Val, so the item "3" gives 3.
        MovCaixaPista.Periodo = CShort(Val(cboPeriodoRecebimento.Text))
        MovCaixaPista.NumeroIlha = CShort(Val(cboIlhaRecebimento.Text))
        ' Keys the cash entry back to the document with "|@|" separators: client 17 and number
        ' 1234 give "CREAR|@|<issue date>|@|17|@|1234|@|".
        MovCaixaPista.DadosInterno = "CREAR|@|" & lblData.Text & "|@|" & lblCodigoCliente.Text & "|@|" & txtNumero.Text & "|@|"
		MovCaixaPista.CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
		' An inclusion is stamped now with a zero alteration stamp. An alteration keeps the entry
		' stamp saved by ExcluiMovimentoCaixa and stamps the alteration now.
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
			lNumeroMovimentoCaixa = MovCaixaPista.NumeroMovimento
			IncluiMovimentoCaixa = True
		End If
	End Function
	
	''' <summary>
	''' Clears the screen. Each combo gets both SelectedIndex -1 and empty Text so nothing stays
	''' displayed. lblData gets a mask placeholder that CDate in ValidaCampos cannot read, and its
	''' Catch reports that.
	''' </summary>
	Private Sub LimpaTela()
        lblData.Text = "__/__/____"
        txtNumero.Text = ""
        txtValor.Text = ""
		lblCodigoCliente.Text = ""
		lblNomeCliente.Text = ""
		txtDataRecebimento.Text = ""
        cboPeriodoRecebimento.SelectedIndex = -1
        cboPeriodoRecebimento.Text = ""
        cboTipoMovimento.SelectedIndex = -1
        cboTipoMovimento.Text = ""
        cboIlhaRecebimento.SelectedIndex = -1
        cboIlhaRecebimento.Text = ""
		
	End Sub
	
	''' <summary>
	''' Lists islands 1 to QuantidadeIlha from the company configuration. Without a configuration
	''' the list stays empty, and ValidaCampos then blocks saving.
	''' </summary>
	Private Sub PreencheCboIlha()
		Dim lIlha As Integer
		
        cboIlhaRecebimento.Items.Clear()
		
		If Configuracao.LocalizarCodigo(gEmpresa) Then
			For lIlha = 1 To Configuracao.QuantidadeIlha
                cboIlhaRecebimento.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(lIlha), lIlha))
			Next lIlha
		End If
	End Sub
	
	
	''' <summary>
	''' Lists periods 1 to N, where N is the configured count, or 4 when the company has no
	''' configuration. Each item's text and ItemData are both the period number.
	''' </summary>
	Private Sub PreencheCboPeriodo()
		Dim lPeriodo As Integer
		Dim lQuantidadePeriodos As Integer
		
        lQuantidadePeriodos = 4
		
		If Configuracao.LocalizarCodigo(gEmpresa) Then
			lQuantidadePeriodos = Configuracao.QuantidadePeriodos
		End If
		
        cboPeriodoRecebimento.Items.Clear()
		
		For lPeriodo = 1 To lQuantidadePeriodos
            cboPeriodoRecebimento.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(CStr(lPeriodo), lPeriodo))
		Next lPeriodo
		
	End Sub
	
	
    ''' <summary>
    ''' Checks fields in a fixed order and stops at the first failure with a message and focus on
    ''' that field. Value must be nonzero and the receipt date must not precede the issue date in
    ''' lblData. Conversion errors land in the Catch and also return False.
    ''' </summary>
    Public Function ValidaCampos() As Boolean
        ValidaCampos = False

        Try
            If Not IsDate(txtDataRecebimento.Text) Then
                MessageBox.Show("Informe uma data de recebimento que seja válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDataRecebimento.Focus()
            ElseIf fValidaValor(txtValor.Text) = 0 Then
                MessageBox.Show("Informe o valor do recebimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtValor.Focus()
            ElseIf CDate(txtDataRecebimento.Text) < CDate(lblData.Text) Then
                MessageBox.Show("A data de recebimento deve ser maior ou igual a " & lblData.Text & ".", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDataRecebimento.Focus()
            ElseIf cboPeriodoRecebimento.SelectedIndex = -1 Then
                MessageBox.Show("Selecione um período.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPeriodoRecebimento.Focus()
            ElseIf cboTipoMovimento.SelectedIndex = -1 Then
                MessageBox.Show("Selecione um tipo de movimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboTipoMovimento.Focus()
            ElseIf cboIlhaRecebimento.SelectedIndex = -1 Then
                MessageBox.Show("Escolha uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboIlhaRecebimento.Focus()
            Else
                ValidaCampos = True
            End If
        Catch
            MessageBox.Show(ErrorToString, "Erro: ValidaCampos!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function
	
	''' <summary>
	''' Enters alteration mode (lOpcao = 2) and unlocks the data frame. Alterar stays visible but
	''' disabled while editing.
	''' </summary>
	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		
		Call GravaAuditoria(1, Me.Name, 3, "")
		
		lOpcao = 2
		
		Call DesativaBotoes()
		
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		
		frmDados2.Enabled = True
		
        txtDataRecebimento.Focus()
		
	End Sub
	
	''' <summary>
	''' Moves to the previous record. At the start of the file it shows a message and moves focus to
	''' Next.
	''' </summary>
	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
		
		GravaAuditoria(1, Me.Name, 13, "")
        If MovimentoDocumentoEmissao.LocalizarAnterior(True) Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_proximo.Focus()
        End If
		
	End Sub
	
	''' <summary>
	''' In caixa pista mode cancelling closes the form. Otherwise it reloads the document held in
	''' the key fields, which may be the one picked by the number lookup, or returns to the
	''' Novo/Sair state when none is found.
	''' </summary>
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		
		Call GravaAuditoria(1, Me.Name, 9, "")
		
		If lCxPeriodo > 0 Then
			Call cmd_sair_Click(cmd_sair, New System.EventArgs())
		Else
			Call LimpaTela()
			lOpcao = 0
            If MovimentoDocumentoEmissao.LocalizarCodigo(gEmpresa, lData, CShort(lCodigoCliente), lNumeroDocumento) Then
                AtualizaTela()
                Call AtivaBotoes()
                cmd_alterar.Focus()
            Else
				Call DesativaBotoes()
				cmd_novo.Enabled = True
				cmd_sair.Enabled = True
				cmd_novo.Focus()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Acts only when a document number is shown and the user confirms, with No as the default. The
	''' receipt fields are zeroed and written with Alterar, so the issued document remains and only
	''' its receipt is removed.
	''' </summary>
	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
		
		Call GravaAuditoria(1, Me.Name, 4, "")
		
		If Val(txtNumero.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                Call GravaAuditoria(1, Me.Name, 10, "Dt:" & txtDataRecebimento.Text & " Per:" & CStr(Val(cboPeriodoRecebimento.Text)) & " Ilha:" & CStr(Val(cboIlhaRecebimento.Text)) & " N.:" & txtNumero.Text & " Vlr:" & txtValor.Text)
                MovimentoDocumentoEmissao.DataRecebimento = CDate("00:00:00")
                MovimentoDocumentoEmissao.ValorRecebimento = CDec(0)
                MovimentoDocumentoEmissao.PeriodoRecebimento = CShort(0)
                MovimentoDocumentoEmissao.TipoMovimentoRecebimento = CShort(0)
                MovimentoDocumentoEmissao.NumeroMovimentoCaixa = 0

                ' The key here comes from the labels on screen, not from the key fields.
                If MovimentoDocumentoEmissao.Alterar(gEmpresa, CDate(lblData.Text), CShort(CInt(lblCodigoCliente.Text)), CInt(txtNumero.Text)) Then
                    ' Runs after the document update. lDataRecebimento and lNumeroMovimentoCaixa
                    ' still hold the values from AtualizaTela, because the zeroing above touched
                    ' only the object's properties. Its result is not checked.
                    Call ExcluiMovimentoCaixa()
                    Call LimpaTela()
                    If MovimentoDocumentoEmissao.LocalizarUltimo(gEmpresa, True) Then
                        AtualizaTela()
                    Else
                        Call DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
			End If
		End If
		
		' In caixa pista mode the form closes even when nothing was deleted.
		If lCxPeriodo > 0 Then
			Call cmd_sair_Click(cmd_sair, New System.EventArgs())
		End If
		
	End Sub
	
	''' <summary>
	''' Starts a new inclusion. In caixa pista mode it presets the locked fields from the cash
	''' context, for example period 2 and island 1 select indexes 1 and 0.
	''' </summary>
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		
		Call GravaAuditoria(1, Me.Name, 2, "")
		
		LimpaTela()
		Call Inclui()
		
        frmDados2.Enabled = True
        txtNumero.Focus()
		
		If lCxPeriodo > 0 Then
			txtDataRecebimento.Text = Format(lCxData, "dd/MM/yyyy")
			cboPeriodoRecebimento.SelectedIndex = lCxPeriodo - 1
            cboIlhaRecebimento.SelectedIndex = lCxIlha - 1
            cboTipoMovimento.SelectedValue = lCxTipoMovimento
		End If
		
	End Sub
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		
		' Called before validation and saving.
		Call zzCriaMovimentoDocumentoEmissao()
		
        ' Buttons return to browse state before saving, and the Finally block reloads the record
        ' whether or not the save succeeded.
        If ValidaCampos() Then
            Try
                Call AtivaBotoes()
                ' Inclusion: the key comes from the labels filled by the number lookup. The cash
                ' entry is posted first so its number is set before AtualizaTabela. A cash failure
                ' only warns, and the document is still updated.
                If lOpcao = 1 Then ' Inclusão
                    lData = CDate(lblData.Text)
                    lCodigoCliente = CInt(lblCodigoCliente.Text)
                    lNumeroDocumento = CInt(txtNumero.Text)
                    Call GravaAuditoria(1, Me.Name, 10, "Dt:" & txtDataRecebimento.Text & " Per:" & CStr(Val(cboPeriodoRecebimento.Text)) & " Ilha:" & CStr(Val(cboIlhaRecebimento.Text)) & " N.:" & txtNumero.Text & " Vlr:" & txtValor.Text)
                    If Not IncluiMovimentoCaixa() Then
                        MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Call AtualizaTabela()
                    If MovimentoDocumentoEmissao.Alterar(gEmpresa, lData, CShort(lCodigoCliente), lNumeroDocumento) Then
                        lValor = fValidaValor(txtValor.Text)
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lOpcao = 2 Then ' Alteração
                    ' Alteration: the old and new values are audited, then the cash entry is
                    ' deleted and recreated, taking a new number. If the delete fails, no new
                    ' entry is made and the document keeps its old link.
                    Call GravaAuditoria(1, Me.Name, 10, "De: Dt:" & CStr(lData) & " N.:" & CStr(lNumeroDocumento) & " Vlr:" & CStr(lValor))
                    Call GravaAuditoria(1, Me.Name, 10, "Para: Dt:" & lblData.Text & " N.:" & txtNumero.Text & " Vlr:" & txtValor.Text)
                    If ExcluiMovimentoCaixa() Then
                        If Not IncluiMovimentoCaixa() Then
                            MessageBox.Show("Não foi possível incluir este registro no Caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                    Call AtualizaTabela()
                    If MovimentoDocumentoEmissao.Alterar(gEmpresa, lData, CShort(lCodigoCliente), lNumeroDocumento) Then
                        lValor = fValidaValor(txtValor.Text)
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                ' Reset only when no exception occurred. After a Catch, lOpcao keeps its mode.
                lOpcao = 0
            Catch
                MessageBox.Show(ErrorToString, "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Reloads the saved document by key. In caixa pista mode it then opens a fresh
                ' inclusion at once for the next entry.
                If MovimentoDocumentoEmissao.LocalizarCodigo(gEmpresa, lData, CShort(lCodigoCliente), lNumeroDocumento) Then
                    AtualizaTela()
                    If lCxPeriodo > 0 Then
                        Call cmd_novo_Click(cmd_novo, New System.EventArgs())
                    End If
                Else
                    LimpaTela()
                End If
                cmd_novo.Focus()
            End Try
        End If

    End Sub

	''' <summary>
	''' Opens the search dialog modally. On return, a non-empty gString carries date, client and
	''' number in positions 1 to 3, and that document is loaded.
	''' </summary>
	Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
        GravaAuditoria(1, Me.Name, 5, "")
        Dim vale_abastecido As New consulta_vale_abastecimento_recebido
        vale_abastecido.ShowDialog()
        If Len(gString) > 0 Then
            lData = CDate(RetiraGString(1))
            lCodigoCliente = CInt(RetiraGString(2))
            lNumeroDocumento = CInt(RetiraGString(3))
            If MovimentoDocumentoEmissao.LocalizarCodigo(gEmpresa, lData, CShort(lCodigoCliente), lNumeroDocumento) Then
                Call AtualizaTela()
            End If
        End If
	End Sub
	
	''' <summary>
	''' Moves to the first record and focuses Next. An empty file shows a message.
	''' </summary>
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
		Call GravaAuditoria(1, Me.Name, 12, "")
        If MovimentoDocumentoEmissao.LocalizarPrimeiro(True) Then
			AtualizaTela()
			cmd_proximo.Focus()
		Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	''' <summary>
	''' Moves to the next record. At the end it shows a message and focuses Previous.
	''' </summary>
	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        GravaAuditoria(1, Me.Name, 14, "")
        If MovimentoDocumentoEmissao.LocalizarProximo(True) Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        ' Closing raises Closed, which calls Finaliza.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Moves to the last record of the company and focuses Previous.
    ''' </summary>
    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        Call GravaAuditoria(1, Me.Name, 15, "")
        If MovimentoDocumentoEmissao.LocalizarUltimo(gEmpresa, True) Then
            AtualizaTela()
            cmd_anterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along the chain date, period, type, island, OK. Setting KeyAscii to 0
    ''' marks the key handled so the combo does not process it.
    ''' </summary>
    Private Sub cboPeriodoRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodoRecebimento.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoMovimento.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboTipoMovimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoMovimento.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboIlhaRecebimento.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboTipoMovimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipoMovimento.Leave
        If cboTipoMovimento.SelectedIndex <> -1 Then
        End If
    End Sub

    Private Sub cboIlhaRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIlhaRecebimento.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to the receipt date, or straight to OK when the date is locked in caixa pista
    ''' mode. The key is marked handled when KeyAscii ends as 0.
    ''' </summary>
    Private Sub txtNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txtDataRecebimento.Enabled = True Then
                txtDataRecebimento.Focus()
            Else
                cmd_ok.Focus()
            End If
        End If
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNumero_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Enter
        Call txtNumero.SelectAll()
    End Sub

    ''' <summary>
    ''' On leaving the number during inclusion, it looks up issued documents with that number. No
    ''' match in the False search is retried with True: a hit there is reported as already received,
    ''' none as nonexistent. Exactly one match fills the screen. Several matches show the latest,
    ''' which the object now holds, and ask whether to use it, with No as the default.
    ''' </summary>
    Private Sub txtNumero_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Leave
        Dim Contador As Integer
        Dim Lixo As Integer
        Dim sm As StringBuilder

        If lOpcao = 1 And Not (txtNumero.Text.Trim = "") Then
            sm = New StringBuilder
            Contador = 0
            Lixo = 0

            Contador = MovimentoDocumentoEmissao.LocalizarCodigoExistente(gEmpresa, CInt(txtNumero.Text), False)
            If Contador = 0 Then
                Contador = MovimentoDocumentoEmissao.LocalizarCodigoExistente(gEmpresa, CInt(txtNumero.Text), True)
                If Contador = 0 Then
                    MessageBox.Show("Não existe Credito Antecipado com este número!", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call txtNumero.Focus()
                Else
                    MessageBox.Show("Credito Antecipado Recebido já lançado!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call txtNumero.Focus()
                End If
            ElseIf Contador = 1 Then
                Call AtualTelaEmitido()
                ' When the date is locked, focus jumps to the value, the only editable field left.
                If txtDataRecebimento.Enabled = True Then
                    Call txtDataRecebimento.Focus()
                Else
                    Call txtValor.Focus()
                End If
            ElseIf Contador > 1 Then
                With sm
                    .Append("Existem ")
                    .Append(FormatNumber(Contador, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    .Append(" Credito Antecipado Emitido com este número!")
                    .Append(vbNewLine)
                    .Append("O mais recente deles é este:")
                    .Append(vbNewLine)
                    .Append(vbNewLine)
                    .Append("Data: ")
                    .Append(FormatDateTime(MovimentoDocumentoEmissao.Data, DateFormat.ShortDate))
                    .Append(vbNewLine)
                    .Append("Número do Documento: ")
                    .Append(FormatNumber(MovimentoDocumentoEmissao.NumeroDocumento, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    .Append(vbNewLine)
                    .Append("Valor: ")
                    .Append(FormatNumber(MovimentoDocumentoEmissao.Valor, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    If Cliente.LocalizarCodigo(MovimentoDocumentoEmissao.CodigoCliente) Then
                        .Append(vbNewLine)
                        .Append("Cliente: ")
                        .Append(Cliente.RazaoSocial)
                    End If
                    .Append(vbNewLine)
                    .Append(vbNewLine)
                    .Append("Deseja lançar o recebimento deste Credito Antecipado?")
                    If MessageBox.Show(.ToString, "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                        Call AtualTelaEmitido()
                        Call txtDataRecebimento.Focus()
                    Else
                        gString = "Numero|@|" & txtNumero.Text & "|@|"
                        MessageBox.Show("Quando tiver a consulta de EmissaoDocumento tirar o comentario abaixo")
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unmasks the date for editing and selects its first four characters. Leave masks it again
    ''' with fMascaraData.
    ''' </summary>
    Private Sub txtDataRecebimento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Enter
        txtDataRecebimento.Text = fDesmascaraData(txtDataRecebimento.Text)
        txtDataRecebimento.SelectionStart = 0
        txtDataRecebimento.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter moves to the period, and the key is marked handled when KeyAscii ends as 0.
    ''' </summary>
    Private Sub txtDataRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataRecebimento.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodoRecebimento.Focus()
        End If
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataRecebimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Leave
        txtDataRecebimento.Text = fMascaraData(txtDataRecebimento.Text)
    End Sub

    Private Sub txtValor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.GotFocus
        Call txtValor.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter goes to OK, and the key is marked handled when KeyAscii ends as 0.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Normalises the display with the "###,##0.00" mask. Anything fValidaValor reads as 0 or less
    ''' is replaced by zero in the same mask.
    ''' </summary>
    Private Sub txtValor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.LostFocus
        If fValidaValor(txtValor.Text) > 0 Then
            txtValor.Text = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(txtValor.Text, "###,##0.00")
        Else
            txtValor.Text = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(0, "###,##0.00")
        End If
    End Sub

    ''' <summary>
    ''' Wired in New. It passes each key to TeclaFuncao with the OK and Exit buttons.
    ''' </summary>
    Private Sub MovimentoCreditoAntecipadoRecebido_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
