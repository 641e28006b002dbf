''' <summary>
''' Windows form for entering freight-letter (carta frete) records: a letter value split into
''' fueling, pump cash change, office cash change and cheque change, each saved together with a
''' linked cash-register movement. lOpcao drives the mode (0 browsing, 1 inserting, 2 altering);
''' btnOk checks the screen with ValidaCampos, copies it into d with AtualTabe, writes the cash
''' movement through IncluiMovimentoCaixa and stores its number on d before d.Incluir or d.Alterar.
''' AtualTela goes the other way, filling the screen and the l* key fields that later Alterar,
''' Excluir and Cancelar calls use to find the stored record. On activation the first field of the
''' global parameter string picks the route: a direct lookup, the normal last-record view, or
''' AjustaCaixaPista, which parses a request from the cash screen and drives Novo, Alterar or
''' Excluir itself. In that cash-screen route lCxPeriodo is non-zero, and OK, Cancelar and Excluir
''' close the form instead of returning to browsing.
''' </summary>
Public Class MovimentoCartaFrete
    Inherits BaseMovimento

    ''' <summary>
    ''' Set to 1 by Deactivate so the next Activated keeps the screen untouched instead of
    ''' reinitializing it; Activated reloads only while it is 0 or when gEmpresa differs from
    ''' lEmpresa.
    ''' </summary>
    Private lFlagMovimento As Short
    ''' <summary>
    ''' lOpcao is 0 while browsing, 1 after Inclui and 2 after btnAlterar_Click; btnOk_Click,
    ''' IncluiMovimentoCaixa and the value boxes' Enter handlers branch on it. lEmpresa remembers
    ''' the company the screen was last loaded for.
    ''' </summary>
    Private lOpcao As Short, lEmpresa As Short
    ''' <summary>
    ''' lData, lPeriodo, lTipoMovimento and lNumero hold the key of the record on screen, taken from
    ''' d in AtualTela and after a successful save, so Alterar and Excluir address the stored record
    ''' even after the user edits the key boxes. lValorAnterior keeps the pre-edit letter value for
    ''' the "De:" audit line; lNumeroMovimentoCaixa is the linked cash movement used by
    ''' ExcluiMovimentoCaixa and refreshed by IncluiMovimentoCaixa.
    ''' </summary>
    Private lData As Date, lPeriodo As Short, lTipoMovimento As Short, lNumero As Integer, lNumeroMovimentoCaixaInicial As Integer, _
    lNumeroMovimentoCaixaFinal As Integer, lNumeroMovimentoCaixa As Integer, lValorAnterior As Decimal
    ''' <summary>
    ''' Filled by AjustaCaixaPista from the request sent by the cash screen; a lCxPeriodo above zero
    ''' is what the button handlers test to know they must close the form when done.
    ''' lCxDataDigitacao and lCxHoraDigitacao are captured by ExcluiMovimentoCaixa so a rewritten
    ''' movement keeps its original entry time.
    ''' </summary>
    Private lCxData As Date, lCxPeriodo As String, lCxTipoMovimento As Short, lCxIlha As Short, lCxNumero As Integer, _
    lCxDataDigitacao As Date, lCxHoraDigitacao As Date, lCxCodigoLancamentoPadrao As Short = 0, lCxCodigoUsuario As Short
    ''' <summary>
    ''' Supplies the active-customer list for cboCliente and the code lookup in
    ''' txtCodigoCliente_Leave.
    ''' </summary>
    Private Cliente As New CadastroDLL.cCliente
    ''' <summary>
    ''' Looked up by the name "CARTA FRETE" to get the debit and credit accounts and the standard
    ''' history code for the cash movement.
    ''' </summary>
    Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    ''' <summary>
    ''' Shared by IncluiMovimentoCaixa and ExcluiMovimentoCaixa; its properties are set field by
    ''' field before Incluir, and NumeroMovimento is read back afterwards.
    ''' </summary>
    Private MovimentoCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Private d As New CadastroDLL.cMovimentoCartaFrete
    ''' <summary>
    ''' Only used to load cboTipoMovimento in PreencheCboTipoMovimento.
    ''' </summary>
    Private TipoMovimentoCaixa As New CadastroDLL.cTipoMovimentoCaixa

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs every time the form gains focus, not just the first time, which is why lFlagMovimento
    ''' guards the reload: coming back from a message box or another window must not wipe what the
    ''' user is typing.
    ''' </summary>
    Private Sub MovimentoCartaFrete_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' A company switch forces a full reload even when the form was only deactivated.
        If gEmpresa <> lEmpresa Then lFlagMovimento = 0

        If lFlagMovimento = 0 Then

            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()

            ' Only a warning: the form keeps working, and IncluiMovimentoCaixa repeats the lookup
            ' and warns again when saving.
            If Not IntegracaoCaixa.LocalizarNome(gEmpresa, "CARTA FRETE") Then
                MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            ' The first field of the global parameter string selects the route;
            ' "ConsultaNotaAbastecimento" carries date, period and number in fields 2 to 4 to open
            ' one specific record in browse mode.
            If RetiraGString(1) = "ConsultaNotaAbastecimento" Then
                AtivaBotoes()
                lData = RetiraGString(2)
                lPeriodo = RetiraGString(3)
                lNumero = RetiraGString(4)
                If d.LocalizarCodigo(gEmpresa, lData, lPeriodo, lTipoMovimento, lNumero) Then
                    AtualTela()
                    btnAlterar.Focus()
                End If
            ElseIf RetiraGString(1) = "CaixaPista" Then
                AjustaCaixaPista()
            Else
                ' Default route: show the company's last record, or, when there is none, leave
                ' only Novo and Sair usable.
                If d.LocalizarUltimo(gEmpresa) = True Then
                    AtualTela()
                    AtivaBotoes()
                Else
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
                btnNovo.Focus()
            End If

        Else
            ' Returning from another window leaves the screen as it was; the flag is cleared so
            ' the next Deactivate can set it again.
            lFlagMovimento = 0
        End If
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub MovimentoCartaFrete_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
    End Sub

    ''' <summary>
    ''' Load runs once, before the first Activated, so the combo sources are bound before AtualTela
    ''' sets SelectedValue on them.
    ''' </summary>
    Private Sub MovimentoCartaFrete_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.Arrow
        CentraForm(Me)
        ' Audit action 1 marks opening; Finaliza writes action 11 when the form closes.
        GravaAuditoria(1, Me.Name, 1, "")
        PreencheCboTipoMovimento()

        ' Only customers with Inativo = 0 are listed, sorted by name; ValueMember Codigo makes
        ' SelectedValue the customer code used by AtualTabe and cboCliente_Leave.
        cboCliente.DataSource = Cliente.MontaDS("SELECT Codigo, [Razao Social] FROM Cliente Where Inativo = 0 Order By [Razao Social]").Tables("Cliente").DefaultView
        cboCliente.DisplayMember = "Razao Social"
        cboCliente.ValueMember = "Codigo"

        PreencheCboPeriodo()

    End Sub

    ''' <summary>
    ''' Closing by any path, including btnSair_Click called from the cash-screen route, ends here
    ''' and runs Finaliza.
    ''' </summary>
    Private Sub MovimentoCartaFrete_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Parses the cash-screen request: field 2 is the operation, 3 to 5 the date, period and
    ''' movement type, 6 and 7 the island and standard launch code, 8 the user and 9 the existing
    ''' document number. The key boxes are disabled afterwards so the user cannot move the record
    ''' away from the cash screen's key.
    ''' </summary>
    Private Sub AjustaCaixaPista()

        Dim lStr As String, lStr2 As String
        lStr = gString
        lStr2 = RetiraString(2, lStr)
        ' Parsing continues on the local copy lStr; clearing the global string keeps a later
        ' activation from seeing the same request again.
        gString = ""

        lCxData = RetiraString(3, lStr)
        lCxPeriodo = RetiraString(4, lStr)
        lCxTipoMovimento = RetiraString(5, lStr)
        ' Val turns empty or non-numeric text into 0, whereas the implicit conversions above raise
        ' an error on such text.
        lCxIlha = Val(RetiraString(6, lStr))
        lCxCodigoLancamentoPadrao = Val(RetiraString(7, lStr))

        lData = lCxData
        lPeriodo = lCxPeriodo
        lTipoMovimento = lCxTipoMovimento
        txtData.Enabled = False
        cboPeriodo.Enabled = False
        cboTipoMovimento.Enabled = False
        txtNumero.Enabled = False

        ' For a new entry the form behaves as if Novo were clicked; btnNovo_Click sees lCxPeriodo
        ' above zero and pre-fills date, period and type from these lCx* values.
        If lStr2 = "Incluir" Then

            lCxCodigoUsuario = Val(RetiraString(8, lStr))
            btnNovo_Click(btnNovo, New System.EventArgs())

        ElseIf lStr2 = "Alterar" Then

            ' Alterar needs field 9 to find the letter; without it the form shows the error and
            ' closes before touching anything.
            If RetiraString(9, lStr) = "" Then
                MessageBox.Show("O Movimento do caixa está sem ligação com a nota de abastecimento!" & ControlChars.CrLf & _
                "Normalmente este erro é pelo código do cliente." & ControlChars.CrLf & "Entre em contato com o suporte técnico.", _
                "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            End If

            lCxCodigoUsuario = Val(RetiraString(8, lStr))
            lCxNumero = CLng(RetiraString(9, lStr))

            ' The record is looked up with the cash screen's key, not the l* fields, since nothing
            ' has been shown yet.
            If d.LocalizarCodigo(gEmpresa, lCxData, lCxPeriodo, lCxTipoMovimento, lCxNumero) Then
                AtualTela()
            Else
                MessageBox.Show("O Movimento do caixa está sem ligação com a Carta Frete!" & ControlChars.CrLf & _
                                "Entre em contato com o suporte técnico.", _
                                "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            End If

            ' Goes straight into edit mode; OK or Cancel then close the form because lCxPeriodo is
            ' set.
            btnAlterar_Click(btnAlterar, New System.EventArgs())

        ElseIf lStr2 = "Excluir" Then
            lCxCodigoUsuario = Val(RetiraString(8, lStr))
            ' Val here gives 0 for empty text instead of raising an error as CLng would in the
            ' Alterar branch.
            lCxNumero = Val(RetiraString(9, lStr))
            If d.LocalizarCodigo(gEmpresa, lCxData, lCxPeriodo, lCxTipoMovimento, lCxNumero) Then
                AtualTela()
            Else
                MessageBox.Show("O Movimento do caixa está sem ligação com a Carta Frete!" & ControlChars.CrLf & _
                                "Entre em contato com o suporte técnico.", _
                                "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            End If
            ' btnExcluir_Click asks for confirmation and, because lCxPeriodo is set, closes the
            ' form at its end whatever the answer; FinalizaProcessoCaixa runs after that call
            ' returns.
            btnExcluir_Click(btnExcluir, New System.EventArgs())
            FinalizaProcessoCaixa()
        End If

    End Sub

    ''' <summary>
    ''' Browse mode: data group locked, action and navigation buttons available, OK and Cancel
    ''' hidden.
    ''' </summary>
    Private Sub AtivaBotoes()

        grbDados.Enabled = False
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnPesquisar.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grbMove.Visible = True

    End Sub

    ''' <summary>
    ''' Copies the screen into d just before saving; money boxes go through fValidaValor, while date
    ''' and number rely on implicit conversion, so ValidaCampos must have passed first.
    ''' TrocoDinheiroEscritorio is stored as 0 whatever the office box shows.
    ''' </summary>
    Private Sub AtualTabe()

        d.Empresa = gEmpresa
        d.Data = txtData.Text
        d.Periodo = cboPeriodo.SelectedValue
        d.TipoMovimento = Val(cboTipoMovimento.SelectedValue)
        d.Numero = txtNumero.Text
        d.CodigoCliente = cboCliente.SelectedValue
        d.Nome = txtNomeProprietario.Text
        d.Veiculo = txtVeiculo.Text
        d.ValorCarta = fValidaValor(txtValorCarta.Text)
        d.ValorAbastecimento = fValidaValor(txtValorAbastecimento.Text)
        d.TrocoDinheiroPista = fValidaValor(txtValorTrocoPista.Text)
        d.TrocoDinheiroEscritorio = 0
        d.TrocoCheque = fValidaValor(txtValorTrocoCheque.Text)
        d.NumeroContaCheque = txtNumeroContaCheque.Text
        ' btnOk_Click overwrites both cash-movement numbers after IncluiMovimentoCaixa, so these
        ' values only stand when that step is skipped.
        d.NumeroMovimentoCaixaInicial = lNumeroMovimentoCaixaInicial
        d.NumeroMovimentoCaixaFinal = lNumeroMovimentoCaixaFinal

    End Sub

    ''' <summary>
    ''' Fills the screen from d and also records its key, value and cash-movement numbers in the l*
    ''' fields, so every later edit, delete or cancel targets the record being shown.
    ''' </summary>
    Private Sub AtualTela()

        lData = d.Data
        lPeriodo = d.Periodo
        lTipoMovimento = d.TipoMovimento
        lValorAnterior = d.ValorCarta
        lNumero = d.Numero

        lNumeroMovimentoCaixa = d.NumeroMovimentoCaixaInicial
        lNumeroMovimentoCaixaInicial = d.NumeroMovimentoCaixaInicial
        lNumeroMovimentoCaixaFinal = d.NumeroMovimentoCaixaFinal

        txtData.Text = fMascaraData(d.Data)
        ' Relies on PreencheCboPeriodo listing periods 1 to 4 in order: period 3 becomes index 2.
        cboPeriodo.SelectedIndex = d.Periodo - 1
        cboTipoMovimento.SelectedValue = d.TipoMovimento
        txtNumero.Text = FormatNumber(d.Numero, 0)
        txtCodigoCliente.Text = d.CodigoCliente
        cboCliente.SelectedValue = d.CodigoCliente
        txtNomeProprietario.Text = d.Nome
        txtVeiculo.Text = d.Veiculo
        txtValorCarta.Text = FormatNumber(d.ValorCarta, 2)
        txtValorAbastecimento.Text = FormatNumber(d.ValorAbastecimento, 2)
        txtValorTrocoPista.Text = FormatNumber(d.TrocoDinheiroPista, 2)
        txtValorTrocoEscritorio.Text = FormatNumber(d.TrocoDinheiroEscritorio, 2)
        txtValorTrocoCheque.Text = FormatNumber(d.TrocoCheque, 2)
        txtNumeroContaCheque.Text = d.NumeroContaCheque

        ' Leaves the data group locked; only btnNovo_Click and btnAlterar_Click unlock it.
        grbDados.Enabled = False

    End Sub

    ''' <summary>
    ''' Disables every action and hides OK, Cancel and navigation; callers then re-enable just the
    ''' controls their mode needs.
    ''' </summary>
    Private Sub DesativaBotoes()

        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisar.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        grbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False

    End Sub

    ''' <summary>
    ''' Part of the letter value not yet assigned to fueling or change, floored at zero. Example:
    ''' letter 500.00, fueling 320.00, pump change 100.00, others empty gives 80.00; if the parts
    ''' already add up to 520.00 it returns 0.
    ''' </summary>
    Private Function DiferencaCarta() As Decimal
        Dim d As Decimal
        d = fValidaValor(txtValorCarta.Text) - (fValidaValor(txtValorAbastecimento.Text) + fValidaValor(txtValorTrocoPista.Text) + _
                                                fValidaValor(txtValorTrocoEscritorio.Text) + fValidaValor(txtValorTrocoCheque.Text))

        If d > 0 Then
            Return d
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Finds the cash movement linked to the current letter (company, lData,
    ''' lNumeroMovimentoCaixa), keeps its entry date and time, then deletes it. Returns True only
    ''' when the delete succeeds; each failure shows its own message, and the callers go on
    ''' regardless.
    ''' </summary>
    Private Function ExcluiMovimentoCaixa() As Boolean
        ExcluiMovimentoCaixa = False

        If MovimentoCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroMovimentoCaixa) Then
            ' Must be read before Excluir: in edit mode IncluiMovimentoCaixa writes these back so
            ' the replacement movement keeps the original entry time.
            lCxDataDigitacao = MovimentoCaixaPista.DataDigitacao
            lCxHoraDigitacao = MovimentoCaixaPista.HoraDigitacao
            If MovimentoCaixaPista.Excluir(gEmpresa, lData, lNumeroMovimentoCaixa) Then
                ExcluiMovimentoCaixa = True
            Else
                MessageBox.Show("Não foi excluído o movimento do caixa!", _
                    "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Não foi possível localizar o movimento do caixa!", _
                "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Function

    ''' <summary>
    ''' Audit action 11 pairs with action 1 written in Load.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
        FinalizaProcessoCaixa()
    End Sub

    ''' <summary>
    ''' Enters insert mode and proposes a document number: 1 when the company has no record,
    ''' otherwise the last number plus one.
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1
        DesativaBotoes()

        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        txtNumero.Text = 1

        If d.LocalizarUltimo(gEmpresa) = True Then
            ' The string from CStr plus an integer is added numerically: a last number of 41 gives
            ' 42.
            txtNumero.Text = CStr(d.Numero) + 1
        End If


    End Sub

    ''' <summary>
    ''' Builds and writes the cash movement for the letter on screen and returns True only when
    ''' MovimentoCaixaPista.Incluir succeeds; on failure lNumeroMovimentoCaixa keeps its previous
    ''' value. btnOk_Click passes "Normal", which looks up the "CARTA FRETE" integration.
    ''' </summary>
    Public Function IncluiMovimentoCaixa(ByVal pOperacao As String) As Boolean
        Dim lHistorico As String

        If pOperacao = "Desconto" Then
        ElseIf pOperacao = "Acrescimo" Then
        Else
            lHistorico = "CARTA FRETE"
        End If

        IncluiMovimentoCaixa = False

        If IntegracaoCaixa.LocalizarNome(gEmpresa, lHistorico) = True Then

            Dim DadosInterno As String, lDadosNota As String, lContaDebito As String, lContaCredito As String
            ' Tags the movement with the letter number so the cash side can find the letter; the
            ' Desconto and Acrescimo branches clear it.
            DadosInterno = "CAFRE|@|" & CStr(txtNumero.Text) & "|@|"
            lContaDebito = IntegracaoCaixa.ContaDebito
            lContaCredito = IntegracaoCaixa.ContaCredito

            If pOperacao = "Desconto" Then
                MovimentoCaixaPista.Valor = fValidaValor(txtValorCarta.Text)
                DadosInterno = ""
            ElseIf pOperacao = "Acrescimo" Then
                MovimentoCaixaPista.Valor = fValidaValor(txtValorCarta.Text)
                DadosInterno = ""
                ' Acrescimo posts the same value with debit and credit swapped.
                lContaDebito = IntegracaoCaixa.ContaCredito
                lContaCredito = IntegracaoCaixa.ContaDebito
            Else
                MovimentoCaixaPista.Valor = fValidaValor(txtValorCarta.Text)
                lHistorico = ""
            End If

            ' Whatever history text was set above, the complement written is the customer name
            ' shown in cboCliente, cut to 50 characters by Mid.
            lHistorico = cboCliente.Text

            MovimentoCaixaPista.Empresa = gEmpresa
            MovimentoCaixaPista.Data = txtData.Text
            ' NumeroMovimento starts at 1 and is read back after Incluir at the end of this
            ' function, so the saved number comes from the object, not from this assignment.
            MovimentoCaixaPista.NumeroMovimento = 1
            MovimentoCaixaPista.NumeroDocumento = txtNumero.Text
            MovimentoCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
            MovimentoCaixaPista.Complemento = Mid(lHistorico, 1, 50)
            MovimentoCaixaPista.NumeroContaDebito = lContaDebito
            MovimentoCaixaPista.NumeroContaCredito = lContaCredito
            MovimentoCaixaPista.TipoMovimento = lCxTipoMovimento
            MovimentoCaixaPista.CodigoUsuario = lCxCodigoUsuario
            ' Period box text is "1" to "4", so Val gives the period number directly.
            MovimentoCaixaPista.Periodo = Val(cboPeriodo.Text)
            MovimentoCaixaPista.NumeroIlha = 1
            MovimentoCaixaPista.DadosInterno = DadosInterno
            MovimentoCaixaPista.CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao

            ' A new letter gets the current time as entry time; an edit keeps the entry time saved
            ' by ExcluiMovimentoCaixa and stamps the current time as alteration time.
            If lOpcao = 1 Then
                MovimentoCaixaPista.DataDigitacao = Format(Now, "dd/MM/yyyy")
                MovimentoCaixaPista.HoraDigitacao = Format(Now, "HH:mm:ss")
                MovimentoCaixaPista.DataAlteracao = "00:00:00"
                MovimentoCaixaPista.HoraAlteracao = "00:00:00"
            Else
                MovimentoCaixaPista.DataDigitacao = lCxDataDigitacao
                MovimentoCaixaPista.HoraDigitacao = lCxHoraDigitacao
                MovimentoCaixaPista.DataAlteracao = Format(Now, "dd/MM/yyyy")
                MovimentoCaixaPista.HoraAlteracao = Format(Now, "HH:mm:ss")
            End If

            If MovimentoCaixaPista.Incluir() = True Then
                lNumeroMovimentoCaixa = MovimentoCaixaPista.NumeroMovimento
                IncluiMovimentoCaixa = True
            End If

        Else
            MessageBox.Show("Não será possível integrar com o caixa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function


    ''' <summary>
    ''' Clears only text boxes placed directly in grbDados, then resets all three combos to no
    ''' selection.
    ''' </summary>
    Private Sub LimpaTela()
        Dim i As Integer

        For i = 0 To grbDados.Controls.Count - 1
            If grbDados.Controls(i).GetType().Name = "TextBox" Then
                grbDados.Controls(i).Text = ""
            End If
        Next

        cboPeriodo.SelectedIndex = -1
        cboPeriodo.SelectedIndex = -1
        cboTipoMovimento.SelectedIndex = -1
        cboTipoMovimento.Text = ""
        cboTipoMovimento.SelectedIndex = -1
        cboCliente.SelectedIndex = -1
        cboCliente.Text = ""
        cboCliente.SelectedIndex = -1
        ' The office change box is left at 0, not empty, so it counts as zero in the sums; its
        ' Enter auto-fill only acts on an empty box, so it does not fire after this.
        txtValorTrocoEscritorio.Text = 0

    End Sub

    ''' <summary>
    ''' Binds periods 1 to 4 as Divisions items; DisplayMember and ValueMember name the structure's
    ''' properties, so SelectedValue is the integer period and index = period - 1.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Dim i As Integer, periodo As Integer = 4, divList As ArrayList, oDiv As Divisions
        divList = New ArrayList

        cboPeriodo.Items.Clear()

        For i = 1 To periodo
            divList.Add(New Divisions(i.ToString, i))
        Next

        cboPeriodo.DataSource = divList
        cboPeriodo.DisplayMember = "getName"
        cboPeriodo.ValueMember = "getId"
    End Sub

    ''' <summary>
    ''' Movement types come from TipoMovimentoCaixa sorted by name, so the index means nothing and
    ''' AtualTela selects by Codigo.
    ''' </summary>
    Private Sub PreencheCboTipoMovimento()
        Dim SQL As String

        SQL = "SELECT Codigo, Nome FROM TipoMovimentoCaixa ORDER BY Nome"

        cboTipoMovimento.DataSource = TipoMovimentoCaixa.MontaDS(SQL).Tables("TipoMovimentoCaixa").DefaultView
        cboTipoMovimento.DisplayMember = "Nome"
        cboTipoMovimento.ValueMember = "Codigo"
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order, stops at the first failure with a message and focus on
    ''' that field, and returns -1 when everything passes or 0 otherwise; btnOk_Click treats -1 as
    ''' True in its If.
    ''' </summary>
    Public Function ValidaCampos() As Short

        ValidaCampos = 0

        If Not IsDate(txtData.Text) Then
            MessageBox.Show("Informe uma data válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtData.Focus()
        ElseIf cboPeriodo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um período.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodo.Focus()
        ElseIf cboTipoMovimento.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de movimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoMovimento.Focus()
        ElseIf CInt(txtNumero.Text) = 0 Then
            MessageBox.Show("Informe o número do documento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumero.Focus()
        ElseIf cboCliente.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um cliente.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCliente.Focus()
        ElseIf txtNomeProprietario.Text = "" Then
            MessageBox.Show("Informe o nome do proprietário da carta.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeProprietario.Focus()
        ElseIf txtVeiculo.Text = "" Then
            MessageBox.Show("Informe o veículo/placa.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtVeiculo.Focus()
        ElseIf fValidaValor(txtValorCarta.Text) <= 0 Then
            MessageBox.Show("Informe o valor da carta.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValorCarta.Focus()
        ElseIf fValidaValor(txtValorAbastecimento.Text) <= 0 Then
            MessageBox.Show("Informe o valor do abastecimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValorAbastecimento.Focus()
        ElseIf fValidaValor(txtValorTrocoCheque.Text) > 0 And txtNumeroContaCheque.Text.Trim.Length = 0 Then
            MessageBox.Show("Informe o número do cheque.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroContaCheque.Focus()
        ElseIf fValidaValor(txtValorCarta.Text) <> (fValidaValor(txtValorAbastecimento.Text) + fValidaValor(txtValorTrocoPista.Text) + fValidaValor(txtValorTrocoEscritorio.Text) + fValidaValor(txtValorTrocoCheque.Text)) Then
            Dim d As Decimal
            ' Example: letter 500.00, fueling 320.00, pump 100.00, cheque 50.00 gives d = 30.00,
            ' so the parts are 30.00 below the letter; with cheque 110.00 d is -30.00.
            d = (fValidaValor(txtValorCarta.Text) - (fValidaValor(txtValorAbastecimento.Text) + fValidaValor(txtValorTrocoPista.Text) + _
                                                     fValidaValor(txtValorTrocoEscritorio.Text) + fValidaValor(txtValorTrocoCheque.Text)))
            Dim MsgEr As String

            MsgEr = "A soma dos valores deve ser igual ao valor da carta." & vbLf

            If d > 0 Then
                MsgEr = MsgEr & "A diferença está em " & FormatNumber(d, 2) & " menor que o valor da carta."
            Else
                ' d - 2d negates d, so the -30.00 from the example is shown as 30.00 with the
                ' "maior" wording.
                d = d - (d * 2)
                MsgEr = MsgEr & "A diferença está em " & FormatNumber(d, 2) & " maior que o valor da carta."
            End If
            MessageBox.Show(MsgEr, "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValorAbastecimento.Focus()
        Else
            ValidaCampos = -1
        End If

    End Function

    ''' <summary>
    ''' The four navigation buttons audit actions 12 to 15 and refresh the screen through AtualTela;
    ''' only first and last take the company, previous and next move from the current position and
    ''' report the start or end of the file.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")
        If d.LocalizarAnterior() Then
            AtualTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")
        If d.LocalizarPrimeiro() Then
            AtualTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnProximo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")
        If d.LocalizarProximo() Then
            AtualTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    Private Sub btnUltimo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")
        If d.LocalizarUltimo(gEmpresa) Then
            AtualTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Edit mode keeps the l* key of the shown record, so d.Alterar in btnOk_Click still finds it
    ''' after the user changes date, period, type or number.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        grbDados.Enabled = True
        txtData.Focus()

    End Sub

    Private Sub btnExcluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        GravaAuditoria(1, Me.Name, 4, "")

        ' Nothing is deleted for a zero number; the confirmation defaults to No (Button2).
        If CInt(txtNumero.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
                Windows.Forms.DialogResult.Yes Then
                ' Audits the stored key and value before deleting, since the screen is cleared
                ' afterwards.
                GravaAuditoria(1, Me.Name, 10, " Data:" & CStr(lData) & " Nr:" & CStr(lNumero) & " Per:" & CStr(lPeriodo) & _
                               " Vlr:" & txtValorCarta.Text)
                If d.Excluir(gEmpresa, lData, lPeriodo, lTipoMovimento, lNumero) Then
                    ' Removes the linked cash movement with lNumeroMovimentoCaixa loaded by
                    ' AtualTela.
                    ExcluiMovimentoCaixa()
                    ' A zero lCxPeriodo marks normal use: the screen moves to the company's last
                    ' record, or to the empty state with only Novo and Sair.
                    If lCxPeriodo = 0 Then
                        LimpaTela()
                        If d.LocalizarUltimo(gEmpresa) Then
                            AtualTela()
                        Else
                            DesativaBotoes()
                            btnNovo.Enabled = True
                            btnSair.Enabled = True
                            btnNovo.Focus()
                        End If
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                End If
            End If
        End If

        ' In the cash-screen route the form closes here whether or not the user confirmed the
        ' delete.
        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Outside the cash-screen route, reloads the record held in the l* key: after cancelling an
    ''' edit the original values come back, after cancelling a new entry the previously shown record
    ''' does; if none is found only Novo and Sair remain.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")

        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        Else

            lOpcao = 0
            LimpaTela()

            If d.LocalizarCodigo(gEmpresa, lData, lPeriodo, lTipoMovimento, lNumero) Then
                AtualTela()
                AtivaBotoes()
                btnAlterar.Focus()
            Else
                DesativaBotoes()
                btnNovo.Enabled = True
                btnSair.Enabled = True
                btnNovo.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' In the cash-screen route the key boxes are disabled, so date, period and type are filled
    ''' from the request and focus skips to the customer code; CStr(lCxPeriodo) - 1 subtracts
    ''' numerically, turning period "2" into index 1.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        LimpaTela()
        Inclui()
        grbDados.Enabled = True

        If lCxPeriodo > 0 Then
            txtData.Text = Format(lCxData, "dd/MM/yyyy")
            cboPeriodo.SelectedIndex = CStr(lCxPeriodo) - 1
            cboTipoMovimento.SelectedValue = lCxTipoMovimento
            txtCodigoCliente.Focus()
        Else
            txtData.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Insert and edit follow the same order: validate, copy screen to d, write the cash movement,
    ''' put its number on d, then save, so the letter points to the movement just written. A failed
    ''' cash write shows a message but the save continues.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() Then
            AtivaBotoes()
            If lOpcao = 1 Then
                AtualTabe()
                GravaAuditoria(1, Me.Name, 10, " Data:" & txtData.Text & " Nr:" & txtNumero.Text & " Per:" & cboPeriodo.Text & _
                               " Vlr:" & txtValorCarta.Text)
                If Not IncluiMovimentoCaixa("Normal") Then
                    MessageBox.Show("Não foi possível incluir este registro no Caixa!", _
                        "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Both the initial and final numbers take the single movement written above.
                d.NumeroMovimentoCaixaInicial = lNumeroMovimentoCaixa
                d.NumeroMovimentoCaixaFinal = lNumeroMovimentoCaixa
                If d.Incluir() Then
                    lData = txtData.Text
                    lPeriodo = cboPeriodo.SelectedValue
                    lTipoMovimento = Val(cboTipoMovimento.SelectedValue)
                    lNumero = txtNumero.Text
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf lOpcao = 2 Then
                ' Edit audits the old values first, deletes the old cash movement (keeping its
                ' entry time), then rewrites it from the edited screen.
                GravaAuditoria(1, Me.Name, 10, "De: Data:" & CStr(lData) & " Nr:" & CStr(lNumero) & " Per:" & CStr(lPeriodo) & _
                               " Vlr:" & Format(lValorAnterior, "###,###,##0.00"))
                ExcluiMovimentoCaixa()
                AtualTabe()
                If Not IncluiMovimentoCaixa("Normal") Then
                    MessageBox.Show("Não foi possível incluir este registro no Caixa!", _
                        "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                d.NumeroMovimentoCaixaInicial = lNumeroMovimentoCaixa
                d.NumeroMovimentoCaixaFinal = lNumeroMovimentoCaixa
                GravaAuditoria(2, Me.Name, 10, "Para: Data:" & txtData.Text & " Nr:" & txtNumero.Text & " Per:" & cboPeriodo.Text & _
                               " Vlr:" & txtValorCarta.Text)
                ' The old key from the l* fields locates the record; only after success are they
                ' moved to the new key shown on screen.
                If d.Alterar(gEmpresa, lData, lPeriodo, lTipoMovimento, lNumero) Then
                    lData = txtData.Text
                    lPeriodo = cboPeriodo.SelectedValue
                    lTipoMovimento = Val(cboTipoMovimento.SelectedValue)
                    lNumero = txtNumero.Text
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' The cash-screen route closes the form; otherwise the saved record is reloaded so the
            ' screen shows what was stored.
            If lCxPeriodo > 0 Then
                btnSair_Click(btnSair, New System.EventArgs())
            Else
                lOpcao = 0
                If d.LocalizarCodigo(gEmpresa, lData, lPeriodo, lTipoMovimento, lNumero) Then
                    AtualTela()
                End If
            End If
        End If

        btnNovo.Focus()

    End Sub

    ''' <summary>
    ''' Closing raises Closed, which runs Finaliza.
    ''' </summary>
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter (13) is turned into 0 and then swallowed via Handled after moving focus to the next
    ''' field; the other KeyPress handlers repeat this to walk through date, period, type, number,
    ''' customer code, customer, owner, vehicle, the four values, cheque number and OK.
    ''' </summary>
    Private Sub cboPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoMovimento.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboTipoMovimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoMovimento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumero.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCliente.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNomeProprietario.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Keeps the code box in step with a customer picked from the list.
    ''' </summary>
    Private Sub cboCliente_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCliente.Leave
        If cboCliente.SelectedIndex <> -1 Then
            txtCodigoCliente.Text = Int32.Parse(cboCliente.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Removes the date mask for typing and selects the first four characters; txtData_Leave puts
    ''' the mask back.
    ''' </summary>
    Private Sub txtData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Enter
        txtData.Text = fDesmascaraData(txtData.Text)
        txtData.SelectionStart = 0
        txtData.SelectionLength = 4
    End Sub

    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboPeriodo.Focus()
        End If
        ' KeyAscii is passed to ValidaInteiro, and the value it holds afterwards decides below
        ' whether the key is swallowed.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtData_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Leave
        txtData.Text = fMascaraData(txtData.Text)
    End Sub

    Private Sub txtNumero_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Enter
        txtNumero.SelectAll()
    End Sub

    Private Sub txtNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoCliente.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtNumero_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.Leave

        If lOpcao = 1 And txtNumero.Text.Trim() <> "" Then
        End If

    End Sub

    Private Sub txtCodigoCliente_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoCliente.Enter
        txtCodigoCliente.SelectAll()
    End Sub

    Private Sub txtCodigoCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoCliente.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboCliente.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' An empty box is left alone; an unknown code shows a message and returns focus here, so the
    ''' user cannot leave with a code that is not registered. CInt matches the integer Codigo values
    ''' bound to the combo.
    ''' </summary>
    Private Sub txtCodigoCliente_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoCliente.Leave
        If txtCodigoCliente.Text.Trim() <> "" Then
            If Cliente.LocalizarCodigo(txtCodigoCliente.Text) Then
                cboCliente.SelectedValue = CInt(txtCodigoCliente.Text)
                txtNomeProprietario.Focus()
            Else
                MessageBox.Show("Cliente não Cadastrado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigoCliente.Focus()
            End If
        End If

    End Sub

    Private Sub txtNomeProprietario_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeProprietario.Enter
        txtNomeProprietario.SelectAll()
    End Sub

    Private Sub txtNomeProprietario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeProprietario.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtVeiculo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtVeiculo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVeiculo.Enter
        txtVeiculo.SelectAll()
    End Sub

    Private Sub txtVeiculo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVeiculo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorCarta.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtValorCarta_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorCarta.Enter
        txtValorCarta.SelectAll()
    End Sub

    Private Sub txtValorCarta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorCarta.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorAbastecimento.Focus()
        End If
        ' Same pattern as the integer boxes, but the key goes through ValidaValor.
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Reformats with two decimals and digit grouping under the current regional settings; the
    ''' value boxes below all do this on leaving.
    ''' </summary>
    Private Sub txtValorCarta_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorCarta.Leave

        If txtValorCarta.Text.Trim <> "" Then
            txtValorCarta.Text = FormatNumber(txtValorCarta.Text, 2)
        End If

    End Sub

    Private Sub txtValorAbastecimento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorAbastecimento.Enter
        ' Only for a new letter with an empty box: with letter 500.00 and nothing else filled,
        ' fueling is proposed as 500.00.
        If lOpcao = 1 And txtValorAbastecimento.Text = "" Then
            txtValorAbastecimento.Text = DiferencaCarta()
        End If
        txtValorAbastecimento.SelectAll()
    End Sub

    Private Sub txtValorAbastecimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorAbastecimento.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorTrocoPista.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtValorAbastecimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorAbastecimento.Leave

        If txtValorAbastecimento.Text.Trim <> "" Then
            txtValorAbastecimento.Text = FormatNumber(txtValorAbastecimento.Text, 2)
        End If

    End Sub

    Private Sub txtValorTrocoPista_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTrocoPista.Enter
        ' Runs in edit mode as well. The box is zeroed first so DiferencaCarta does not count its
        ' old value: letter 500.00, fueling 320.00, old pump 50.00, cheque 0 gives 180.00, not
        ' 130.00.
        If fValidaValor(txtValorTrocoCheque.Text) = 0 Then
            txtValorTrocoPista.Text = 0
            txtValorTrocoPista.Text = DiferencaCarta()
        End If
        txtValorTrocoPista.SelectAll()
    End Sub

    Private Sub txtValorTrocoPista_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorTrocoPista.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorTrocoCheque.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtValorTrocoPista_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTrocoPista.Leave
        If txtValorTrocoPista.Text.Trim <> "" Then
            txtValorTrocoPista.Text = FormatNumber(txtValorTrocoPista.Text, 2)
        End If
    End Sub

    Private Sub txtValorTrocoEscritorio_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTrocoEscritorio.Enter
        ' Same auto-fill as fueling, limited to a new letter with an empty box.
        If lOpcao = 1 And txtValorTrocoEscritorio.Text = "" Then
            txtValorTrocoEscritorio.Text = DiferencaCarta()
        End If
        txtValorTrocoEscritorio.SelectAll()
    End Sub

    Private Sub txtValorTrocoEscritorio_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorTrocoEscritorio.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorTrocoCheque.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtValorTrocoEscritorio_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTrocoEscritorio.Leave

        If txtValorTrocoEscritorio.Text.Trim <> "" Then
            txtValorTrocoEscritorio.Text = FormatNumber(txtValorTrocoEscritorio.Text, 2)
        End If

    End Sub

    Private Sub txtValorTrocoCheque_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTrocoCheque.Enter
        Dim Valor As Decimal

        ' With no pump change, the cheque box is zeroed and given the remainder, for the same
        ' reason as in txtValorTrocoPista_Enter.
        If fValidaValor(txtValorTrocoPista.Text) = 0 Then
            txtValorTrocoCheque.Text = 0
            txtValorTrocoCheque.Text = DiferencaCarta()
        End If

        ' A second remainder ignores office change and the cheque's current value: letter 500.00,
        ' fueling 320.00, pump 100.00 gives 80.00, which replaces the box whenever it is positive.
        Valor = (fValidaValor(txtValorCarta.Text) - fValidaValor(txtValorAbastecimento.Text)) - fValidaValor(txtValorTrocoPista.Text)

        If Valor > 0 Then
            txtValorTrocoCheque.Text = Valor
        End If
        txtValorTrocoCheque.SelectAll()

    End Sub

    Private Sub txtValorTrocoCheque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorTrocoCheque.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumeroContaCheque.Focus()
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtValorTrocoCheque_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValorTrocoCheque.Leave

        If txtValorTrocoCheque.Text.Trim <> "" Then
            txtValorTrocoCheque.Text = FormatNumber(txtValorTrocoCheque.Text, 2)
        End If

    End Sub

    Private Sub txtNumeroContaCheque_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroContaCheque.Enter
        txtNumeroContaCheque.SelectAll()
    End Sub

    Private Sub txtNumeroContaCheque_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroContaCheque.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Name and id pair bound to cboPeriodo; the binding finds getName and getId by their text
    ''' names, so renaming either property breaks the combo without a compile error.
    ''' </summary>
    Protected Structure Divisions
        Private divName As String
        Private divId As Integer

        Public Sub New(ByVal name As String, ByVal id As Integer)
            divName = name
            divId = id
        End Sub

        Public ReadOnly Property getName() As String
            Get
                Return divName
            End Get
        End Property

        Public ReadOnly Property getId() As Integer
            Get
                Return divId
            End Get
        End Property
    End Structure

End Class
