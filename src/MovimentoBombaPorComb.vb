' Lets a user browse, add, alter and delete pump meter readings for one fuel type at a time, keyed
' by company, date, period, island and sub-till. Load picks the working table from the user name
' and whether a fiscal printer is present. The navigation buttons and the search dialog position
' MovimentoBomba on a record; AtualizaTela copies its key into the held fields and the controls,
' and AtualizaDataGrid lists its nozzle rows. Include and alter both finish in btnOk_Click, which
' recalculates and validates the grid, writes every row, mirrors it into the office table and
' posts one till entry per fuel. lOpcao and the held key fields carry state between handlers. When
' opened from the till screen, AjustaCaixaPista fixes the key and drives one operation, and the
' form closes itself afterwards.
Option Strict Off
Option Explicit On
Imports CadastroDLL
Imports Microsoft.VisualBasic.Compatibility
Friend Class MovimentoBombaPorComb
	'(UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Short. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFCDD1-9945-4D22-A6A2-9EE2116D9AAB"'
    Dim lFlagMovimento As Short
    ''' <summary>
    ''' Current mode: 0 browsing, 1 including, 2 altering, 3 deleting. AtualizaMovimentoEscritorio,
    ''' IncluiMovimentoCaixa, VerificaExisteCaixa and several Leave handlers branch on it, so it
    ''' must be set before they run and reset to 0 afterwards.
    ''' </summary>
    Dim lOpcao As Short
    Dim lEmpresa As Short
    ''' <summary>
    ''' lData to lTipoCombustivel form the held key of the record on screen. An alteration deletes
    ''' by this key before writing the new rows, so it keeps the old key until the write succeeds
    ''' and is only then replaced.
    ''' </summary>
    Dim lData As Date
    Dim lPeriodo As Short
    Dim lIlha As Short
    Dim lTipoCombustivel As String
    Dim lNumeroSubCaixa As Short
    ''' <summary>
    ''' Table name used in the SQL of AtualizaDataGrid and as the grid's DataMember and table style
    ''' mapping; fixed once in Load.
    ''' </summary>
    Dim lNomeTabela As String
    Dim lSQl As String
    ''' <summary>
    ''' Rebuilt by CriaColunasGrid before each binding. Its MappingName must equal the DataMember
    ''' passed to SetDataBinding, otherwise the grid ignores the style and shows default columns.
    ''' </summary>
    Dim lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Number of rows in the bound table. Every loop over dgDados uses it as the bound, and column
    ''' positions 0 to 7 come from the order of styles in CriaColunasGrid.
    ''' </summary>
    Dim lQtdGrid As Short
    ''' <summary>
    ''' Guard for dgDados_CurrentCellChanged, because CalculaColunasGrid moves the current cell
    ''' itself and would otherwise re-enter the handler.
    ''' </summary>
    Dim ExecutaCellChanged As Boolean = True
    ''' <summary>
    ''' True only in the fiscal-printer mode; AtualizaMovimentoEscritorio returns at once when it is
    ''' False.
    ''' </summary>
    Dim lEcf As Boolean = False
    ''' <summary>
    ''' Values received from the till screen. lCxPeriodo greater than zero is the test used
    ''' throughout for "opened by the till", which makes OK, Cancel and Delete close the form.
    ''' </summary>
    Dim lCxData As Date
    Dim lCxPeriodo As Short
    ''' <summary>
    ''' Default movement type and, on the next lCx field, default posting code sent with each till
    ''' entry by IncluiMovimentoCaixa; AjustaCaixaPista overwrites both from the till's string.
    ''' </summary>
    Dim lCxTipoMovimento As Short = 2
    Dim lCxIlha As Short
    Dim lCxNumeroSubCaixa As Short
    ''' <summary>
    ''' Typing date and time of the till entry removed by ExcluiMovimentoCaixa; an alteration
    ''' reposts with these so the new entry keeps the original typing stamp.
    ''' </summary>
    Dim lCxDataDigitacao As Date
    Dim lCxHoraDigitacao As Date
    Dim lCxCodigoLancamentoPadrao As Short = 7
    ''' <summary>
    ''' Thirty-three slots, one per grid row by position, holding the previous record's closing
    ''' readings for the continuity check in btnProximo_Click.
    ''' </summary>
    Dim lEncerrante(32) As Decimal
    ''' <summary>
    ''' Litre limit per nozzle and record checked by ValidaDadosGrid; Load replaces it with a
    ''' configured value when one exists.
    ''' </summary>
    Dim lQuantidadeMaximaBico As Integer = 5000

    Dim Bomba As New cBomba
    Dim Combustivel As New cCombustivel
    Dim Configuracao As New cConfiguracao
    Dim ConfiguracaoDiversa As New cConfiguracaoDiversa
    Dim EncerranteAtual As New cEncerranteAtual
    Dim IntegracaoCaixa As New cIntegracaoCaixa
    Dim MovCaixaPista As New cMovimentoCaixaPista
    ''' <summary>
    ''' Two objects of the same class: MovimentoBomba works on the table chosen in Load,
    ''' MovimentoBombaEscritorio is pointed at the main table only in fiscal-printer mode and used
    ''' only for the mirror copy.
    ''' </summary>
    Dim MovimentoBomba As New cMovimentoBomba
    Dim MovimentoBombaEscritorio As New cMovimentoBomba

    Private Sub MovimentoBombaPorComb_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' A different company than the one last shown forces a full reload, even if the form had
        ' only lost focus.
        If gEmpresa <> lEmpresa Then lFlagMovimento = 0

        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()

            ' Opened from the till screen: the till string drives the screen instead of showing
            ' the latest record. Otherwise the latest record is looked up with an empty fuel code.
            If RetiraGString(1) = "CaixaPista" Then
                AjustaCaixaPista()
            Else
                If MovimentoBomba.LocalizarUltimoCombustivel(gEmpresa, "") Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    AtivaBotoes()
                Else
                    ' No record to show, so only New and Exit are offered.
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
                If btnNovo.Enabled Then btnNovo.Focus()
            End If
        Else
            ' Returning from another window with the same company keeps whatever was on screen and
            ' rearms the flag.
            lFlagMovimento = 0
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

    End Sub

	Private Sub MovimentoBombaPorComb_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' Tells the next Activated that the screen is already loaded.
        lFlagMovimento = 1
    End Sub

	Private Sub MovimentoBombaPorComb_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Valor As Short

        Call CentraForm(Me)
        Call GravaAuditoria(1, Me.Name, 1, "")

        ' The L.M.C. user is tested first, so that user always gets the LMC table, even on a
        ' machine where a fiscal printer is detected.
        If gNomeUsuario = "L.M.C." Then
            MovimentoBomba.NomeTabela = "Movimento_Bomba_LMC"
            lNomeTabela = MovimentoBomba.NomeTabela
            Me.Text = Me.Text & " - LMC"
        Else
            If UCase(gNomeUsuario) = "CUPOM FISCAL" Or fEcfInstalada() Then
                MovimentoBomba.NomeTabela = "Movimento_Bomba_Cupom"
                ' Only in this mode does the office object get a table, and lEcf is set so
                ' AtualizaMovimentoEscritorio mirrors the coupon rows into it.
                MovimentoBombaEscritorio.NomeTabela = "Movimento_Bomba"
                lNomeTabela = MovimentoBomba.NomeTabela
                lEcf = True
                Me.Text = Me.Text & " - ECF"
            Else
                MovimentoBomba.NomeTabela = "Movimento_Bomba"
                lNomeTabela = MovimentoBomba.NomeTabela
            End If
        End If

        ' Clears every continuity slot so the first check after Load compares against zero.
        For Valor = 0 To UBound(lEncerrante)
            lEncerrante(Valor) = 0
        Next
        ' When the setting is missing the 5000 litre default stays.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "MOV BOMBA: Quantidade Maxima Por Bico") Then lQuantidadeMaximaBico = ConfiguracaoDiversa.Codigo
        ' The period and island fillers each load Configuracao for the company, and later code
        ' (CriaColunasGrid, Inclui, CalculaColunasGrid, key handlers) reads Configuracao without
        ' loading it again.
        PreencheCboCombustivel()
        PreencheCboPeriodo()
        PreencheCboIlha()

    End Sub

    Private Sub MovimentoBombaPorComb_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Writes the closing audit entry and clears the till globals, whichever button or path
        ' closed the form.
        Call Finaliza()
    End Sub

    Private Sub AjustaCaixaPista()
        Dim lString As String
        Dim OpcaoTela As String

        ' The till string is read by position: 2 is the operation, 3 to 8 the date, period,
        ' movement type, island, sub-till and posting code.
        lString = gString
        OpcaoTela = RetiraString(2, lString)

        ' gString is emptied right after being copied, so the only value passed on is the marker
        ' set below in the delete case.
        gString = "" ' Limpa o retorno
        lCxData = RetiraString(3, lString)
        lCxPeriodo = RetiraString(4, lString)
        lCxTipoMovimento = Val(RetiraString(5, lString))
        lCxIlha = Val(RetiraString(6, lString))
        lCxNumeroSubCaixa = Val(RetiraString(7, lString))
        lCxCodigoLancamentoPadrao = Val(RetiraString(8, lString))

        ' The till key becomes the held key so AtualizaDataGrid lists the till's record; the fuel
        ' filter stays whatever lTipoCombustivel already holds.
        lData = lCxData
        lPeriodo = lCxPeriodo
        lIlha = lCxIlha
        lNumeroSubCaixa = lCxNumeroSubCaixa

        AtualizaDataGrid()
        ' Ajusta a Tela para ser alterada apenas pelo CaixaPista
        txtData.Enabled = False
        cboPeriodo.Enabled = False
        cboIlha.Enabled = False

        ' Include goes through btnNovo_Click and Inclui, where lCxPeriodo greater than zero makes
        ' Inclui fill the fields from the till values.
        If OpcaoTela = "Incluir" Then
            'O MovimentoBicoCobustivel será tratada pelo metodo btnNovo_Click
            Call btnNovo_Click(btnNovo, New System.EventArgs())
        ElseIf OpcaoTela = "Alterar" Then
            ' Alteration loads the record when it exists and then enters alteration mode in either
            ' case.
            If MovimentoBomba.LocalizarData(gEmpresa, lCxData, lCxPeriodo, lCxIlha, lCxNumeroSubCaixa) Then
                'Abre a tela do MovimentoBomba para edição dos valores
                Call AtualizaTela()
            End If
            btnAlterar_Click(btnAlterar, New System.EventArgs())
        ElseIf OpcaoTela = "Excluir" Then

            If MovimentoBomba.LocalizarData(gEmpresa, lCxData, lCxPeriodo, lCxIlha, lCxNumeroSubCaixa) Then
                Call AtualizaTela()
            Else 'Nao existe este MovimentoBomba

                ' With no record under the till key a marker is left in gString before the delete
                ' runs with whatever the form shows.
                gString = "EXCLUSAO ESPECIAL|@|"
            End If

            ' btnExcluir_Click asks for confirmation and, because lCxPeriodo is set, closes the
            ' form at its end.
            btnExcluir_Click(btnExcluir, New System.EventArgs())
            'Limpa Variáveis Gloais do processo CaixaPista
            Call FinalizaProcessoCaixa()

        End If

    End Sub

    ''' <summary>
    ''' Sets browse mode: edit buttons on, OK and Cancel hidden, navigation group shown.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True

        ' Não deixar o usuário alterar movimentos de empresas fora da faixa liberada.
        If gNivelAcesso > 4 Then
            ' For access levels above 4 the company must lie inside the configured inclusive
            ' range; e.g. range 1 to 3 with company 5 disables New, Alter and Delete.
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
    ''' Lists the nozzle rows of the held key and fuel, joined with the fuel name, ordered by
    ''' nozzle, and shows litre and value totals below the grid.
    ''' </summary>
    Private Sub AtualizaDataGrid()
        Dim lDs As DataSet
        Dim Valor As Short
        Dim EncerranteFinal As Decimal = 0
        Dim ValorTotal As Decimal = 0
        Dim lTabela As DataTable

        lDs = New DataSet
        lQtdGrid = 0

        ' The style is mapped to lNomeTabela and the same name is passed as DataMember, so both
        ' must stay in step with the table name in the query.
        Call CriaColunasGrid(lNomeTabela)
        lSQl = "SELECT " & lNomeTabela & ".[Codigo da Bomba], Combustivel.Nome AS NomeCombustivel, " & lNomeTabela & ".[Preco de Venda], "
        lSQl = lSQl & lNomeTabela & ".Abertura, " & lNomeTabela & ".Encerrante, " & lNomeTabela & ".[Quantidade da Saida], "
        ' Row value is computed in SQL as litres times unit price; e.g. 120.5 litres at 5.1990
        ' gives 626.4795, displayed as 626.48.
        lSQl = lSQl & "(" & lNomeTabela & ".[Quantidade da Saida] * " & lNomeTabela & ".[Preco de Venda]) AS ValorTotal, " & lNomeTabela & ".[Numero do Tanque]"
        lSQl = lSQl & "  FROM " & lNomeTabela & ", Combustivel"
        ' Key values are concatenated into the SQL text; date and fuel go through preparaData and
        ' preparaTexto.
        lSQl = lSQl & " WHERE " & lNomeTabela & ".Empresa = " & gEmpresa
        lSQl = lSQl & "   AND " & lNomeTabela & ".Data = " & preparaData(lData)
        lSQl = lSQl & "   AND " & lNomeTabela & ".Periodo = " & lPeriodo
        lSQl = lSQl & "   AND " & lNomeTabela & ".[Numero da Ilha] = " & lIlha
        lSQl = lSQl & "   AND " & lNomeTabela & ".SubCaixa = " & lNumeroSubCaixa
        lSQl = lSQl & "   AND " & lNomeTabela & ".[Tipo de Combustivel] = " & preparaTexto(lTipoCombustivel)
        lSQl = lSQl & "   AND Combustivel.Empresa = " & gEmpresa
        lSQl = lSQl & "   AND Combustivel.Codigo = " & lNomeTabela & ".[Tipo de Combustivel]"
        lSQl = lSQl & " ORDER BY " & lNomeTabela & ".[Codigo da Bomba]"

        Try
            lDs = MovimentoBomba.MontaDS(lSQl)
            With dgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                ' Both at once: Mono's DataGrid, given DataSource and then DataMember, empties the table style.
                .SetDataBinding(lDs, lNomeTabela)
                ' lQtdGrid is taken from the first table of the result and bounds all later grid
                ' loops.
                lQtdGrid = lDs.Tables(0).Rows.Count
            End With

            ' EncerranteFinal sums Quantidade da Saida and ValorTotal sums the row values; e.g.
            ' rows of 100 and 50 litres give 150.00.
            If lQtdGrid > 0 Then
                lTabela = lDs.Tables(0)
                For Valor = 0 To lQtdGrid - 1
                    EncerranteFinal = EncerranteFinal + lTabela.Rows(Valor)("Quantidade da Saida")
                    ValorTotal = ValorTotal + lTabela.Rows(Valor)("ValorTotal")
                Next
            End If
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Runs even when the query fails, leaving 0.00 totals when nothing was summed.
            lblTotalQtd.Text = Format(EncerranteFinal, "n")
            lblTotalValor.Text = Format(ValorTotal, "n")
        End Try

    End Sub

    ''' <summary>
    ''' Builds blank rows for a new movement from the Bomba table for the chosen fuel and island,
    ''' with opening readings taken from each nozzle's previous movement.
    ''' </summary>
    Private Sub AtualizaDataGridInclusao()
        Dim lDs As New DataSet, lDS2 As New DataSet
        Dim lTabela As New DataTable
        Dim Valor As Short

        lQtdGrid = 0
        ' Totals reset at once since the new rows carry no litres.
        lblTotalQtd.Text = Format(0, "n")
        lblTotalValor.Text = Format(0, "n")
        ' An unnamed DataTable added to a DataSet is named Table1, so the style and the DataMember
        ' below use that name.
        Call CriaColunasGrid("Table1")
        lSQl = "SELECT Bomba.Codigo as [Codigo da Bomba], Combustivel.Nome AS NomeCombustivel, Bomba.[Preco de Venda], "
        lSQl = lSQl & "Bomba.[Tipo de Combustivel], Bomba.[Numero do Tanque]"
        lSQl = lSQl & "  FROM Bomba, Combustivel"
        lSQl = lSQl & " WHERE Bomba.Empresa = " & gEmpresa
        ' The fuel code is the first two characters of the combo text, which
        ' PreencheCboCombustivel builds as code, separator and name.
        lSQl = lSQl & "   AND Bomba.[Tipo de Combustivel] = " & preparaTexto(Mid(cboCombustivel.Text, 1, 2))
        lSQl = lSQl & "   AND Bomba.[Numero da Ilha] = " & Val(cboIlha.Text)
        lSQl = lSQl & "   AND Combustivel.Empresa = " & gEmpresa
        lSQl = lSQl & "   AND Combustivel.Codigo = Bomba.[Tipo de Combustivel]"
        lSQl = lSQl & " ORDER BY Bomba.Codigo"

        Try
            lDs = MovimentoBomba.MontaDS(lSQl)

            lDS2.Tables.Add(lTabela)

            ' Copies the source columns in order and inserts Abertura, Encerrante, Quantidade da
            ' Saida and ValorTotal right after Preco de Venda, all with the price column's data
            ' type, so the grid columns line up with CriaColunasGrid.
            For Valor = 0 To lDs.Tables(0).Columns.Count - 1
                ' Jogando os dados na grade desabilitando as colunas abertura, encerrante, quantidade saida e valor total
                If lDs.Tables(0).Columns(Valor).ColumnName = "Preco de Venda" Then
                    lDS2.Tables(0).Columns.Add(lDs.Tables(0).Columns(Valor).ColumnName, lDs.Tables(0).Columns(Valor).DataType)
                    lDS2.Tables(0).Columns.Add("Abertura", lDs.Tables(0).Columns(Valor).DataType)
                    lDS2.Tables(0).Columns.Add("Encerrante", lDs.Tables(0).Columns(Valor).DataType)
                    lDS2.Tables(0).Columns.Add("Quantidade da Saida", lDs.Tables(0).Columns(Valor).DataType)
                    lDS2.Tables(0).Columns.Add("ValorTotal", lDs.Tables(0).Columns(Valor).DataType)
                Else
                    lDS2.Tables(0).Columns.Add(lDs.Tables(0).Columns(Valor).ColumnName, lDs.Tables(0).Columns(Valor).DataType)
                End If
            Next

            Dim lDr As DataRow
            Dim Valor2 As Short
            Dim lEncerrante As Decimal
            Dim lTable1 As DataTable
            lTable1 = lDs.Tables(0)

            lQtdGrid = lDs.Tables(0).Rows.Count
            If lQtdGrid > 0 Then
                For Valor = 0 To lQtdGrid - 1
                    lDr = lDS2.Tables(0).NewRow

                    For Valor2 = 0 To lTable1.Columns.Count - 1
                        If lTable1.Columns(Valor2).ColumnName = "Preco de Venda" Then
                            lDr.Item(lTable1.Columns(Valor2).ColumnName) = lTable1.Rows(Valor).Item(Valor2)

                            ' Opening reading for this nozzle is its last closing before the typed
                            ' date, period, island and sub-till; closing starts equal, so litres
                            ' and value start at zero.
                            lEncerrante = MovimentoBomba.LocalizarMovimentoBicoAntesDe(gEmpresa, CDate(txtData.Text), Val(cboPeriodo.Text), Val(cboIlha.Text), Val(txtNumeroSubCaixa.Text), lTable1.Rows(Valor).Item("Codigo da Bomba"))

                            lDr.Item("Abertura") = lEncerrante
                            lDr.Item("Encerrante") = lEncerrante
                            lDr.Item("Quantidade da Saida") = 0
                            lDr.Item("ValorTotal") = 0
                        Else
                            lDr.Item(lTable1.Columns(Valor2).ColumnName) = lTable1.Rows(Valor).Item(Valor2)
                        End If
                    Next
                    lDS2.Tables(0).Rows.Add(lDr)
                    ' Accepting after each row leaves all rows unchanged, so the table holds no
                    ' pending additions.
                    lDS2.AcceptChanges()
                Next
            End If
            With dgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                ' Both at once: Mono's DataGrid, given DataSource and then DataMember, empties the table style.
                .SetDataBinding(lDS2, "Table1")

            End With
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaDataGridInclusao!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the grid into the office table in fiscal-printer mode, deleting the held key's office
    ''' rows first for alteration or delete, and inserting the form's rows for include or
    ''' alteration.
    ''' </summary>
    Private Sub AtualizaMovimentoEscritorio()
        Dim Valor As Short
        Dim lInclui As Boolean = False

        If Not lEcf Then Exit Sub

        ' Decided by the last nozzle written through MovimentoBomba. Example for include: office
        ' latest 10/03 period 2 sub-till 999, new 10/03 period 3, so the rows are mirrored.
        If MovimentoBombaEscritorio.LocalizarUltimoMovimentoBico(gEmpresa, MovimentoBomba.CodigoBomba) Then
            ' On include, mirrors when the new date, period and sub-till come after the office's
            ' latest. On alteration or delete, mirrors only when the office's latest record has
            ' the held date, period and sub-till, the old key during an alteration.
            If lOpcao = 1 Then
                ' Incluindo, apenas os movimentos apos o que esta no escritório
                If MovimentoBomba.Data > MovimentoBombaEscritorio.Data _
                    Or (MovimentoBomba.Data = MovimentoBombaEscritorio.Data And MovimentoBomba.Periodo > MovimentoBombaEscritorio.Periodo) _
                    Or (MovimentoBomba.Data = MovimentoBombaEscritorio.Data And MovimentoBomba.Periodo = MovimentoBombaEscritorio.Periodo _
                        And MovimentoBomba.SubCaixa > MovimentoBombaEscritorio.SubCaixa) Then lInclui = True
            Else
                ' Neste caso existe este combustível na data selecionada
                If (MovimentoBombaEscritorio.Data = lData _
                    And MovimentoBombaEscritorio.Periodo = lPeriodo _
                    And MovimentoBombaEscritorio.SubCaixa = lNumeroSubCaixa) Then lInclui = True
            End If
        Else
            ' The nozzle has no office movement at all, so the copy always proceeds.
            lInclui = True
        End If
        If Not lInclui Then Exit Sub

        ' Apagando os movimentos caso a opção é de exclusão ou alteração
        If lOpcao = 2 Or lOpcao = 3 Then
            ' Uses the held key and fuel; a failed delete only shows a message and the insert
            ' still runs.
            If Not MovimentoBombaEscritorio.ExcluirMovimentoCombustivel(gEmpresa, lData, lPeriodo, lIlha, lNumeroSubCaixa, lTipoCombustivel) Then
                MessageBox.Show("Não foi possível excluir MovimentoBombaEscritorio!", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        ' Preparando a inclusão ou alteração dos movimentos
        If lOpcao = 1 Or lOpcao = 2 Then
            Try
                With MovimentoBombaEscritorio
                    ' Same row mapping as AtualizaTabela, reading the form fields and grid columns
                    ' 0, 2, 3, 4, 5 and 7.
                    .Empresa = gEmpresa
                    .Data = txtData.Text
                    .Periodo = Val(cboPeriodo.Text)
                    .NumeroIlha = Val(cboIlha.Text)
                    .SubCaixa = Val(txtNumeroSubCaixa.Text)
                    For Valor = 0 To lQtdGrid - 1
                        .CodigoBomba = CShort(fValidaValor(dgDados.Item(Valor, 0)))
                        ' When the nozzle isn't found, fuel type and cost keep the values from the
                        ' previous row.
                        If Bomba.LocalizarCodigo(gEmpresa, Val(dgDados.Item(Valor, 0))) Then
                            .TipoCombustivel = Bomba.TipoCombustivel
                            .PrecoCusto = Bomba.PrecoCusto
                        End If
                        .PrecoVenda = fValidaValor(dgDados.Item(Valor, 2))
                        ' Readings pass through FormatNumber with two decimals and back through
                        ' CDec, so they are rounded to cents; e.g. 1234.567 becomes 1234.57.
                        .Abertura = CDec(FormatNumber(dgDados.Item(Valor, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        ' Solicitação: Não validar o encerrante, nem a quantidade de saida
                        .Encerrante = CDec(FormatNumber(dgDados.Item(Valor, 4), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        .QuantidadeSaida = (CDec(FormatNumber(dgDados.Item(Valor, 5), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)))
                        .NumeroTanque = CShort(fValidaValor(dgDados.Item(Valor, 7)))
                        ' On a failed insert, companies whose name matches the pattern below also
                        ' have the nozzle's current reading set, and the failure message is always
                        ' shown.
                        If Not .Incluir Then
                            If (gNomeEmpresa Like "*GRANADA*") Then
                                If Not EncerranteAtual.AlterarEncerrante(gEmpresa, MovimentoBombaEscritorio.CodigoBomba, MovimentoBombaEscritorio.Encerrante, 0) Then
                                    MessageBox.Show("Não foi possível alterar o encerrante atual do bico:" & CStr(MovimentoBombaEscritorio.CodigoBomba) & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                End If
                            End If

                            MessageBox.Show("Não foi possível incluir o bico:" & CStr(MovimentoBombaEscritorio.CodigoBomba) & ".", "Registro Existente!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Next
                End With
            Catch
                MessageBox.Show(ErrorToString, "Erro: AtualizaMovimentoEscritorio!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes every grid row as a new record of the working table under the form's key. The result
    ''' is the outcome of the last row's insert, and with no rows it stays False.
    ''' </summary>
    Private Function AtualizaTabela() As Boolean
        Dim Valor As Short
        Dim lRetorno As Boolean = False

        ' Atualizando a tabela MovimentoBomba do cúpom
        Try
            With MovimentoBomba
                .Empresa = gEmpresa
                .Data = txtData.Text
                .Periodo = Val(cboPeriodo.Text)
                .NumeroIlha = Val(cboIlha.Text)
                .SubCaixa = Val(txtNumeroSubCaixa.Text)
                ' Abrindo a tabela de bicos para pegar o tipo de combustivel (pode ter mudado)

                For Valor = 0 To lQtdGrid - 1
                    ' Nozzle code comes from column 0; the Bomba lookup refreshes fuel type and
                    ' cost per row.
                    .CodigoBomba = CShort(fValidaValor(dgDados.Item(Valor, 0)))
                    If Bomba.LocalizarCodigo(gEmpresa, Val(dgDados.Item(Valor, 0))) Then
                        .TipoCombustivel = Bomba.TipoCombustivel
                        .PrecoCusto = Bomba.PrecoCusto
                    End If
                    .PrecoVenda = fValidaValor(dgDados.Item(Valor, 2))
                    .Abertura = CDec(FormatNumber(dgDados.Item(Valor, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    ' Solicitação: Não validar o encerrante, nem a quantidade de saida
                    .Encerrante = CDec(FormatNumber(dgDados.Item(Valor, 4), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    .QuantidadeSaida = (CDec(FormatNumber(dgDados.Item(Valor, 5), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)))
                    ' Column 7 is the tank column as placed by CriaColunasGrid.
                    .NumeroTanque = CShort(fValidaValor(dgDados.Item(Valor, 7)))
                    If .Incluir Then
                        lRetorno = True
                    Else
                        lRetorno = False
                    End If
                Next
            End With
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaTabela!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        AtualizaTabela = lRetorno

    End Function

    ''' <summary>
    ''' Copies the positioned record's key into the held fields and the controls, then sets Alter
    ''' and Delete from the date permission.
    ''' </summary>
    Private Sub AtualizaTela()
        Try
            lData = MovimentoBomba.Data
            lPeriodo = MovimentoBomba.Periodo
            lIlha = MovimentoBomba.NumeroIlha
            lNumeroSubCaixa = MovimentoBomba.SubCaixa

            ' The fuel combo is scanned only when the fuel changed; each step selects an item, and
            ' with no match the last item stays selected.
            If lTipoCombustivel <> MovimentoBomba.TipoCombustivel Then
                Dim Valor As Integer

                lTipoCombustivel = MovimentoBomba.TipoCombustivel
                For Valor = 0 To cboCombustivel.Items.Count - 1
                    cboCombustivel.SelectedIndex = Valor
                    If Mid(cboCombustivel.Text, 1, 2) = lTipoCombustivel Then Exit For
                Next
            End If
            txtData.Text = Format(MovimentoBomba.Data, "dd/MM/yyyy")
            ' Period and island combos hold values 1 to N, so the index is the value minus one;
            ' e.g. period 3 selects index 2.
            cboPeriodo.SelectedIndex = MovimentoBomba.Periodo - 1
            cboIlha.SelectedIndex = MovimentoBomba.NumeroIlha - 1
            ' Sub-till shown with three digits; e.g. 7 becomes 007.
            txtNumeroSubCaixa.Text = Format(MovimentoBomba.SubCaixa, "000")
            chkSubCaixa.Checked = False
            ' 999 stands for no sub-till, so the box is ticked only for values below it.
            If MovimentoBomba.SubCaixa < 999 Then chkSubCaixa.Checked = True

            VerificaLiberacaoDigitacao()

            ' Tratamento de eventuais erros
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaTela!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The grid is locked on every path, errors included; only Alter and New unlock it.
            grbDados.Enabled = False ' Bloqueando a grade (tabela)
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes litres and value for every row that has a price, refreshes the totals and
    ''' restores the cell position.
    ''' </summary>
    Private Sub CalculaColunasGrid()
        Dim Valor As Short
        Dim lRow As Short
        Dim lCell As DataGridCell
        Dim lColumn As Short
        Dim lTotal0 As Decimal
        Dim lTotal1 As Decimal

        ' Row and column are saved first because writing cells below can move the current cell.
        lRow = dgDados.CurrentRowIndex
        lCell = dgDados.CurrentCell
        lColumn = lCell.ColumnNumber

        On Error GoTo ErroCalculo
        lTotal0 = 0
        lTotal1 = 0
        For Valor = 0 To lQtdGrid - 1
            ' Rows without a price are skipped and left out of both totals.
            If Not IsDBNull(dgDados.Item(Valor, 2)) Then
                ' Litres = closing minus opening, value = litres times price; e.g. 1000.00 to
                ' 1120.50 gives 120.50 litres, at 5.1990 that is 626.48.
                dgDados.Item(Valor, 5) = dgDados.Item(Valor, 4) - dgDados.Item(Valor, 3)
                dgDados.Item(Valor, 6) = dgDados.Item(Valor, 5) * dgDados.Item(Valor, 2)

                lTotal0 = lTotal0 + dgDados.Item(Valor, 5)
                lTotal1 = lTotal1 + dgDados.Item(Valor, 6)
            End If
        Next

SaidaCalculaColunasGrid:
        ' From here on errors are ignored, so the labels and the position are restored even after
        ' a calculation error.
        On Error Resume Next
        lblTotalQtd.Text = Format(lTotal0, "n")
        lblTotalValor.Text = Format(lTotal1, "n")
        ' The restored row is capped at the configured number of nozzles.
        If lRow > Configuracao.QuantidadeBico Then
            dgDados.CurrentRowIndex() = Configuracao.QuantidadeBico
        Else
            dgDados.CurrentRowIndex() = lRow
        End If
        ' When the cell was in the litres column the cursor moves to the next row's closing
        ' reading.
        If lColumn = 5 Then
            If lRow < lQtdGrid Then
                dgDados.CurrentCell = New DataGridCell(lRow + 1, 4)
            End If
        End If
        Exit Sub

        ' Tratamento de eventuais erros
ErroCalculo:
        MessageBox.Show(ErrorToString, "Erro no cálculo de colunas!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' After reporting the error control rejoins the exit path so totals and position are still
        ' refreshed.
        GoTo SaidaCalculaColunasGrid

    End Sub

    ''' <summary>
    ''' Builds the grid style for the given table name. The order in which styles are added fixes
    ''' the column positions 0 to 7 that every dgDados.Item call in this form uses.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela
        ' Chave
        Dim txt As New DataGridTextBoxColumn
        With txt
            .MappingName = "Codigo da Bomba"
            .HeaderText = "Bico"
            .Width = 30
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(txt)
        ' Combustível
        txt = New DataGridTextBoxColumn
        With txt
            .MappingName = "NomeCombustivel"
            .HeaderText = "Combustível"
            .Width = 140
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(txt)
        ' Valor
        txt = New DataGridTextBoxColumn
        With txt
            .MappingName = "Preco de Venda"
            .HeaderText = "Vlr.Litro."
            .Width = 50
            .NullText = ""
            .Format = "##,##0.0000"
            .Alignment = HorizontalAlignment.Right
            ' Price is editable when the configuration allows it or the access level is below 5.
            If Configuracao.AlteraPrecoMovimentoBomba Or gNivelAcesso < 5 Then
                .ReadOnly = False
            Else
                .ReadOnly = True
            End If
        End With
        lTableStyle.GridColumnStyles.Add(txt)
        ' Quantidade da válvula de abertura
        txt = New DataGridTextBoxColumn
        With txt
            .MappingName = "Abertura"
            .HeaderText = "Abertura."
            .Width = 80
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            ' Opening reading follows the same rule, with its own configuration flag.
            If Configuracao.AlteraAberturaBomba Or gNivelAcesso < 5 Then
                .ReadOnly = False
            Else
                .ReadOnly = True
            End If
        End With
        lTableStyle.GridColumnStyles.Add(txt)
        ' Encerrante
        txt = New DataGridTextBoxColumn
        With txt
            .MappingName = "Encerrante"
            .HeaderText = "Encerrante."
            .Width = 80
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            ' Closing reading is always editable; litres and value below are read-only since
            ' CalculaColunasGrid derives them.
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(txt)

        txt = New DataGridTextBoxColumn
        With txt
            .MappingName = "Quantidade da Saida"
            .HeaderText = "Qtd.Saída."
            .Width = 80
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(txt)

        txt = New DataGridTextBoxColumn
        With txt
            .MappingName = "ValorTotal"
            .HeaderText = "Valor Total."
            .Width = 80
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(txt)

        ' Tanque
        txt = New DataGridTextBoxColumn
        With txt
            .MappingName = "Numero do Tanque"
            .HeaderText = "Tanque"
            .Width = 50
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(txt)

    End Sub

    ''' <summary>
    ''' Sets a neutral state where only the caller re-enables the buttons it needs.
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
    ''' Removes the till entries posted for the grid's fuels under the held period, island and
    ''' sub-till, finding each by the same text LoopIncluiMovimentoCaixa wrote.
    ''' </summary>
    Private Sub ExcluiMovimentoCaixa()
        Dim Valor0 As Short
        Dim Valor1 As Short
        Dim TpCb(5) As String
        Dim lComplemento As String
        Dim RegistrosAfetados As Integer
        Dim lCombustivel As String

        lCombustivel = "COMBUSTIVEIS" 'Combustível para o(a) qual pretende integrar o caixa (PARA TODOS)

        ' Excluindo a movimentacao de caixa dos combustiveis
        ' Movendo todos Tipos de combustiveis para o vetor TpCb()
        For Valor0 = 0 To 5
            TpCb(Valor0) = ""
        Next
        ' Gathers up to six distinct fuel names from column 1, each taking the first empty or
        ' equal slot; a seventh distinct name finds no slot.
        For Valor0 = 0 To lQtdGrid - 1
            For Valor1 = 0 To 5
                If TpCb(Valor1) = "" Or TpCb(Valor1) = dgDados.Item(Valor0, 1) Then
                    TpCb(Valor1) = dgDados.Item(Valor0, 1)
                    Exit For
                End If
            Next
        Next
        If IntegracaoCaixa.LocalizarNome(gEmpresa, "VENDA DE " & lCombustivel) Then
            For Valor0 = 0 To 5
                If TpCb(Valor0) <> "" Then
                    ' Text is the first 27 characters of the name plus period, island and
                    ' three-digit sub-till, cut to 50; e.g. a name with period 2, island 1,
                    ' sub-till 999 ends " Per:2 Ilha:1 SubCx:999".
                    lComplemento = Mid(TpCb(Valor0), 1, 27)
                    lComplemento = lComplemento & _
                                 " Per:" & lPeriodo & _
                                 " Ilha:" & lIlha & _
                                 " SubCx:" & Format(lNumeroSubCaixa, "000")
                    lComplemento = Mid(lComplemento, 1, 50)

                    ' Searches by company, held date, period, island, the text, the integration's
                    ' credit account and type C.
                    If MovCaixaPista.LocalizarRegistroEspecial(gEmpresa, lData, lPeriodo, lIlha, _
                        lComplemento, IntegracaoCaixa.ContaCredito, "C", "") Then
                        ' The found entry's number is used for the delete and its typing stamp is
                        ' kept for a later repost.
                        RegistrosAfetados = MovCaixaPista.NumeroMovimento
                        lCxDataDigitacao = MovCaixaPista.DataDigitacao
                        lCxHoraDigitacao = MovCaixaPista.HoraDigitacao
                        If Not MovCaixaPista.Excluir(gEmpresa, lData, RegistrosAfetados) Then
                            MessageBox.Show("Não foi excluído o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            Next
        Else
            MessageBox.Show("Não existe a integração=VENDA DE " & lCombustivel & ".", "Registro Inexistente", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Writes the closing audit entry and clears the till globals.
    ''' </summary>
    Private Sub Finaliza()
        Call GravaAuditoria(1, Me.Name, 11, "")
        Call FinalizaProcessoCaixa()
    End Sub

    ''' <summary>
    ''' Writes one audit line for each changed price, opening or closing reading, comparing the
    ''' stored record at the form's key with the grid; nozzles not found at that key are skipped.
    ''' </summary>
    Private Sub GeraLogAlteracao()

        Dim Valor As Short

        Try
            For Valor = 0 To lQtdGrid - 1
                If MovimentoBomba.LocalizarCodigo(gEmpresa, CDate(txtData.Text), Val(cboPeriodo.Text), Val(cboIlha.Text), Val(txtNumeroSubCaixa.Text), CShort(fValidaValor(dgDados.Item(Valor, 0)))) Then
                    ' Preco de venda alterado
                    If MovimentoBomba.PrecoVenda <> fValidaValor(dgDados.Item(Valor, 2)) Then
                        Call GravaAuditoria(1, Me.Name, 10, "Bico:" & Str(dgDados.Item(Valor, 0)) & " - " & _
                         "Preço de Venda Alterado de: " & FormatNumber(MovimentoBomba.PrecoVenda, 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & " Para: " & fValidaValor(dgDados.Item(Valor, 2)))
                    End If
                    ' Abertura alterada
                    If MovimentoBomba.Abertura <> FormatNumber(dgDados.Item(Valor, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) Then
                        Call GravaAuditoria(1, Me.Name, 10, "Bico:" & Str(dgDados.Item(Valor, 0)) & " - " & _
                         "Abertura Alterada de: " & FormatNumber(MovimentoBomba.Abertura, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & " Para: " & FormatNumber(dgDados.Item(Valor, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    End If
                    ' Encerrante alterado
                    If MovimentoBomba.Encerrante <> FormatNumber(dgDados.Item(Valor, 4), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) Then
                        Call GravaAuditoria(1, Me.Name, 10, "Bico:" & Str(dgDados.Item(Valor, 0)) & " - " & _
                         "Encerrante Alterado de: " & FormatNumber(MovimentoBomba.Encerrante, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & " Para: " & FormatNumber(dgDados.Item(Valor, 4), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                    End If
                End If
            Next

            ' Tratamento de eventuais erros
        Catch
            MessageBox.Show(ErrorToString, "Erro: GeraLogAlteração!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Enters include mode and proposes a key, either the till's key or the one after the latest
    ''' record of the selected fuel, then builds blank rows.
    ''' </summary>
    Private Sub Inclui()
        Dim Valor As Integer

        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        ' From the till: its key is used as is, and if that movement already exists the form
        ' closes.
        If lCxPeriodo > 0 Then
            txtData.Text = Format(lCxData, "dd/MM/yyyy")
            cboPeriodo.SelectedIndex = lCxPeriodo - 1
            cboIlha.SelectedIndex = lCxIlha - 1
            txtNumeroSubCaixa.Text = lCxNumeroSubCaixa
            If VerificaExisteCaixa() Then
                'Chamou por CaixaPista, movimento já processado.
                Call FinalizaProcessoCaixa()
                Call btnSair_Click(btnSair, New System.EventArgs())
                Exit Sub
            End If
            dgDados.Focus()
        Else

            ' These locals hide the held key fields inside this block, so proposing a key leaves
            ' the held key unchanged for Cancel.
            Dim lData As Date
            Dim lPeriodo As Short
            Dim lIlha As Short
            Dim lNumeroSubCaixa As Short

            ' Default proposal: today, period 1, island 1, sub-till 999.
            lData = CDate(Format(Now, "dd/MM/yyyy"))
            lPeriodo = 1
            lIlha = 1
            lNumeroSubCaixa = 999


            ' Selects the combo item of the held fuel; with no match the last item stays selected.
            For Valor = 0 To cboCombustivel.Items.Count - 1
                cboCombustivel.SelectedIndex = Valor
                If Mid(cboCombustivel.Text, 1, 2) = lTipoCombustivel Then Exit For
            Next

            If cboCombustivel.SelectedIndex = -1 Then
                If lTipoCombustivel = "" Then
                    cboCombustivel.SelectedIndex = 0
                End If
            End If
            ' After a record with sub-till 999 the island advances, wrapping to 1 and advancing
            ' the period; with one island the period advances. After a numbered sub-till the same
            ' key is proposed with sub-till 999.
            If MovimentoBomba.LocalizarUltimoCombustivel(gEmpresa, Mid(cboCombustivel.Text, 1, 2)) Then
                lData = MovimentoBomba.Data
                lPeriodo = MovimentoBomba.Periodo
                lIlha = MovimentoBomba.NumeroIlha
                lNumeroSubCaixa = MovimentoBomba.SubCaixa
                If MovimentoBomba.SubCaixa = 999 Then
                    If Configuracao.QuantidadeIlha > 1 Then
                        lIlha = lIlha + 1
                        If lIlha > Configuracao.QuantidadeIlha Then
                            lIlha = 1
                            lPeriodo = lPeriodo + 1
                        End If
                    Else
                        lPeriodo = lPeriodo + 1
                    End If
                Else
                    lNumeroSubCaixa = 999
                End If
            End If
            ' Period past the configured count rolls to period 1 of the next day; e.g. 3 periods,
            ' 2 islands, latest 10/03 period 3 island 2 sub-till 999 gives 11/03 period 1 island
            ' 1.
            If lPeriodo > Configuracao.QuantidadePeriodos Then
                lPeriodo = 1
                lData = lData.AddDays(1)
            End If

            txtData.Text = Format(lData, "dd/MM/yyyy")
            cboPeriodo.SelectedIndex = lPeriodo - 1
            cboIlha.SelectedIndex = lIlha - 1
            txtNumeroSubCaixa.Text = lNumeroSubCaixa
        End If
        ' Sub-till starts as 999 with the box unticked and the field locked.
        chkSubCaixa.Checked = False
        txtNumeroSubCaixa.Enabled = False

        AtualizaDataGridInclusao()

    End Sub

    ''' <summary>
    ''' Posts one till entry from the form key and the given amount, accounts and history, returning
    ''' True only when the insert succeeds.
    ''' </summary>
    Function IncluiMovimentoCaixa(ByVal pValor As Decimal, ByVal pContaDebito As String, ByVal pContaCredito As String, ByVal pCodigoHistoricoPadrao As Short, ByVal pComplemento As String) As Boolean
        Dim lRetorno As Boolean

        Try
            lRetorno = False
            With MovCaixaPista
                .Empresa = gEmpresa
                .Data = txtData.Text
                .NumeroMovimento = 1
                .Valor = pValor
                .NumeroDocumento = ""
                .CodigoHistorico = pCodigoHistoricoPadrao
                .Complemento = Mid(pComplemento, 1, 50)
                .NumeroContaDebito = pContaDebito
                .NumeroContaCredito = pContaCredito
                .TipoMovimento = lCxTipoMovimento
                .CodigoUsuario = gUsuario
                .Periodo = Val(cboPeriodo.Text)
                .NumeroIlha = Val(cboIlha.Text)
                ' Tags the entry with its origin and the sub-till text.
                .DadosInterno = "BOMBA|@|" & txtNumeroSubCaixa.Text & "|@|"
                .CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
                ' Include stamps now as the typing time with a zero alteration stamp; alteration
                ' keeps the typing stamp saved by ExcluiMovimentoCaixa and stamps now as the
                ' alteration.
                If lOpcao = 1 Then
                    .DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                    .HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                    .DataAlteracao = CDate("00:00:00")
                    .HoraAlteracao = CDate("00:00:00")
                Else
                    .DataDigitacao = lCxDataDigitacao
                    .HoraDigitacao = lCxHoraDigitacao
                    .DataAlteracao = CDate(Format(Now, "dd/MM/yyyy"))
                    .HoraAlteracao = CDate(Format(Now, "HH:mm:ss"))
                End If
                If .Incluir Then
                    lRetorno = True
                Else
                    MessageBox.Show("Não foi integrado no caixa o valor=" & Format(pValor, "n"), "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End With
        Catch
            MessageBox.Show(ErrorToString, "Erro: Grava Auditoria.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        IncluiMovimentoCaixa = lRetorno
    End Function
    ''' <summary>
    ''' Clears the key fields only; the fuel combo and the grid keep their contents.
    ''' </summary>
    Private Sub LimpaTela()
        txtData.Text = ""
        cboPeriodo.SelectedIndex = -1
        cboPeriodo.Text = ""
        cboIlha.SelectedIndex = -1
        cboIlha.Text = ""
        chkSubCaixa.Checked = False

        txtNumeroSubCaixa.Text = ""
    End Sub

    ''' <summary>
    ''' Totals the grid value by fuel type, with type taken from each nozzle's Bomba record, up to
    ''' six types, and posts one till entry for each type with a positive total.
    ''' </summary>
    Function LoopIncluiMovimentoCaixa() As Boolean
        Dim Valor0 As Short
        Dim Valor1 As Short
        Dim lIncluiu As Boolean
        Dim lCombustivel As String = "COMBUSTIVEIS" 'Combustível para o(a) qual pretende integrar o caixa (PARA TODOS)
        Dim lComplemento As String
        Dim TpCb() As String = New String(5) {}
        Dim DscCb() As String = New String(5) {}
        Dim vlCb() As Decimal = New Decimal(5) {}
        Dim VlTotal As Decimal = 0

        lIncluiu = False
        For Valor0 = 0 To 5
            vlCb(Valor0) = 0
            TpCb(Valor0) = "" 'Tipo combustível continuar
            DscCb(Valor0) = "" 'Tipo combustível a integrar
        Next
        For Valor0 = 0 To lQtdGrid - 1
            If Bomba.LocalizarCodigo(gEmpresa, Val(dgDados.Item(Valor0, 0))) Then
                For Valor1 = 0 To 5
                    If TpCb(Valor1) = "" Or TpCb(Valor1) = Bomba.TipoCombustivel Then
                        TpCb(Valor1) = Bomba.TipoCombustivel 'Tipo combustível
                        DscCb(Valor1) = dgDados.Item(Valor0, 1) 'Nome para integração
                        ' Value is formatted with two decimals and parsed back, so it is rounded
                        ' to cents; e.g. 626.4795 becomes 626.48.
                        vlCb(Valor1) = vlCb(Valor1) + CDbl(Format(dgDados.Item(Valor0, 6), "0000000000.00"))
                        Exit For
                    End If
                Next
            End If
        Next

        ' The result reflects only the last posting attempted.
        For Valor0 = 0 To 5
            VlTotal = VlTotal + vlCb(Valor0)
            If vlCb(Valor0) > 0 Then
                If IntegracaoCaixa.LocalizarNome(gEmpresa, "VENDA DE " & lCombustivel) Then
                    lComplemento = Mid(DscCb(Valor0), 1, 27)
                    lComplemento = lComplemento & _
                                 " Per:" & cboPeriodo.Text & _
                                 " Ilha:" & cboIlha.Text & _
                                 " SubCx:" & Format(Val(txtNumeroSubCaixa.Text), "000")
                    If IncluiMovimentoCaixa(vlCb(Valor0), IntegracaoCaixa.ContaDebito, IntegracaoCaixa.ContaCredito, IntegracaoCaixa.HistoricoPadrao, lComplemento) Then
                        lIncluiu = True
                    Else
                        lIncluiu = False
                    End If
                Else
                    MessageBox.Show("Não existe a integração=VENDA DE " & lCombustivel & ".", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Next
        ' With no sales at all, a single zero entry is still posted under one fuel's name.
        If VlTotal = 0 Then
            ' Faz uma integração pelo menos para auxilio do LMC, 
            ' já que neste dia a bomba não teve movimento

            ' Localizando se existe o combustível gasoleo
            For Valor0 = 0 To 5
                If TpCb(Valor0) = "G " Then Exit For
            Next
            ' When no slot holds type "G " the loop leaves Valor0 at 6, so slot 0 is used instead.
            If Valor0 > 5 Then Valor0 = 0
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "VENDA DE " & lCombustivel) Then
                lComplemento = Mid(DscCb(Valor0), 1, 27)
                lComplemento = lComplemento & _
                             " Per:" & cboPeriodo.Text & _
                             " Ilha:" & cboIlha.Text & _
                             " SubCx:" & Format(Val(txtNumeroSubCaixa.Text), "000")
                If IncluiMovimentoCaixa(0, IntegracaoCaixa.ContaDebito, IntegracaoCaixa.ContaCredito, IntegracaoCaixa.HistoricoPadrao, lComplemento) Then
                    lIncluiu = True
                Else
                    lIncluiu = False
                End If
            Else
                MessageBox.Show("Não existe a integração=VENDA DE " & lCombustivel & ".", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        LoopIncluiMovimentoCaixa = lIncluiu

    End Function

    ''' <summary>
    ''' Fills the fuel combo with "code - name" items sorted by that text, bound to the result table
    ''' named Combustivel, with the code as value.
    ''' </summary>
    Private Sub PreencheCboCombustivel()
        Dim ds As DataSet
        cboCombustivel.Items.Clear()
        lSQl = "SELECT Codigo, Codigo + " & preparaTexto(" - ") & " + Nome AS Nome2 FROM Combustivel"
        lSQl = lSQl & " WHERE Empresa = " & gEmpresa
        lSQl = lSQl & " ORDER BY Nome2"
        ds = Combustivel.MontaDS(lSQl)

        cboCombustivel.DataSource = ds.Tables("Combustivel").DefaultView
        cboCombustivel.DisplayMember = "Nome2"
        cboCombustivel.ValueMember = "Codigo"
    End Sub

    ''' <summary>
    ''' Islands 1 to N from the configuration, so the index is always the island number minus one;
    ''' the combo stays empty when no configuration exists.
    ''' </summary>
    Private Sub PreencheCboIlha()
        Dim Valor As Integer
        cboIlha.Items.Clear()
        If Configuracao.LocalizarCodigo(gEmpresa) Then
            For Valor = 1 To Configuracao.QuantidadeIlha
                cboIlha.Items.Add(New VB6.ListBoxItem(CStr(Valor), Valor))
            Next
        End If


    End Sub

    ''' <summary>
    ''' Periods 1 to N on the same pattern as the islands.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        Dim Valor As Integer
        cboPeriodo.Items.Clear()
        If Configuracao.LocalizarCodigo(gEmpresa) Then
            For Valor = 1 To Configuracao.QuantidadePeriodos
                cboPeriodo.Items.Add(New VB6.ListBoxItem(CStr(Valor), Valor))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Checks fields in order and stops at the first failure, focusing the faulty control; True
    ''' only when every check and the grid check pass.
    ''' </summary>
    Function ValidaCampos() As Boolean
        Dim lReturnValue As Boolean
        Try
            lReturnValue = False

            If cboCombustivel.SelectedIndex = -1 Then
                MessageBox.Show("Escolha um combustível.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboCombustivel.Focus()
            ElseIf Not IsDate(txtData.Text) Then
                MessageBox.Show("Informe a data do movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtData.Focus()
            ElseIf cboPeriodo.SelectedIndex = -1 Then
                MessageBox.Show("Escolha um período.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPeriodo.Focus()
            ElseIf cboIlha.SelectedIndex = -1 Then
                MessageBox.Show("Escolha uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboIlha.Focus()
            ElseIf Not (Val(txtNumeroSubCaixa.Text) > 0) Then
                MessageBox.Show("Informe o número do sub-caixa.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNumeroSubCaixa.Focus()
            ElseIf Not ValidaDadosGrid() Then ' Validando dados do grid
                dgDados.Focus()
            Else
                lReturnValue = True
            End If
        Catch
            MessageBox.Show(ErrorToString, "Erro: ValidaCampos!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ValidaCampos = lReturnValue
    End Function

    ''' <summary>
    ''' Checks rows in order and stops at the first bad one: price present and non-zero to four
    ''' decimals, closing not below opening, litres within the configured limit.
    ''' </summary>
    Private Function ValidaDadosGrid()
        Dim Valor As Short
        Dim lMensagem() As String

        For Valor = 0 To lQtdGrid - 1
            ' Reset to True at the start of each row, so the last row examined decides the result.
            ValidaDadosGrid = True

            If IsDBNull(dgDados.Item(Valor, 2)) Then
                ValidaDadosGrid = False
                dgDados.CurrentCell = New DataGridCell(CInt(Valor), 2)
                MessageBox.Show("Informe o preço de venda do bico " & dgDados.Item(Valor, 0) & ".", "Dados Incorreto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit For
            ElseIf CDbl(FormatNumber(dgDados.Item(Valor, 2), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)) = 0 Then
                ValidaDadosGrid = False
                dgDados.CurrentCell = New DataGridCell(CInt(Valor), 2)
                MessageBox.Show("Informe o preço de venda do bico " & dgDados.Item(Valor, 0) & ".", "Dados Incorreto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit For
            ElseIf (fValidaValor(dgDados.Item(Valor, 4)) < fValidaValor(dgDados.Item(Valor, 3))) Then
                ValidaDadosGrid = False
                dgDados.CurrentCell = New DataGridCell(CInt(Valor), 4)
                MessageBox.Show("O encerrante final do bico " & dgDados.Item(Valor, 0) & " não pode ser menor que " & dgDados.Item(Valor, 3) & ".", "Dados Incorreto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit For
            ElseIf (fValidaValor(dgDados.Item(Valor, 5)) > lQuantidadeMaximaBico) Then
                ValidaDadosGrid = False
                ' Focus goes to the closing reading, since the litres column is read-only.
                dgDados.CurrentCell = New DataGridCell(CInt(Valor), 4)
                ReDim lMensagem(4)
                lMensagem(0) = "Não é permitida venda acima de "
                lMensagem(1) = FormatNumber(lQuantidadeMaximaBico, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                lMensagem(2) = " litros por bico."
                lMensagem(3) = Chr(10)
                lMensagem(4) = "Provavelmente o encerrante está errado."
                MessageBox.Show(lMensagem(0) & lMensagem(1) & lMensagem(2) & lMensagem(3) & lMensagem(4), "Dados Incorreto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' In include mode with a complete key, reports whether a movement for the selected fuel
    ''' already exists there, showing a message when it does.
    ''' </summary>
    Private Function VerificaExisteCaixa() As Boolean
        Dim lExiste As Boolean

        lExiste = False

        If lOpcao = 1 And IsDate(txtData.Text) _
           And cboIlha.SelectedIndex <> -1 _
           And cboPeriodo.SelectedIndex <> -1 _
           And Val(txtNumeroSubCaixa.Text) > 0 Then
            If MovimentoBomba.ExisteMovimentoCombustivel(gEmpresa, CDate(txtData.Text), Val(cboPeriodo.Text), Val(cboIlha.Text), Val(txtNumeroSubCaixa.Text), Mid(cboCombustivel.Text, 1, 2)) Then
                lExiste = True
                MessageBox.Show("Movimento existente!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        VerificaExisteCaixa = lExiste
    End Function

    ''' <summary>
    ''' For access levels above 4 the record's date must lie in the configured inclusive range for
    ''' Alter and Delete to be enabled.
    ''' </summary>
    Private Sub VerificaLiberacaoDigitacao()
        Dim lPodeDigitar As Boolean

        lPodeDigitar = True
        If gNivelAcesso > 4 Then
            If MovimentoBomba.Data < gCfgDataI Or MovimentoBomba.Data > gCfgDataF Then
                lPodeDigitar = False
            End If
        End If

        If lPodeDigitar Then
            btnAlterar.Enabled = True
            btnExcluir.Enabled = True
        Else
            btnAlterar.Enabled = False
            btnExcluir.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checked at save time; levels 4 and below always pass, others need the typed date in the
    ''' configured range.
    ''' </summary>
    Function VerificaLiberacaoDigitacao2() As Boolean
        Dim lLiberado As Boolean = False

        If gNivelAcesso <= 4 Then
            lLiberado = True
        Else


            ' Validando a data do movimento            
            If IsDate(lCxData) Then
                ' The date sent by the till is accepted even when it falls outside the range.
                If CDate(lCxData) = CDate(txtData.Text) Then
                    'Chegou via caixa
                    'Libera a data que veio do caixa
                    lLiberado = True
                    VerificaLiberacaoDigitacao2 = lLiberado
                    Exit Function
                End If
            End If
            If CDate(txtData.Text) < gCfgDataI Or CDate(txtData.Text) > gCfgDataF Then
                MessageBox.Show("A data do movimento deve estar entre " & VB6.Format(gCfgDataI, "dd/mm/yyyy") & " a " & VB6.Format(gCfgDataF, "dd/mm/yyyy") & ".", "Digitação Não Autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtData.Focus()
            Else
                lLiberado = True
            End If
        End If

        VerificaLiberacaoDigitacao2 = lLiberado

    End Function

    ''' <summary>
    ''' Enters alteration mode with the grid unlocked; the held key stays the old key for the delete
    ''' in btnOk_Click.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        Call GravaAuditoria(1, Me.Name, 3, "")

        lOpcao = 2
        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False

        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True ' Desbloqueando a grade (tabela)
        dgDados.Focus()
    End Sub

    ''' <summary>
    ''' Steps back to the previous record of the selected fuel, then stores its closing readings
    ''' when the continuity check is on.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        Dim Valor As Short
        Call GravaAuditoria(1, Me.Name, 13, "")

        If MovimentoBomba.LocalizarAnteriorCombustivel(Mid(cboCombustivel.Text, 1, 2)) Then
            AtualizaTela()
            AtualizaDataGrid()
            If chkVerificaEncerrante.Checked Then
                ' Grid row n goes to slot n minus one.
                For Valor = 1 To lQtdGrid
                    lEncerrante(Valor - 1) = CDec(FormatNumber(dgDados(Valor - 1, 4), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                Next
            End If
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' From the till, cancelling closes the form; otherwise browse mode returns and the held record
    ''' is reloaded.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        Call GravaAuditoria(1, Me.Name, 9, "")
        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

        lOpcao = 0
        LimpaTela()

        If MovimentoBomba.LocalizarDataCombustivel(gEmpresa, lData, lPeriodo, lIlha, lNumeroSubCaixa, lTipoCombustivel) Then
            ' Se houver registros, atualiza a tela
            AtualizaTela()
            ' Carrega os values do grid
            AtualizaDataGrid()
            ' Ativa botões
            AtivaBotoes()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If

    End Sub

	Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        Call GravaAuditoria(1, Me.Name, 4, "")
        If IsDate(txtData.Text) Then
            ' The second button, No, is the default answer.
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Call GravaAuditoria(1, Me.Name, 10, "Data:" & txtData.Text & _
                                                            " Periodo:" & Val(cboPeriodo.Text) & _
                                                            " Ilha:" & Val(cboIlha.Text) & _
                                                            " N.SubCx:" & Val(txtNumeroSubCaixa.Text))
                lOpcao = 3


                ' Deletes by the form fields, which equal the held key in browse mode since
                ' AtualizaTela set both.
                If MovimentoBomba.ExcluirMovimentoCombustivel(gEmpresa, CDate(txtData.Text), Val(cboPeriodo.Text), Val(cboIlha.Text), Val(txtNumeroSubCaixa.Text), Mid(cboCombustivel.Text, 1, 2)) Then

                    ' Caso o usuário não seja "L.M.C.", então exclui o MovimentoBomba e a venda no caixa.
                    If Not (gNomeUsuario = "L.M.C.") Then
                        Call AtualizaMovimentoEscritorio()
                        ' Both helpers read the grid and held key of the deleted record, so they
                        ' run before the screen is reloaded.
                        Call ExcluiMovimentoCaixa()
                    End If

                    LimpaTela()
                    ' Shows the latest remaining record of the same fuel.
                    If MovimentoBomba.LocalizarUltimoCombustivel(gEmpresa, Mid(cboCombustivel.Text, 1, 2)) Then
                        AtualizaTela()
                        AtualizaDataGrid()
                        AtivaBotoes()
                    Else
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                    lOpcao = 0
                Else
                    MessageBox.Show("Registro não excluido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

        ' From the till the form always closes, confirmed or not.
        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Clears the key, proposes a new one with blank rows and unlocks the grid.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click


        Call GravaAuditoria(1, Me.Name, 2, "")
        LimpaTela()
        Inclui()
        grbDados.Enabled = True ' Desbloqueando a grade (tabela)
        txtData.Focus()
    End Sub

    ''' <summary>
    ''' Runs in this order: recalculate, validate, check the date permission, then write. Validation
    ''' reads litres as just recalculated here. The recalculation here runs before
    ''' validation.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        ' Litres are recalculated first so ValidaDadosGrid reads current values.
        Call CalculaColunasGrid()
        If ValidaCampos() Then
            If VerificaLiberacaoDigitacao2() Then
                Try
                    AtivaBotoes()
                    ' The date is re-masked before any record reads it.
                    txtData.Text = fMascaraData(txtData.Text)
                    gString = ""

                    If lOpcao = 1 Then
                        Call GravaAuditoria(1, Me.Name, 10, "Data:" & txtData.Text & _
                                                                    " Periodo:" & Val(cboPeriodo.Text) & _
                                                                    " Ilha:" & Val(cboIlha.Text) & _
                                                                    " N.SubCx:" & Val(txtNumeroSubCaixa.Text))
                        ' AtualizaTabela writes the rows; the office copy and till entries follow
                        ' only if it reports success.
                        If AtualizaTabela() Then

                            ' Caso o usuário não seja "L.M.C.", então inclui o MovimentoBomba e a venda no caixa.
                            If Not (gNomeUsuario = "L.M.C.") Then
                                Call AtualizaMovimentoEscritorio()
                                Call LoopIncluiMovimentoCaixa()
                            End If

                            ' The held key takes the written record's values so the Finally block
                            ' reloads it.
                            lData = MovimentoBomba.Data
                            lPeriodo = MovimentoBomba.Periodo
                            lIlha = MovimentoBomba.NumeroIlha
                            lNumeroSubCaixa = MovimentoBomba.SubCaixa
                            lTipoCombustivel = MovimentoBomba.TipoCombustivel
                        Else
                            MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    ElseIf lOpcao = 2 Then
                        Call GravaAuditoria(1, Me.Name, 10, "De: Data:" & lData & _
                                                                    " Periodo:" & lPeriodo & _
                                                                    " Ilha:" & lIlha & _
                                                                    " N.SubCx:" & lNumeroSubCaixa)
                        Call GravaAuditoria(1, Me.Name, 10, "Para: Data:" & txtData.Text & _
                                                                    " Periodo:" & Val(cboPeriodo.Text) & _
                                                                    " Ilha:" & Val(cboIlha.Text) & _
                                                                    " N.SubCx:" & Val(txtNumeroSubCaixa.Text))

                        ' Gerando Log de alteração
                        Call GeraLogAlteracao()

                        ' The delete uses the held key, so a changed date, period, island or
                        ' sub-till moves the record. The held fuel is passed to this call. The
                        ' caixa entries of the old key are removed before the new rows are posted.
                        If MovimentoBomba.ExcluirMovimentoCombustivel(gEmpresa, lData, lPeriodo, lIlha, lNumeroSubCaixa, lTipoCombustivel) Then
                            If Not (gNomeUsuario = "L.M.C.") Then
                                ' ExcluiMovimentoCaixa uses the held period, island and sub-till,
                                ' so it removes the old key's entries.
                                Call ExcluiMovimentoCaixa()
                            End If
                            If AtualizaTabela() Then
                                ' Caso o usuário não seja "L.M.C.", então inclui o MovimentoBomba e a venda no caixa.
                                If Not (gNomeUsuario = "L.M.C.") Then
                                    Call AtualizaMovimentoEscritorio()
                                    Call LoopIncluiMovimentoCaixa()
                                End If
                                lData = MovimentoBomba.Data
                                lPeriodo = MovimentoBomba.Periodo
                                lIlha = MovimentoBomba.NumeroIlha
                                lNumeroSubCaixa = MovimentoBomba.SubCaixa
                                lTipoCombustivel = MovimentoBomba.TipoCombustivel
                            Else
                                MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        Else
                            MessageBox.Show("Não foi possível excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If

                Catch
                    MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Finally

                    ' Runs on every path, errors included, reloading by the held key and the
                    ' combo's fuel.
                    If MovimentoBomba.LocalizarDataCombustivel(gEmpresa, lData, lPeriodo, lIlha, lNumeroSubCaixa, Mid(cboCombustivel.Text, 1, 2)) Then
                        ' Se houver registros, atualiza a tela
                        AtualizaTela()
                        ' Carrega os values do grid
                        AtualizaDataGrid()
                    Else
                        ' Nao localizou o registro do dia, então limpa a tela
                        LimpaTela()
                        MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    ' From the till the form closes after saving.
                    If lCxPeriodo > 0 Then
                        btnSair_Click(btnSair, New System.EventArgs())
                    End If
                    lOpcao = 0
                    btnNovo.Focus()

                End Try
            End If
        End If

    End Sub

	''' <summary>
	''' Opens the search dialog, which returns the chosen key in gString; an empty gString means
	''' nothing was chosen.
	''' </summary>
	Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click

        Dim frm As ConMovimentoBomba

        frm = New ConMovimentoBomba
        Call GravaAuditoria(1, Me.Name, 5, "")

        frm.ShowDialog()

        If gString.Length > 0 Then ' Verifica se o usuário escolheu um registro

            lData = RetiraGString(1)
            lPeriodo = Val(RetiraGString(2))
            lIlha = Val(RetiraGString(3))
            lNumeroSubCaixa = Val(RetiraGString(4))
            lTipoCombustivel = RetiraGString(5)
            ' Cleared so the selection isn't read again elsewhere.
            gString = ""
            ' Se houver registros, atualiza a tela
            If MovimentoBomba.LocalizarDataCombustivel(gEmpresa, lData, lPeriodo, lIlha, lNumeroSubCaixa, lTipoCombustivel) Then
                AtualizaTela()
                ' Carrega os values do grid
                AtualizaDataGrid()
            Else
                MessageBox.Show("Não foi possível localizar o registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If


        End If

    End Sub

	''' <summary>
	''' Jumps to the first record of the selected fuel.
	''' </summary>
	Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click

        Call GravaAuditoria(1, Me.Name, 12, "")
        If MovimentoBomba.LocalizarPrimeiroCombustivel(gEmpresa, Mid(cboCombustivel.Text, 1, 2)) Then
            AtualizaTela()
            AtualizaDataGrid()
            btnProximo.Focus()
        Else
            LimpaTela()
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Steps to the next record of the selected fuel and, with the check on, compares each row's
    ''' opening with the previous closing and each row's litres with closing minus opening.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        Dim Valor As Short
        Dim lDiferenca As Decimal = 0
        Dim lMensagem As String
        Call GravaAuditoria(1, Me.Name, 14, "")

        If MovimentoBomba.LocalizarProximoCombustivel(Mid(cboCombustivel.Text, 1, 2)) Then
            AtualizaTela()
            AtualizaDataGrid()
            If chkVerificaEncerrante.Checked Then
                For Valor = 1 To lQtdGrid
                    ' Rows are matched by position, so the check assumes the same nozzles in the
                    ' same order; e.g. previous closing 1120.50, opening 1125.00 reports an
                    ' advance of 4.50 litres.
                    If lEncerrante(Valor - 1) <> FormatNumber(dgDados(Valor - 1, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) Then
                        lDiferenca = FormatNumber(dgDados(Valor - 1, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) - lEncerrante(Valor - 1)
                        lMensagem = "O Bico " & dgDados(Valor - 1, 0) & " deu erro na sequência do encerrante." & Chr(13) & Chr(10)
                        If lDiferenca > 0 Then
                            lMensagem = lMensagem & "O Encerrante avançou " & FormatNumber(lDiferenca, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & " litros." & Chr(13) & Chr(10)
                        Else
                            lMensagem = lMensagem & "O Encerrante voltou " & FormatNumber(lDiferenca, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & " litros." & Chr(13) & Chr(10)
                        End If
                        lMensagem = lMensagem & "Encerrante anterior " & FormatNumber(lEncerrante(Valor - 1), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & Chr(13) & Chr(10)
                        lMensagem = lMensagem & "Abertura atual " & FormatNumber(dgDados(Valor - 1, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & Chr(13) & Chr(10)
                        MessageBox.Show(lMensagem, "Erro de Continuidade de Encerrante", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' E.g. closing 1120.50, opening 1000.00 and stored litres 121.00 reports 0.50
                    ' litres too many.
                    If dgDados(Valor - 1, 4) - dgDados(Valor - 1, 3) <> dgDados(Valor - 1, 5) Then
                        lDiferenca = CDec(FormatNumber(dgDados(Valor - 1, 5) - (dgDados(Valor - 1, 4) - dgDados(Valor - 1, 3)), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        lMensagem = "O Bico " & dgDados(Valor - 1, 0) & " deu erro na quantidade de saída." & Chr(13) & Chr(10)
                        If lDiferenca > 0 Then
                            lMensagem = lMensagem & "A quantidade está a maior " & FormatNumber(lDiferenca, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & " litros." & Chr(13) & Chr(10)
                        Else
                            lMensagem = lMensagem & "A quantidade está a menor " & FormatNumber(lDiferenca, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & " litros." & Chr(13) & Chr(10)
                        End If
                        lMensagem = lMensagem & "Quantidade Calculada " & FormatNumber(dgDados(Valor - 1, 4) - dgDados(Valor - 1, 3), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & Chr(13) & Chr(10)
                        lMensagem = lMensagem & "Quantidade Atual " & FormatNumber(dgDados(Valor - 1, 5), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) & Chr(13) & Chr(10)
                        MessageBox.Show(lMensagem, "Erro na quantidade de saída.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' Stores this record's closing readings for the next step.
                    lEncerrante(Valor - 1) = CDec(FormatNumber(dgDados(Valor - 1, 4), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                Next
            End If
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub

	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
		Call Me.Close()
	End Sub

	''' <summary>
	''' Jumps to the latest record of the selected fuel.
	''' </summary>
	Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click


        Call GravaAuditoria(1, Me.Name, 15, "")
        If MovimentoBomba.LocalizarUltimoCombustivel(gEmpresa, Mid(cboCombustivel.Text, 1, 2)) Then
            AtualizaTela()
            AtualizaDataGrid()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

	Private Sub cboCombustivel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCombustivel.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		' Enter moves focus on and is swallowed so the combo doesn't act on it.
		If KeyAscii = 13 Then
			KeyAscii = 0
            If txtData.Enabled Then dgDados.Focus() Else btnUltimo.Focus()
		End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

	Private Sub cboCombustivel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCombustivel.Leave
        ' An empty selection falls back to the first fuel, then that fuel's latest record is
        ' shown.
        If cboCombustivel.SelectedIndex = -1 Then
            cboCombustivel.SelectedIndex = 0
        End If
        If MovimentoBomba.LocalizarUltimoCombustivel(gEmpresa, Mid(cboCombustivel.Text, 1, 2)) Then
            AtualizaTela()
            AtualizaDataGrid()
            AtivaBotoes()
            btnAnterior.Focus()
        End If
    End Sub

    Private Sub cboPeriodo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter skips the island combo when only one island exists.
            If Configuracao.QuantidadeIlha = 1 Then
                chkSubCaixa.Focus()
            Else
                cboIlha.Focus()
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' In include mode a new period rebuilds the blank rows, unless the movement already exists.
    ''' </summary>
    Private Sub cboPeriodo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPeriodo.Leave
        ' Verificando se já não existe o caixa neste período/ilha/Cx
        If lOpcao = 1 AndAlso Not VerificaExisteCaixa() Then AtualizaDataGridInclusao()
    End Sub

    Private Sub cboIlha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIlha.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            chkSubCaixa.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboIlha_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIlha.Leave
        ' Verificando se já não existe o caixa neste período/ilha/Cx
        If lOpcao = 1 AndAlso Not VerificaExisteCaixa() Then AtualizaDataGridInclusao()
    End Sub


    Private Sub txtNumeroSubCaixa_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroSubCaixa.Enter
        ' In include mode the field is emptied on entry for fresh typing.
        If lOpcao = 1 Then
            txtNumeroSubCaixa.Text = ""
        End If
    End Sub

	Private Sub txtNumeroSubCaixa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroSubCaixa.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            dgDados.Focus()
		End If
		' Keys set to 0 by ValidaInteiro are swallowed.
		Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtNumeroSubCaixa_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroSubCaixa.Leave
        ' Only reports a duplicate; the grid isn't rebuilt here.
        Call VerificaExisteCaixa()
    End Sub

    Private Sub txtData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Enter
        ' Shown unmasked while editing, with the first two characters selected.
        txtData.Text = fDesmascaraData(txtData.Text)
        txtData.SelectionStart = 0
        txtData.SelectionLength = 2

    End Sub

    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter skips the period combo when there is one period and the island combo when
            ' there is one island.
            If Configuracao.QuantidadePeriodos = 1 Then
                cboIlha.Focus()
                If Configuracao.QuantidadeIlha = 1 Then
                    chkSubCaixa.Focus()
                End If
            Else
                cboPeriodo.Focus()
            End If
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtData_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Leave
        ' Re-masked on leaving; in include mode the blank rows are then rebuilt for the new date
        ' unless the movement exists.
        txtData.Text = fMascaraData(txtData.Text)
        ' Verificando se já não existe o caixa neste período/ilha/Cx
        If lOpcao = 1 AndAlso Not VerificaExisteCaixa() Then AtualizaDataGridInclusao()
    End Sub

    Private Sub dgDados_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.Enter
        ' Editing starts at the first row's closing reading.
        dgDados.CurrentCell = New DataGridCell(0, 4)
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        If ExecutaCellChanged Then
            ExecutaCellChanged = False
            Call CalculaColunasGrid()
            ' Reaching the position past the last row sends focus to OK and keeps the guard off
            ' until Timer1 fires, so the focus change doesn't recalculate again.
            If dgDados.CurrentCell.RowNumber = lQtdGrid Then
                Timer1.Enabled = True
                btnOk.Focus()
            Else
                ExecutaCellChanged = True
            End If
        End If
    End Sub

	Private Sub chkSubCaixa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkSubCaixa.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
            dgDados.Focus()
		End If
		If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

	Private Sub chkSubCaixa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSubCaixa.Leave
		' Unticked means sub-till 999, ticked starts at 001; the text is only set in include mode.
		If chkSubCaixa.Checked = False Then
            txtNumeroSubCaixa.Enabled = False
            If lOpcao = 1 Then
                txtNumeroSubCaixa.Text = "999"
            End If
            txtNumeroSubCaixa.Focus()
        Else
            txtNumeroSubCaixa.Enabled = True
            If lOpcao = 1 Then
                txtNumeroSubCaixa.Text = "001"
            End If
            dgDados.Focus()
        End If
    End Sub
    Private Sub chkVerificaEncerrante_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVerificaEncerrante.Leave
        Dim Valor As Short
        ' Seeds the continuity slots from the record on screen when the check is switched on.
        If chkVerificaEncerrante.Checked Then
            For Valor = 1 To lQtdGrid
                lEncerrante(Valor - 1) = CDec(FormatNumber(dgDados(Valor - 1, 4), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
            Next
        End If

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Runs once after the last grid row is passed, then rearms the grid's cell-change handler.
        btnOk.Focus()
        Timer1.Enabled = False
        ExecutaCellChanged = True
    End Sub

    Private Sub MovimentoBombaPorComb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
