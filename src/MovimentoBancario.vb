' Windows form for entering, browsing, changing and deleting bank account movements, each of which
' may be mirrored by a ledger entry in the financial movement table. The form switches between a
' read-only view and an edit mode selected by lOpcao: 0 is view, 1 is insert and 2 is alter.
' btnOk_Click copies the controls into MovBancario through AtualizaTabela, saves the row, posts
' the ledger entry through IncluiMovimentoFinanceiro and reloads the saved row through
' AtualizaTela. The l-prefixed fields cache the key of the row on screen, and later saves, cancels
' and deletes rely on that key. When gString asks for it on first activation, the form runs in a
' caixa integration mode marked by a nonzero lCxPeriodo; in that mode it presets fields and closes
' after a save or delete.
Imports Microsoft.VisualBasic.Compatibility

Friend Class MovimentoBancario
    Inherits System.Windows.Forms.Form

    'Campos
    Dim lOpcao As Short
    ''' <summary>
    ''' lPortador, lData and lNumero hold the key of the record last loaded or saved. Cancel,
    ''' Alterar and the reload after a save look the row up again by this key, and btnNovo_Click
    ''' reuses lPortador, lData, lCodigoHistorico and lDebitoCredito as defaults.
    ''' </summary>
    Dim lPortador As Short
    Dim lData As Date
    Dim lNumero As Integer
    ''' <summary>
    ''' Ledger entry number linked to the loaded bank row. Deletes and alterations remove that
    ''' ledger entry by this number together with lData.
    ''' </summary>
    Dim lNumeroMovimentoFinanceiro As Integer
    ''' <summary>
    ''' Set on the first Activated event so the start-up logic there runs only once, because
    ''' Activated fires every time the form regains activation; Load resets it to False.
    ''' </summary>
    Dim lFlagMovimentoFinanceiro As Boolean
    Dim lCodigoHistorico As Short = 1
    Dim lDebitoCredito As String = "C"
    Dim lCxData As Date
    ''' <summary>
    ''' Nonzero only when AjustaCaixaPista has read a nonzero period from gString. While it is
    ''' nonzero, LimpaTela keeps the preset fields and a save or delete closes the form. A period
    ''' field of "0" leaves the form in normal mode.
    ''' </summary>
    Dim lCxPeriodo As Short = 0
    Dim lCxTipoMovimento As Short
    Dim lCxRegistro As Short
    Dim lCxIlha As Short
    Dim lCxDataDigitacao As Date
    Dim lCxHoraDigitacao As Date
    ''' <summary>
    ''' Posting code looked up in LancamentoFinanceiro to get the debit and credit accounts of the
    ''' ledger entry. It stays 1 unless the caixa request supplies field 8.
    ''' </summary>
    Dim lCxCodigoLancamentoPadrao As Short = 1
    Dim lCxPortador As Short
    Dim lCxNumeroMovimentoBancario As Integer

    Dim ContaBancaria As New CadastroDLL.cContaBancaria
    Dim HistoricoPadrao As New CadastroDLL.cHistoricoPadrao
    Dim LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro
    ''' <summary>
    ''' MovBancario holds the current bank row as well as the browsing position used by
    ''' LocalizarAnterior and LocalizarProximo. The navigation buttons therefore depend on whichever
    ''' Localizar call ran last.
    ''' </summary>
    Dim MovBancario As New CadastroDLL.cMovimentoBancario
    Dim MovimentoFinanceiro As New CadastroDLL.cMovimentoFinanceiro
    Dim PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' These two handlers are attached here because their declarations carry no Handles clause.
        AddHandler MyBase.KeyDown, AddressOf MovimentoBancario_KeyDown
        AddHandler cboOperacao.KeyDown, AddressOf cboOperacao_KeyDown
    End Sub

    Private Sub MovimentoBancario_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        MessageBox.Show("GOT FOCUS")
        btnNovo.Focus()

    End Sub

    Private Sub MovimentoBancario_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Start-up work happens here rather than in Load, so the combos filled by Load are ready
        ' before any row is selected by value.
        If Not lFlagMovimentoFinanceiro Then


            lFlagMovimentoFinanceiro = True

            DesativaBotoes()

            ' A first field equal to "Financeiro" in gString means the form was opened by the
            ' caixa integration. Otherwise the newest movement of the company is shown, or only
            ' Novo and Sair are offered when there is none.
            If RetiraGString(1) = "Financeiro" Then
                '
                'Caso esteja vindo da integracao com o caixa...
                '
                AjustaCaixaPista()
            Else

                If MovBancario.LocalizarUltimoGeral(gEmpresa) Then
                    AtualizaTela()
                    AtivaBotoes()
                Else

                    btnNovo.Enabled = True
                    btnSair.Enabled = True

                End If

                btnNovo.Focus()
            End If


        End If

    End Sub

    Private Sub MovimentoBancario_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' The combos are filled before any record is shown, because AtualizaTela and
        ' AjustaCaixaPista select items by value.
        CentraForm(Me)
        PreencheCboHistoricoPadrao()
        PreencheCboOperacao()
        PreencheCboPortador()

        lFlagMovimentoFinanceiro = False
        lCxPeriodo = 0

    End Sub

    Private Sub MovimentoBancario_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()

    End Sub

    ''' <summary>
    ''' Reads the request from a copy of gString by position. Field 2 is the action, 3 the date, 4
    ''' the period, and 5 and 6 go to lCxTipoMovimento and lCxIlha. Field 8 is the posting code, and
    ''' for Alterar and Excluir fields 9 and 10 give the portador and movement number of the
    ''' existing row.
    ''' </summary>
    Private Sub AjustaCaixaPista()
        Dim Funcao As String
        Dim StrAux As String


        StrAux = gString
        Funcao = RetiraString(2, StrAux)

        ' gString is cleared right after copying so that later dialogs and handlers do not see the
        ' request; only StrAux is parsed from here on.
        gString = ""
        lCxData = CDate(RetiraString(3, StrAux))
        lCxPeriodo = CShort(RetiraString(4, StrAux))
        lCxTipoMovimento = Val(RetiraString(5, StrAux))
        lCxIlha = Val(RetiraString(6, StrAux))
        lCxCodigoLancamentoPadrao = Val(RetiraString(8, StrAux))

        lData = lCxData
        ' Presets portador code 2, operation C and history code 6 before any action. LimpaTela
        ' leaves them in place as long as the period read above was nonzero.
        cboPortador.SelectedValue = CShort(2)
        txtData.Text = VB6.Format(lCxData, "dd/mm/yyyy")
        cboOperacao.Text = "C"
        cboHistoricoPadrao.SelectedValue = CShort(6)

        If Funcao = "Incluir" Then
            ' For Incluir, lPortador is still 0 at this point, so btnNovo_Click keeps these
            ' presets instead of copying a previous record, and focus ends on the value field.
            btnNovo_Click(btnNovo, New System.EventArgs())
            txtValor.Focus()
        ElseIf Funcao = "Alterar" Then
            lCxPortador = CInt(RetiraString(9, StrAux))
            lCxNumeroMovimentoBancario = RetiraString(10, StrAux)
            ' If the row is not found, the form still enters alter mode with the presets on
            ' screen.
            If MovBancario.LocalizarRegistro(gEmpresa, lCxPortador, lCxData, lCxNumeroMovimentoBancario) Then
                AtualizaTela()
            End If
            btnAlterar_Click(btnAlterar, New System.EventArgs())
        ElseIf Funcao = "Excluir" Then
            lCxPortador = CInt(RetiraString(9, StrAux))
            lCxNumeroMovimentoBancario = RetiraString(10, StrAux)
            If MovBancario.LocalizarRegistro(gEmpresa, lCxPortador, lCxData, lCxNumeroMovimentoBancario) Then

                AtualizaTela()
            Else
                ' When the row to delete cannot be found, gString is set to this marker before the
                ' delete handler runs.
                gString = "EXCLUSAO ESPECIAL|@|"
            End If
            ' btnExcluir_Click still asks for confirmation. After a successful delete it closes
            ' the form, because lCxPeriodo is nonzero.
            btnExcluir_Click(btnExcluir, New System.EventArgs())
        End If

    End Sub

    Private Sub AtivaBotoes()

        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnPesquisa.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        frm_move.Visible = True

    End Sub

    ''' <summary>
    ''' Copies the controls into MovBancario. Only an insert sets the movement number to 1 and
    ''' clears the ledger link; on alteration the numbers of the loaded row stay in the object.
    ''' </summary>
    Private Sub AtualizaTabela()

        MovBancario.Empresa = gEmpresa
        MovBancario.CodigoPortador = cboPortador.SelectedValue

        ' CDate follows the current culture. ValidaCampos has already checked the same text with
        ' IsDate.
        MovBancario.Data = CDate(txtData.Text)
        If lOpcao = 1 Then
            MovBancario.NumeroMovimento = 1
            MovBancario.NumeroMovimentoFinanceiro = 0
        End If
        MovBancario.Valor = fValidaValor2(txtValor.Text)
        MovBancario.DebitoouCredito = cboOperacao.Text
        MovBancario.NumeroDocumento = txtDocumento.Text
        MovBancario.CodigoHistorico = cboHistoricoPadrao.SelectedValue
        MovBancario.Complemento = txtComplemento.Text

        ' The origin portador is the global gPortadorFinanceiro, not the bank portador chosen in
        ' the combo.
        MovBancario.CodigoPortadorOrigem = gPortadorFinanceiro

    End Sub

    ''' <summary>
    ''' Shows MovBancario's current row and caches its key, ledger number, history and operation in
    ''' the l-fields. It also locks grpbDados, so any code that loads a row leaves the form
    ''' read-only until Novo or Alterar unlocks it.
    ''' </summary>
    Private Sub AtualizaTela()

        lPortador = MovBancario.CodigoPortador
        lData = MovBancario.Data
        lNumero = MovBancario.NumeroMovimento
        lNumeroMovimentoFinanceiro = MovBancario.NumeroMovimentoFinanceiro

        lCodigoHistorico = MovBancario.CodigoHistorico
        lDebitoCredito = MovBancario.DebitoouCredito

        cboPortador.SelectedValue = MovBancario.CodigoPortador
        txtData.Text = VB6.Format(MovBancario.Data, "dd/mm/yyyy")
        txtValor.Text = VB6.Format(MovBancario.Valor, "###,##0.00")
        cboOperacao.Text = MovBancario.DebitoouCredito
        txtDocumento.Text = MovBancario.NumeroDocumento
        cboHistoricoPadrao.SelectedValue = MovBancario.CodigoHistorico
        txtComplemento.Text = MovBancario.Complemento

        ' Desativa campos de texto
        grpbDados.Enabled = False

    End Sub

    Private Sub DesativaBotoes()

        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisa.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        frm_move.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False

    End Sub

    Private Sub Finaliza()


    End Sub

    Private Sub Inclui()

        ' lOpcao 1 selects the insert branch in btnOk_Click. The navigation buttons stay disabled
        ' until a save succeeds or Cancel restores them.
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

    End Sub

    ''' <summary>
    ''' Builds and stores the ledger entry mirroring the bank row, taking its values from
    ''' MovBancario, so it must run after MovBancario has been filled and saved. It returns True
    ''' only when the posting code exists and the insert succeeds, and the caller then writes
    ''' MovimentoFinanceiro.NumeroMovimento back into the bank row.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiro() As Boolean
        Dim DVAux As New DataView
        Dim FlagIncluido As Boolean
        Dim ContaDebito, ContaCredito As String
        Dim CodigoHistorico As Short

        FlagIncluido = False

        ' Accounts come from the posting code in lCxCodigoLancamentoPadrao, which is 1 unless the
        ' caixa request changed it.
        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoPadrao) Then

            ContaDebito = LancamentoFinanceiro.ContaDebito
            ContaCredito = LancamentoFinanceiro.ContaCredito
            CodigoHistorico = LancamentoFinanceiro.HistoricoPadrao

            MovimentoFinanceiro.Empresa = gEmpresa
            MovimentoFinanceiro.Data = MovBancario.Data
            MovimentoFinanceiro.NumeroMovimento = 1
            MovimentoFinanceiro.Valor = MovBancario.Valor
            MovimentoFinanceiro.NumeroDocumento = MovBancario.NumeroDocumento
            MovimentoFinanceiro.CodigoHistorico = MovBancario.CodigoHistorico
            MovimentoFinanceiro.Complemento = MovBancario.Complemento
            MovimentoFinanceiro.NumeroContaDebito = ContaDebito
            MovimentoFinanceiro.NumeroContaCredito = ContaCredito
            MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
            MovimentoFinanceiro.CodigoUsuario = gUsuario
            MovimentoFinanceiro.Periodo = 1
            ' DadosInterno points back to the bank row. For portador 3 and movement 5 it is
            ' "BANCARIO|@|3|@|", then the date converted to text, then "|@|5|@|".
            MovimentoFinanceiro.DadosInterno = "BANCARIO|@|" & MovBancario.CodigoPortador & "|@|" & MovBancario.Data & "|@|" & MovBancario.NumeroMovimento & "|@|"
            MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoPadrao
            ' Formatting Now and converting it back splits it into a date at midnight and a time
            ' on the default date.
            MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
            MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
            ' Both alteration fields get CDate("00:00:00"), the zero time, because the entry is
            ' new.
            MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
            MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

            If MovimentoFinanceiro.Incluir() Then

                Call GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & MovimentoFinanceiro.CodigoPortador & " Per:" & MovimentoFinanceiro.Periodo & " Doc:" & MovimentoFinanceiro.NumeroDocumento & " Vlr:" & MovimentoFinanceiro.Valor)

                FlagIncluido = True
            Else

                MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If


        Else

            ' For company names matching any of these patterns, a missing posting code is silent:
            ' the function returns False and no ledger link is written.
            If gNomeEmpresa Like "*N. Ex*" Or gNomeEmpresa Like "*NEX*" Or gNomeEmpresa Like "*ALFA*" Or gNomeEmpresa Like "*BETA*" Then

            Else

                MessageBox.Show("Não será possível integrar com o caixa!" & vbLf & "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoPadrao, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If


        IncluiMovimentoFinanceiro = FlagIncluido

    End Function

    ''' <summary>
    ''' Outside caixa mode every field is cleared. In caixa mode only value, document and complement
    ''' are cleared, so the presets survive.
    ''' </summary>
    Private Sub LimpaTela()

        If lCxPeriodo = 0 Then
            cboPortador.SelectedValue = 0
            txtData.Text = ""
            cboHistoricoPadrao.SelectedValue = 0
            cboOperacao.SelectedIndex = -1
        End If
        txtValor.Text = ""
        txtComplemento.Text = ""
        txtDocumento.Text = ""

    End Sub

    Private Sub PreencheCboHistoricoPadrao()

        ' The combo shows Nome and yields Codigo, and ValidaCampos requires a positive code.
        cboHistoricoPadrao.DataSource = HistoricoPadrao.MontaDS("SELECT Codigo, Nome FROM HistoricoPadrao ORDER BY Nome").Tables("HistoricoPadrao").DefaultView
        cboHistoricoPadrao.DisplayMember = "Nome"
        cboHistoricoPadrao.ValueMember = "Codigo"
    End Sub

    Private Sub PreencheCboOperacao()

        cboOperacao.Items.Clear()
        ' The items carry the texts C and D with item data 1 and 2. Elsewhere the operation is set
        ' and read through Text, and ValidaCampos only checks that an item is selected.
        cboOperacao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("C", 1))
        cboOperacao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("D", 2))

    End Sub

    Private Sub PreencheCboPortador()
        Dim StrSql As String

        StrSql = "SELECT Codigo, Nome"
        StrSql = StrSql & " FROM PortadorFinanceiro"
        ' Only portadores flagged as financial institutions appear, and only those of the current
        ' company or of company 0. The boolean literal comes from preparaBooleano.
        StrSql = StrSql & " WHERE [Instituicao Financeira] = " & preparaBooleano(True)
        StrSql = StrSql & " AND ( Empresa = " & gEmpresa
        StrSql = StrSql & " OR Empresa = 0 )"
        StrSql = StrSql & " ORDER BY Nome"

        cboPortador.DataSource = PortadorFinanceiro.MontaDS(StrSql).Tables("PortadorFinanceiro").DefaultView
        cboPortador.DisplayMember = "Nome"
        cboPortador.ValueMember = "Codigo"


    End Sub

    ''' <summary>
    ''' Stops at the first failed check in the order portador, date, value, history, operation; it
    ''' shows that check's message and focuses its control. A value of zero or less fails. An empty
    ''' combo selection compares as zero under late binding and fails too.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim Flag As Boolean = False

        If cboPortador.SelectedValue <= 0 Then
            MessageBox.Show("Selecione um portador.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPortador.Focus()
        ElseIf Not IsDate(txtData.Text) Then
            MessageBox.Show("Informe uma data válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtData.Focus()
        ElseIf fValidaValor2(txtValor.Text) <= 0 Then
            MessageBox.Show("Informe o Valor do Movimento.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValor.Focus()
        ElseIf cboHistoricoPadrao.SelectedValue <= 0 Then
            MessageBox.Show("Selecione um histórico.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            cboHistoricoPadrao.Focus()
        ElseIf cboOperacao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma operação.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboOperacao.Focus()
        Else
            Flag = True

        End If

        Return Flag

    End Function

    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        ' lOpcao 2 selects the alteration branch in btnOk_Click. The key cached from the loaded
        ' row is kept, so the update can still find the original row after portador or date are
        ' edited.
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True
        txtValor.Focus()

    End Sub

    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        ' Steps from the position left by the last Localizar call in MovBancario and does not read
        ' the combo.
        If MovBancario.LocalizarAnterior() Then

            AtualizaTela()

        Else

            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()

        End If

    End Sub

    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        ' Outside caixa mode, Cancel closes the form. In caixa mode it discards the edits and
        ' reloads the cached row, falling back to Novo and Sair only when that row is gone.
        If lCxPeriodo = 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        Else

            lOpcao = 0

            LimpaTela()

            If MovBancario.LocalizarRegistro(gEmpresa, lPortador, lData, lNumero) Then

                AtualizaTela()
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

    Private Sub cmd_data_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_data.Click
        ' The calendar exchanges the date through gString: the current text goes in, and the first
        ' field of gString comes out. gString is cleared afterwards.
        Dim ucCalendario As New bradeza_calendario

        gString = txtData.Text

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ucCalendario.ShowDialog()
        txtData.Text = RetiraGString(1)

        txtValor.Focus()
        gString = ""


    End Sub

    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        ' Nothing happens unless the combo holds a positive portador.
        If cboPortador.SelectedValue > 0 Then

            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                ' The bank row is deleted by the date text on screen and lNumero, and its ledger
                ' entry by lData and lNumeroMovimentoFinanceiro as cached by AtualizaTela. Both
                ' must therefore come from the same loaded row.
                If MovBancario.Excluir(gEmpresa, cboPortador.SelectedValue, txtData.Text, lNumero) Then

                    ' For company names matching these patterns, the ledger entry is left in
                    ' place.
                    If gNomeEmpresa Like "*N. Ex*" Or gNomeEmpresa Like "*NEX*" Or gNomeEmpresa Like "*ALFA*" Or gNomeEmpresa Like "*BETA*" Then


                    Else
                        If Not MovimentoFinanceiro.Excluir(gEmpresa, lData, lNumeroMovimentoFinanceiro) Then
                            MessageBox.Show("Não foi possível excluir o movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    End If

                    ' Caixa mode closes the form. Otherwise the newest movement of the same
                    ' portador is shown, or only Novo and Sair are offered.
                    If lCxPeriodo > 0 Then

                        btnSair_Click(btnSair, New System.EventArgs())

                    Else

                        LimpaTela()

                        If MovBancario.LocalizarUltimo(gEmpresa, lPortador) Then

                            AtualizaTela()
                            AtivaBotoes()
                        Else
                            DesativaBotoes()
                            btnNovo.Enabled = True
                            btnSair.Enabled = True
                            btnNovo.Focus()
                        End If

                    End If

                Else

                    MessageBox.Show("Registro não excluido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Starts an insert. When a row was shown before (lPortador &gt; 0), its portador, history,
    ''' operation and date become the defaults. For example, after saving a credit on portador 4,
    ''' the next Novo opens on portador 4 with C and that date, with the cursor in the value field.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

        LimpaTela()
        Inclui()
        grpbDados.Enabled = True
        If lPortador > 0 Then
            cboPortador.SelectedValue = lPortador
            cboHistoricoPadrao.SelectedValue = lCodigoHistorico
            cboOperacao.Text = lDebitoCredito
            txtData.Text = VB6.Format(lData, "dd/mm/yyyy")
            txtValor.Focus()
        Else
            cboPortador.Focus()
        End If

    End Sub

    Private Sub btnNovo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles btnNovo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Character code 18 on the Novo button recalculates the balance of the cached portador
        ' lPortador.
        If KeyAscii = 18 Then
            MovBancario.RecalculaSaldo(gEmpresa, lPortador)
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        If ValidaCampos() Then

            Try

                ' Insert saves the bank row and caches its key as read back from MovBancario. It
                ' then posts the ledger entry and updates the bank row by that key to store the
                ' ledger number. If the bank insert fails, lOpcao stays 1, so Finally leaves the
                ' form in edit mode.
                If lOpcao = 1 Then
                    AtualizaTabela()

                    If MovBancario.Incluir() Then
                        lPortador = MovBancario.CodigoPortador
                        lData = MovBancario.Data
                        lNumero = MovBancario.NumeroMovimento
                        lCodigoHistorico = MovBancario.CodigoHistorico
                        lDebitoCredito = MovBancario.DebitoouCredito

                        If IncluiMovimentoFinanceiro() Then
                            MovBancario.NumeroMovimentoFinanceiro = MovimentoFinanceiro.NumeroMovimento
                            If Not MovBancario.Alterar(gEmpresa, lPortador, lData, lNumero) Then
                                MessageBox.Show("Não foi possível alterar este registro para colocar o numero do movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                        ' Resetting lOpcao to 0 is what lets the Finally block restore the buttons
                        ' and reload the row.
                        lOpcao = 0

                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    ' In caixa mode the form closes after the attempt, whether or not the insert
                    ' succeeded.
                    If lCxPeriodo > 0 Then
                        btnSair_Click(btnSair, New System.EventArgs())
                    End If

                ElseIf lOpcao = 2 Then


                    ' The old ledger entry is removed once the bank row is altered, using lData
                    ' and lNumeroMovimentoFinanceiro from the loaded record. This must run before
                    ' those fields are overwritten below. A new ledger entry is posted after that.
                    AtualizaTabela()

                    ' Alterar is keyed by the old cached key, so edits to portador or date move
                    ' the original row. The cached key is replaced only after the old ledger entry
                    ' has been removed.
                    If MovBancario.Alterar(gEmpresa, lPortador, lData, lNumero) Then
                        If gNomeEmpresa Like "*N. Ex*" Or gNomeEmpresa Like "*NEX*" Or gNomeEmpresa Like "*ALFA*" Or gNomeEmpresa Like "*BETA*" Then

                        Else
                            If Not MovimentoFinanceiro.Excluir(gEmpresa, lData, lNumeroMovimentoFinanceiro) Then
                                MessageBox.Show("Não foi possível excluir o movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                        End If
                        lPortador = MovBancario.CodigoPortador
                        lData = MovBancario.Data
                        lNumero = MovBancario.NumeroMovimento
                        lCodigoHistorico = MovBancario.CodigoHistorico
                        lDebitoCredito = MovBancario.DebitoouCredito

                        ' The new ledger number is written back only when the new entry is
                        ' created; otherwise the row keeps the ledger number already in
                        ' MovBancario.
                        If IncluiMovimentoFinanceiro() Then
                            MovBancario.NumeroMovimentoFinanceiro = MovimentoFinanceiro.NumeroMovimento
                            If Not MovBancario.Alterar(gEmpresa, lPortador, lData, lNumero) Then
                                MessageBox.Show("Não foi possível alterar este registro para colocar o numero do movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If

                        lOpcao = 0
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    If lCxPeriodo > 0 Then
                        btnSair_Click(btnSair, New System.EventArgs())
                    End If
                End If

            Catch
                ' An exception raised before lOpcao is reset leaves the form in edit mode with the
                ' entered values.
                MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs after success and failure alike. Only a completed save (lOpcao 0) returns
                ' to view mode and reloads the row by the cached key.
                If lOpcao = 0 Then
                    AtivaBotoes()

                    If MovBancario.LocalizarRegistro(gEmpresa, lPortador, lData, lNumero) Then

                        AtualizaTela()

                    Else
                        LimpaTela()
                        MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    btnNovo.Focus()
                End If
            End Try

        End If


    End Sub

    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click

        ' The search writes audit code 5. The dialog returns portador, date and number in gString
        ' fields 1 to 3, and an empty gString means nothing was chosen; the buttons are left as
        ' they were.
        Dim ucConsulta As New ConMovimentoBancario

        Call GravaAuditoria(1, Me.Name, 5, "")

        ucConsulta.ShowDialog()
        If Len(gString) > 0 Then

            lPortador = CShort(Val(RetiraGString(1)))
            lData = CDate(RetiraGString(2))
            lNumero = CInt(RetiraGString(3))
            If MovBancario.LocalizarRegistro(gEmpresa, lPortador, lData, lNumero) Then

                AtualizaTela()

            Else

                LimpaTela()
                MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End If


    End Sub

    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click

        ' Browsing starts from the portador currently chosen in the combo.
        If MovBancario.LocalizarPrimeiro(gEmpresa, cboPortador.SelectedValue) Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            LimpaTela()
            MessageBox.Show("Não há registros nesta conta.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click

        If MovBancario.LocalizarProximo Then

            AtualizaTela()

        Else

            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()

        End If

    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click

        Me.Close()

    End Sub

    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click


        If MovBancario.LocalizarUltimo(gEmpresa, cboPortador.SelectedValue) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros nesta conta.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    Private Sub cboPortador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPortador.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0

            ' Enter in edit mode moves to the date. In view mode it loads the newest movement of
            ' the chosen portador.
            If lOpcao > 0 Then
                txtData.Focus()
            Else
                If MovBancario.LocalizarUltimo(gEmpresa, cboPortador.SelectedValue) Then
                    AtivaBotoes()
                    AtualizaTela()
                    btnAnterior.Focus()
                Else
                    DesativaBotoes()
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                    LimpaTela()
                    MessageBox.Show("Não há registros nesta conta.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            End If

        End If

        ' Zero marks the key as consumed, so the combo does not process the Enter itself.
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboHistoricoPadrao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboHistoricoPadrao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0
            cboOperacao.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True

        End If
    End Sub

    Private Sub cboHistoricoPadrao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHistoricoPadrao.Leave

        ' Focus moves on only when the selected code exists in HistoricoPadrao.
        If cboHistoricoPadrao.SelectedValue > 0 Then

            If HistoricoPadrao.LocalizarCodigo(cboHistoricoPadrao.SelectedValue) Then

                cboOperacao.Focus()

            End If

        End If
    End Sub

    Private Sub txtComplemento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtComplemento.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0
            btnOk.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True

        End If

    End Sub

    Private Sub txtData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.GotFocus
        ' An empty or invalid date is replaced by today. The text goes through fDesmascaraData
        ' while editing, and LostFocus applies fMascaraData again. The first two characters are
        ' selected so typing replaces them.
        If Not IsDate(txtData.Text) Then txtData.Text = Format(Now, "dd/MM/yyyy")
        txtData.Text = fDesmascaraData(txtData.Text)
        txtData.SelectionStart = 0
        txtData.SelectionLength = 2
    End Sub

    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            e.Handled = True
            txtValor.Focus()
        End If
    End Sub

    Private Sub txtData_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.LostFocus
        txtData.Text = fMascaraData(txtData.Text)
    End Sub

    Private Sub txtDocumento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDocumento.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0

            txtComplemento.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True

        End If
    End Sub

    Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' A typed "." becomes ",", and Enter moves to the document field. ValidaValor then
        ' receives the code, and the resulting code is written back, with 0 suppressing the key.
        If KeyAscii = 46 Then
            KeyAscii = 44

        ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0

            txtDocumento.Focus()
        End If

        ValidaValor(KeyAscii)

        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True

        End If
    End Sub

    Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave

        ' Reformats with grouping and two decimals only when fValidaValor gives a positive amount;
        ' zero or invalid text is left as typed.
        If fValidaValor(txtValor.Text) > 0 Then
            txtValor.Text = VB6.Format(txtValor.Text, "###,##0.00")
        End If

    End Sub

    Private Sub MovimentoBancario_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Form-level keys go to TeclaFuncao together with the OK and Sair buttons.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub

    Private Sub cboOperacao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Enter passa ao valor, como Enter nas outras caixas da tela.
        If e.KeyCode = Keys.Enter Then txtValor.Focus()
    End Sub
End Class
