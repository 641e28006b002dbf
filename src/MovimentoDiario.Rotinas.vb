' Runs a daily-movement form whose tabs share one set of toolbar buttons. Each action (save, show,
' clear, validate, navigate, start) is routed to the routine for the active tab by comparing
' lTipoMovimento with the tab captions captured at load; only the pump, transfer and cash-supply
' tabs have routines. The pump tab keeps its record key in lBombaData, lBombaPeriodo and
' lBombaNumeroSubCaixa. BombaAtualTela sets that key before BombaAtualizaGrid queries with it.
' BombaAtualTabe saves rows under the old key and replaces it afterwards, and AtualTabe then
' re-reads the record with that key. lOpcao selects insert (1) or change for the save routines.
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL.Funcionario
Imports CadastroDLL.Bomba
Imports CadastroDLL.MovimentoBomba
Imports CadastroDLL.MovimentoCartaoCredito
Imports CadastroDLL.MovimentoChequePrazo
Imports CadastroDLL.Cliente
Imports CadastroDLL.MovimentoMoedaEstrangeira
Imports CadastroDLL.TipoMoedaEstrangeira
Imports CadastroDLL.VariacaoCambial
Imports CadastroDLL.Administradora
Imports CadastroDLL.CobrancaCartaoCredito
Imports CadastroDLL.TransferenciaInternaEstoque
Imports CadastroDLL.SuprimentoCaixa

Partial Public Class MovimentoDiario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the form: disables most tabs, records tab captions, picks the pump table, fills the
    ''' combo boxes and, when the flag is zero, reloads configuration and starts the pump tab.
    ''' </summary>
    Private Sub MovimentoDiario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lLin As Short

        Call CentraForm(Me)
        ' Disables tab indexes 1 through 9 only; with twelve tabs, indexes 0, 10 and 11 stay
        ' enabled. The `lLin < 10` test is what keeps the transfer and cash-supply tabs usable.
        For lLin = 1 To TabControl.TabPages.Count - 1
            If lLin < 10 Then
                TabControl.TabPages.Item(lLin).Enabled = False
            End If
        Next lLin
        ' These captions are the values every dispatcher compares lTipoMovimento against, so the
        ' tabs need distinct captions, and indexes 10 and 11 must exist or the tab collection
        ' indexer throws.
        lNomeGuiaBomba = TabControl.TabPages.Item(0).Text
        lNomeGuiaChequeVista = TabControl.TabPages.Item(1).Text
        lNomeGuiaChequePrazo = TabControl.TabPages.Item(2).Text
        lNomeGuiaTransferencia = TabControl.TabPages.Item(10).Text
        lNomeGuiaSuprimentoCaixa = TabControl.TabPages.Item(11).Text
        lTipoMovimento = lNomeGuiaBomba

        ' The "L.M.C." test is case-sensitive, while the "CUPOM FISCAL" test upper-cases the name;
        ' each branch points MovBomba at a different table, and all later pump queries and saves
        ' use that table name.
        If gNomeUsuario = "L.M.C." Then
            MovBomba.NomeTabela = "Movimento_Bomba_LMC"
            Me.Text = Me.Text & " - LMC"
        Else
            ' Or does not short-circuit, so fEcfInstalada is called even when the user name
            ' already matches.
            If UCase(gNomeUsuario) = "CUPOM FISCAL" Or fEcfInstalada() Then

                ' The fiscal printer's current date is read only on this branch, so lBombaDataECF
                ' is not set for the other two tables.
                lBombaDataECF = BombaBuscaDataECF()

                MovBomba.NomeTabela = "Movimento_Bomba_Cupom"
                Me.Text = Me.Text & " - ECF"

            Else
                MovBomba.NomeTabela = "Movimento_Bomba"
            End If
        End If

        Call PreencheCboBombaPeriodo()
        Call PreencheCboTransferenciaPeriodo()
        With cboTransferenciaFuncionario
            ' Lists only active employees ("A") of the current company, sorted by name, showing
            ' Nome and storing Codigo.
            .DataSource = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE " & _
                                "Empresa = " & gEmpresa & _
                                " AND Situacao = " & preparaTexto("A") & _
                                " ORDER BY Nome").Tables("Funcionario").DefaultView
            .DisplayMember = "Nome"
            .ValueMember = "Codigo"
        End With

        ' The exit and entry sub-stock combos are filled by the same query, showing the
        ' right-trimmed name as Nome2 and storing Codigo.
        With cboTransferenciaSubEstoqueSaida
            .DataSource = TipoSubEstoque.MontaDS("SELECT Codigo, RTRIM(Nome) AS Nome2 " & _
                                "FROM TipoSubEstoque ORDER BY Nome").Tables("TipoSubEstoque").DefaultView
            .DisplayMember = "Nome2"
            .ValueMember = "Codigo"
        End With

        With cboTransferenciaSubEstoqueEntrada
            .DataSource = TipoSubEstoque.MontaDS("SELECT Codigo, RTRIM(Nome) AS Nome2 " & _
                                "FROM TipoSubEstoque ORDER BY Nome").Tables("TipoSubEstoque").DefaultView
            .DisplayMember = "Nome2"
            .ValueMember = "Codigo"
        End With

        ' Switching company forces the initialisation block below to run again, so period count
        ' and the pump tab reflect the new company.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If

        If lFlagMovimento = 0 Then
            ' Period count must be loaded before the tab starts, since the period combos depend on
            ' the company's configuration.
            Call AtualizaConstantes()
            lOpcao = 0
            lEmpresa = gEmpresa
            Call DesativaBotoes()

            ' BombaIniciar does nothing after its first run, because lIniciouBomba stays set.
            Call BombaIniciar()

        End If
        ' The flag is cleared on every load, so the next load skips initialisation only if other
        ' code sets it to nonzero in between.
        lFlagMovimento = 0
        Cursor.Current = Cursors.Arrow
    End Sub

    Private Sub MovimentoDiario_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Puts the form in browse mode: buttons on, navigation group visible, OK and Cancel hidden,
    ''' edit group boxes locked.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        ' Users above access level 4 may edit only companies inside gCfgEmpresaI to gCfgEmpresaF;
        ' level 5 on company 3 with a range of 1 to 2 leaves New, Change and Delete off.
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
        grbBomba.Enabled = False
        grbTransferenciaEstoque.Enabled = False
        grbSuprimentoCaixa.Enabled = False
    End Sub

    ''' <summary>
    ''' Takes the period count from the company's configuration, or 1 when the company has no
    ''' configuration record.
    ''' </summary>
    Private Sub AtualizaConstantes()

        If Configuracao.LocalizarCodigo(gEmpresa) Then
            lQtdPeriodo = Configuracao.QuantidadePeriodos
        Else
            lQtdPeriodo = 1
        End If

    End Sub

    ''' <summary>
    ''' Saves the active tab through its routine, then refreshes the pump screen or reports a
    ''' failure as insert or change, depending on lOpcao.
    ''' </summary>
    Private Sub AtualTabe()

        Dim lAtualizaTabela As Boolean

        ' If no caption matches, lAtualizaTabela stays False and a failure message is shown.
        If lTipoMovimento = lNomeGuiaBomba Then

            lAtualizaTabela = BombaAtualTabe()

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then

            lAtualizaTabela = TransferenciaAtualTabe()

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then

            lAtualizaTabela = SuprimentoCaixaAtualTabe()

        End If

        btnNovo.Focus()
        ' Only the pump tab re-reads the saved record; the other tabs keep what is on screen after
        ' a successful save.
        If lAtualizaTabela Then
            If lTipoMovimento = lNomeGuiaBomba Then
                ' The key used here is the one BombaAtualTabe just set from the screen, so a
                ' changed date, period or sub-cash box is found under its new values.
                If MovBomba.LocalizarDataPeriodo(gEmpresa, lBombaData, lBombaPeriodo, lBombaNumeroSubCaixa) Then
                    Call AtualTela()
                Else
                    ' The screen is cleared when the saved record cannot be read back, so no stale
                    ' data stays shown.
                    Call LimpaTela()
                    MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", _
                              MessageBoxButtons.OK, _
                              MessageBoxIcon.Warning)
                End If
            End If
        Else
            ' lOpcao 1 is insert; any other value is reported as a change.
            If lOpcao = 1 Then
                If Not lAtualizaTabela Then
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
                End If

            Else
                If Not lAtualizaTabela Then
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the current record of the active tab's class on screen.
    ''' </summary>
    Private Sub AtualTela()

        If lTipoMovimento = lNomeGuiaBomba Then

            Call BombaAtualTela()

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then

            Call TransferenciaAtualTela()

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then

            Call SuprimentoCaixaAtualTela()

        End If

    End Sub

    ''' <summary>
    ''' Blanks the fields of the active tab only.
    ''' </summary>
    Private Sub LimpaTela()

        If lTipoMovimento = lNomeGuiaBomba Then

            Call BombaLimpaTela()

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then

            Call TransferenciaLimpaTela()

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then

            Call SuprimentoCaixaLimpaTela()

        End If
    End Sub

    ''' <summary>
    ''' Moves to the previous record of the active tab and shows it, or reports the start of the
    ''' file and moves focus to Next.
    ''' </summary>
    Private Sub LocalizarAnterior()

        Dim lAchou As Boolean = False

        If lTipoMovimento = lNomeGuiaBomba Then
            ' The pump class steps from its current record; the transfer and supply classes use
            ' their per-date routines.
            If MovBomba.LocalizarMovimentoAnterior() Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            If TransferenciaInternaEstoque.LocalizarAnteriorPerData() Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
            If SuprimentoCaixa.LocalizarAnteriorPerData() Then
                lAchou = True
            End If
        End If

        If lAchou Then
            Call AtualTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Moves to the first record; only the pump call takes the company, the other two classes are
    ''' called without it.
    ''' </summary>
    Private Sub LocalizarPrimeiro()

        Dim lAchou As Boolean = False

        If lTipoMovimento = lNomeGuiaBomba Then
            If MovBomba.LocalizarPrimeiro(gEmpresa) Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            If TransferenciaInternaEstoque.LocalizarPrimeiro() Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
            If SuprimentoCaixa.LocalizarPrimeiro() Then
                lAchou = True
            End If

        End If

        ' After reaching the first record, focus goes to Next, the only useful direction.
        If lAchou Then
            Call AtualTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Moves to the next record, or reports the end of the file and moves focus to Previous.
    ''' </summary>
    Private Sub LocalizarProximo()

        Dim lAchou As Boolean = False

        If lTipoMovimento = lNomeGuiaBomba Then
            If MovBomba.LocalizarMovimentoProximo() Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            If TransferenciaInternaEstoque.LocalizarProximoPerData() Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
            If SuprimentoCaixa.LocalizarProximoPerData() Then
                lAchou = True
            End If

        End If

        If lAchou Then
            Call AtualTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If


    End Sub

    ''' <summary>
    ''' Moves to the last record of the current company for each of the three tabs.
    ''' </summary>
    Private Sub LocalizarUltimo()

        Dim lAchou As Boolean = False

        If lTipoMovimento = lNomeGuiaBomba Then
            If MovBomba.LocalizarUltimo(gEmpresa) Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            If TransferenciaInternaEstoque.LocalizarUltimo(gEmpresa) Then
                lAchou = True
            End If

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
            If SuprimentoCaixa.LocalizarUltimo(gEmpresa) Then
                lAchou = True
            End If
        End If

        If lAchou Then
            Call AtualTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Starts the active tab by showing its last record, as BombaIniciar does for pumps.
    ''' </summary>
    Private Sub IniciarGuia()

        If lTipoMovimento = lNomeGuiaBomba Then

            Call BombaIniciar()

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then

            Call TransferenciaIniciar()

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then

            Call SuprimentoCaixaIniciar()

        End If

    End Sub

    ''' <summary>
    ''' Enters entry mode with an empty screen; lOpcao is not set here, so callers set it before
    ''' AtualTabe decides between insert and change.
    ''' </summary>
    Private Sub Inclui()

        Call LimpaTela()
        Call DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

    End Sub

    ''' <summary>
    ''' Edit mode: every toolbar button and the navigation group are off, and OK and Cancel are
    ''' hidden until the caller shows them.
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
    ''' Clears the global open-form flag, so the form can be opened again.
    ''' </summary>
    Private Sub Finaliza()

        gFormAberto = False

    End Sub

    ''' <summary>
    ''' Returns False when the active tab has no validation routine.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        Dim lValidaCampos As Boolean = False

        If lTipoMovimento = lNomeGuiaBomba Then

            lValidaCampos = BombaValidaCampos()

        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then

            lValidaCampos = TransferenciaValidaCampos()

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then

            lValidaCampos = SuprimentoCaixaValidaCampos()

        End If

        Return lValidaCampos

    End Function

    ''' <summary>
    ''' Users at access level 4 or lower may always enter data; others need a date inside gCfgDataI
    ''' to gCfgDataF and a period inside gCfgPeriodoI to gCfgPeriodoF.
    ''' </summary>
    Public Function VerificaLiberacaoDigitacao2() As Boolean

        Dim lRetorno As Boolean = False
        Dim lDataDoMovimento As Date
        Dim ldPeriodo As Short

        If gNivelAcesso <= 4 Then
            lRetorno = True
        Else
            If lTipoMovimento = lNomeGuiaBomba Then
                ' CDate throws if the date box cannot be parsed, so this check relies on a valid
                ' date on screen.
                lDataDoMovimento = CDate(txtBombaData.Text)
                ' Val reads only the leading number of the combo text, and empty text gives 0.
                ldPeriodo = Val(cboBombaPeriodo.Text)
            ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
                lDataDoMovimento = CDate(txtTransferenciaData.Text)
                ldPeriodo = Val(cboTransferenciaPeriodo.Text)
            ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
                lDataDoMovimento = CDate(txtSuprimentoCaixaData.Text)
                ldPeriodo = Val(cboSuprimentoCaixaPeriodo.Text)
            End If

            ' The date is tested first, so a period error is reported only for a date in range;
            ' with range 01/03 to 31/03, a date of 05/04 shows the date message and returns False.
            If lDataDoMovimento < gCfgDataI Or lDataDoMovimento > gCfgDataF Then
                MessageBox.Show("A data do movimento deve estar entre " & fMascaraData(gCfgDataI) & _
                                " a " & fMascaraData(gCfgDataF) & ".", "Digitação Não Autorizada!", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            ElseIf ldPeriodo < CDbl(gCfgPeriodoI) Or ldPeriodo > CDbl(gCfgPeriodoF) Then
                MessageBox.Show("O período deve estar entre " & gCfgPeriodoI & _
                                " ao " & gCfgPeriodoF & ".", "Digitação Não Autorizada!", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
            Else
                lRetorno = True
            End If
        End If

        Return lRetorno

    End Function

#Region " Rotinas Bomba "

    ''' <summary>
    ''' Runs once: shows the company's last pump record in browse mode, or, with no records, enables
    ''' only New and Exit on top of the disabled state.
    ''' </summary>
    Private Sub BombaIniciar()

        If Not lIniciouBomba Then
            lIniciouBomba = True
            If MovBomba.LocalizarUltimo(gEmpresa) Then
                Call BombaAtualTela()
                Call AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            If btnNovo.Enabled Then
                btnNovo.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes each grid row as one pump record of the header's date, period and sub-cash box;
    ''' returns True if any row was saved.
    ''' </summary>
    Private Function BombaAtualTabe() As Boolean

        Dim lIndice As Short
        Dim lqtdLinhasGrid As Integer
        Dim lRetorno As Boolean

        ' Counts the grid rows through its binding, so zero rows leaves lRetorno False and nothing
        ' is written.
        lqtdLinhasGrid = dtgBomba.BindingContext(dtgBomba.DataSource, dtgBomba.DataMember).Count()
        lRetorno = False
        ' These header fields are shared by all rows and set once before the loop.
        MovBomba.Empresa = gEmpresa
        MovBomba.Data = txtBombaData.Text
        MovBomba.Periodo = Val(cboBombaPeriodo.Text)
        MovBomba.SubCaixa = Val(txtBombaNumeroSubCaixa.Text)
        If lqtdLinhasGrid > 0 Then
            For lIndice = 0 To lqtdLinhasGrid - 1
                ' Column order follows the grid query: 0 nozzle, 2 price, 3 opening, 4 closing, 5
                ' litres, 7 tank; column 6 is the computed total and is not saved.
                dtgBomba.CurrentRowIndex = lIndice
                MovBomba.CodigoBomba = dtgBomba.Item(dtgBomba.CurrentRowIndex, 0)
                MovBomba.PrecoVenda = fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 2))
                MovBomba.Abertura = fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 3))
                MovBomba.Encerrante = fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 4))
                MovBomba.QuantidadeSaida = fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 5))
                MovBomba.NumeroTanque = dtgBomba.Item(dtgBomba.CurrentRowIndex, 7)

                ' On insert, cost, fuel type, tank and island come from the pump register, so the
                ' register's tank replaces the grid's tank value.
                If lOpcao = 1 Then 'Inclusão
                    If Bomba.LocalizarCodigo(gEmpresa, MovBomba.CodigoBomba) Then
                        MovBomba.PrecoCusto = Bomba.PrecoCusto
                        MovBomba.TipoCombustivel = Bomba.TipoCombustivel
                        MovBomba.NumeroTanque = Bomba.NumeroTanque
                        MovBomba.NumeroIlha = Bomba.NumeroIlha
                    End If

                    ' The key is updated after each successful insert, so AtualTabe later finds
                    ' the record under the screen's date, period and sub-cash box.
                    If MovBomba.Incluir() Then
                        lRetorno = True
                        lBombaData = CDate(txtBombaData.Text)
                        lBombaPeriodo = Val(cboBombaPeriodo.Text)
                        lBombaNumeroSubCaixa = Val(txtBombaNumeroSubCaixa.Text)
                    End If
                Else 'Alteração

                    ' The stored fuel type, cost and island are this row's own, read under its
                    ' current key, so the stored values of another row are not compared or saved.
                    Dim lMovLinha As New CadastroDLL.cMovimentoBomba With {.NomeTabela = MovBomba.NomeTabela}
                    ' Reads this row under its current key so the stored fuel type, cost and
                    ' island are kept.
                    If CType(lMovLinha, CadastroDLL.cTabela).LocalizarCodigo(gEmpresa, lBombaData, lBombaPeriodo, lBombaNumeroSubCaixa, MovBomba.CodigoBomba) Then
                        MovBomba.TipoCombustivel = lMovLinha.TipoCombustivel
                        MovBomba.PrecoCusto = lMovLinha.PrecoCusto
                        MovBomba.NumeroIlha = lMovLinha.NumeroIlha
                    End If

                    ' There is no prompt when the pump is missing from the register or its fuel
                    ' type matches the stored one.
                    If Not Bomba.LocalizarCodigo(gEmpresa, MovBomba.CodigoBomba) OrElse _
                            MovBomba.TipoCombustivel = Bomba.TipoCombustivel Then
                    Else
                        ' Yes saves the register's fuel type; No keeps the stored one while the
                        ' other fields still change.
                        If MessageBox.Show("O tipo de combustível do bico " & _
                                MovBomba.CodigoBomba & " mudou!" & Chr(10) & _
                                "De " & _
                                MovBomba.TipoCombustivel & " para " & _
                                Bomba.TipoCombustivel & Chr(10) & _
                                "Deseja efetuar esta mudança?", "Tipo de Combustível Diferente!", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question,
                            MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                            MovBomba.TipoCombustivel = Bomba.TipoCombustivel

                        End If
                    End If

                    ' Alterar locates the row by lBombaData, lBombaPeriodo and
                    ' lBombaNumeroSubCaixa, so these are overwritten with the screen values only
                    ' after the last row, when any row was saved.
                    If MovBomba.Alterar(gEmpresa, _
                                    lBombaData, _
                                    lBombaPeriodo, _
                                    lBombaNumeroSubCaixa, _
                                    MovBomba.CodigoBomba) Then

                        ' One successful row is enough for True, even if other rows failed.
                        lRetorno = True

                    End If
                End If
            Next lIndice
            ' Done after the loop so every Alterar call above still finds its row under the old
            ' key.
            If lRetorno Then
                lBombaData = CDate(txtBombaData.Text)
                lBombaPeriodo = Val(cboBombaPeriodo.Text)
                lBombaNumeroSubCaixa = Val(txtBombaNumeroSubCaixa.Text)
            End If
        End If
        Return lRetorno

    End Function

    ''' <summary>
    ''' Copies the current pump record into the key fields and the screen, then reloads the grid for
    ''' that key.
    ''' </summary>
    Private Sub BombaAtualTela()

        Dim lIndice As Short

        lBombaData = MovBomba.Data
        lBombaPeriodo = MovBomba.Periodo
        lBombaNumeroSubCaixa = MovBomba.SubCaixa

        txtBombaData.Text = fMascaraData(MovBomba.Data)
        ' The period is matched by item data, not text; with no match the combo is left with no
        ' selection.
        cboBombaPeriodo.SelectedIndex = -1
        For lIndice = 0 To cboBombaPeriodo.Items.Count - 1
            If CDbl(VB6.GetItemData(cboBombaPeriodo, lIndice)) = MovBomba.Periodo Then
                cboBombaPeriodo.SelectedIndex = lIndice
                Exit For
            End If
        Next lIndice
        txtBombaNumeroSubCaixa.Text = MovBomba.SubCaixa
        ' Sub-cash box 999 means none: the check box is cleared and the number field locked; any
        ' other number enables it.
        If MovBomba.SubCaixa = 999 Then
            chkBombaSubCaixa.Checked = False
            txtBombaNumeroSubCaixa.Enabled = False
        Else
            chkBombaSubCaixa.Checked = True
            txtBombaNumeroSubCaixa.Enabled = True
        End If
        ' The grid must be rebuilt after the key fields are set, because its query filters on
        ' them.
        Call BombaAtualizaGrid()

        grbBomba.Enabled = False

    End Sub

    ''' <summary>
    ''' Loads the pump rows for the current key from the chosen table, joined to Combustivel by
    ''' company and fuel code, sorted by nozzle.
    ''' </summary>
    Private Sub BombaAtualizaGrid()

        lSQl = "SELECT " & MovBomba.NomeTabela & ".[Codigo da Bomba] AS Bico, Combustivel.Nome AS Combustível, "
        lSQl = lSQl & MovBomba.NomeTabela & ".[Preco de Venda], "
        lSQl = lSQl & MovBomba.NomeTabela & ".Abertura, "
        lSQl = lSQl & MovBomba.NomeTabela & ".Encerrante, "
        lSQl = lSQl & MovBomba.NomeTabela & ".[Quantidade da Saida] AS [Litros Vendidos], "
        ' The total is computed in the query, such as 100 litres at 5.50 giving 550, which is why
        ' the save loop skips column 6.
        lSQl = lSQl & MovBomba.NomeTabela & ".[Quantidade da Saida] * " & _
                MovBomba.NomeTabela & ".[Preco de Venda] AS Total, "
        lSQl = lSQl & MovBomba.NomeTabela & ".[Numero do Tanque] AS Tanque"
        lSQl = lSQl & " FROM " & MovBomba.NomeTabela & ", Combustivel"
        lSQl = lSQl & " WHERE Combustivel.Empresa = " & gEmpresa
        lSQl = lSQl & " AND Combustivel.Codigo = " & MovBomba.NomeTabela & ".[Tipo de Combustivel]"
        lSQl = lSQl & " AND " & MovBomba.NomeTabela & ".Empresa = " & gEmpresa
        lSQl = lSQl & " AND " & MovBomba.NomeTabela & ".Data = " & preparaData(lBombaData)
        lSQl = lSQl & " AND " & MovBomba.NomeTabela & ".Periodo = " & lBombaPeriodo
        lSQl = lSQl & " AND " & MovBomba.NomeTabela & ".SubCaixa = " & lBombaNumeroSubCaixa

        lSQl = lSQl & " ORDER BY " & MovBomba.NomeTabela & ".[Codigo da Bomba]"

        ' A DataGrid table style applies only when its MappingName matches the bound table name,
        ' so it follows whichever pump table was chosen at load.
        dtgBomba.TableStyles() _
            (0).MappingName = MovBomba.NomeTabela
        dtgBomba.SetDataBinding(MovBomba.MontaDS(lSQl), MovBomba.NomeTabela)
        ' Removing before adding keeps repeated reloads from attaching the same handler twice;
        ' removing a handler that is not attached does nothing.
        RemoveHandler dtgBomba.Controls(4).KeyPress, AddressOf dtgBomba_Preco_KeyPress
        RemoveHandler dtgBomba.Controls(5).KeyPress, AddressOf dtgBomba_Abertura_KeyPress
        RemoveHandler dtgBomba.Controls(6).KeyPress, AddressOf dtgBomba_Encerrante_KeyPress
        RemoveHandler dtgBomba.Controls(6).Leave, AddressOf dtgBomba_Encerrante_Leave
        ' The child controls at indexes 4 to 6 get the key-press handlers, and index 6 also gets
        ' the Leave handler.
        AddHandler dtgBomba.Controls(4).KeyPress, AddressOf dtgBomba_Preco_KeyPress
        AddHandler dtgBomba.Controls(5).KeyPress, AddressOf dtgBomba_Abertura_KeyPress
        AddHandler dtgBomba.Controls(6).KeyPress, AddressOf dtgBomba_Encerrante_KeyPress
        AddHandler dtgBomba.Controls(6).Leave, AddressOf dtgBomba_Encerrante_Leave

    End Sub

    ''' <summary>
    ''' Returns only the date part of the fiscal printer's current date and time.
    ''' </summary>
    Private Function BombaBuscaDataECF() As Date

        Dim lData As Date

        lData = Bematech.Fiscal.ECF.ImpressoraFiscal.Construir.Informacao.DataHoraAtual.Date

        Return lData

    End Function

#End Region

End Class
