' Windows Forms screen for settling credit card sales. The user picks a card, a date range by
' emission or due date, and optionally an anticipation date and monthly rate; AtualizaGridInclusao
' lists the matching sales with computed fees, the user checks rows, and BaixaCartaoCredito
' writes, inside one transaction, one financial entry, one receipt entry and a settlement for each
' checked row. Saved settlements are browsed through MovimentoFinanceiro entries tagged
' "REC.CARTAO", shown again by AtualizaTelaBaixa and AtualizaGridBaixa, and then edited (deleted
' and rewritten) or reversed. The form field lOpcao carries the mode between the button handlers,
' and AtualizaTelaBaixa must have filled the keys of the loaded settlement before edit, cancel or
' reversal use them. When the first field of the global string is "Financeiro", AjustaCaixaPista
' reads the request from it, drives the same button handlers, and the form closes after the
' action.
#If CADASTRODLL_LATEBINDING Then
#Else
Imports CadastroDLL
#End If
#If COMUNICADLL_LATEBINDING Then
#Else
Imports ComunicaDLL
#End If
Imports System.Data
Imports OleDb

Public Class MovimentoBaixaCartao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Deactivate and cleared by the next Activated, which then skips its setup. The setup
    ''' in Activated therefore runs only on the first activation, not when the form regains focus
    ''' after a message box or another window.
    ''' </summary>
    Dim lFlagMovimento As Short

	''' <summary>
	''' Mode shared by the handlers: 0 idle, 1 new settlement (btnNovo), 2 edit (btnAlterar).
	''' IncluiMovimentoFinanceiro and BaixaCartaoCredito branch on it, and btnOk and btnCancelar set
	''' it back to 0.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Shared SQL buffer; each query method rebuilds it from scratch before use.
	''' </summary>
	Dim lSQL As String
    Dim lTotal As Decimal

    ''' <summary>
    ''' Keys of the settlement on screen, filled by AtualizaTelaBaixa from the current financial
    ''' entry. Edit, reversal and cancel use them to find and delete what was loaded.
    ''' </summary>
    Dim lNumeroMovimento As Integer
    ''' <summary>
    ''' Number of the receipt entry of the loaded settlement. AtualizaTelaBaixa resets it to 0 and
    ''' sets it only when that entry is found.
    ''' </summary>
    Dim lNumeroMovRec As Short
    Dim lDataBaixa As Date
    Dim lCodigoCartao As Short = 0
    ''' <summary>
    ''' Receipt type used for every receipt entry written, looked up and deleted here.
    ''' </summary>
    Dim lCodigoTipoRecebimento As Short = 1
    Dim lNomeCartao As String


    ''' <summary>
    ''' Reentry guard for CalculaColunasGrid: while it is False, dtgDados_CurrentCellChanged does
    ''' nothing.
    ''' </summary>
    Dim ExecutaCellChanged As Boolean = True

    ''' <summary>
    ''' True when AjustaCaixaPista handled a request from the global string. In that mode the
    ''' anticipation date is fixed to lCxDataBaixa and Ok, Cancelar and Excluir close the form.
    ''' </summary>
    Dim lCxFinanceiro As Boolean = False
    Dim lCxDataBaixa As Date
    Dim lCxNumeroMovimento As Integer
    Dim lCxPortadorFinanceiro As Short = 1
    ''' <summary>
    ''' Financial entry code used to look up the accounts and the standard history. AjustaCaixaPista
    ''' replaces it with field 8 of the request.
    ''' </summary>
    Dim lCxCodigoLancamentoFinanceiro As Short = 4

    ''' <summary>
    ''' Period written to both the financial and the receipt entry, and used again when the receipt
    ''' entry is deleted.
    ''' </summary>
    Dim lCxPeriodo As Short = 1
    ''' <summary>
    ''' Original entry date and time of the loaded settlement. An edit writes them back unchanged
    ''' when it rewrites the financial entry.
    ''' </summary>
    Dim lCxDataDigitacao As Date
    Dim lCxHoraDigitacao As Date


    ''' <summary>
    ''' Rebuilt by CriaColunasGrid each time the grid is loaded, then attached to dtgDados.
    ''' </summary>
    Dim lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Row count of the grid table, set after binding. Every loop over dtgDados uses it as its
    ''' bound, so it must match the bound table.
    ''' </summary>
    Dim lQtdGrid As Short

    ''' <summary>
    ''' Holds the single grid table; the DataSet names that table Table1 when it is added.
    ''' </summary>
    Dim dsDadosGrid As New DataSet

    Public TabelaGenerica
    Dim CartaoCredito As New CadastroDLL.cCartaoCredito
    Dim IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro
    Dim MovimentoCartaoCredito As New CadastroDLL.cMovimentoCartaoCredito
    ''' <summary>
    ''' Acts as a cursor: its properties hold the financial entry last located or written.
    ''' AtualizaTelaBaixa reads them and the audit texts quote them.
    ''' </summary>
    Dim MovimentoFinanceiro As New CadastroDLL.cMovimentoFinanceiro
    Dim MovimentoRecebimento As New CadastroDLL.cMovimentoRecebimento
    Dim PlanoConta As New CadastroDLL.cPlanoConta
    Dim PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro


    Dim conn As OleDbConnection
    Dim cmd As OleDbCommand
    Dim drTabela As OleDbDataReader

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Key presses on the form go to TeclaFuncao, together with the Ok and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf MovimentoBaixaCartao_KeyDown
    End Sub

    Private Sub MovimentoBaixaCartao_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' First-activation setup: the buttons stay off until a settlement is shown or the request
        ' is handled.
        If lFlagMovimento = 0 Then
            lOpcao = 0
            AtivaBotoes(False)

            ' A request in the global string takes precedence. Otherwise the latest "REC.CARTAO"
            ' financial entry is shown; when none exists, only Novo and Sair are enabled.
            If RetiraGString(1) = "Financeiro" Then
                AjustaCaixaPista()
            Else
                If MovimentoFinanceiro.LocalizarUltimoEspecial(gEmpresa, "REC.CARTAO") Then
                    AtualizaTelaBaixa()
                    AtivaBotoes(True)
                    btnNovo.Focus()
                Else
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If
            End If
        Else
            lFlagMovimento = 0
        End If
    End Sub

    Private Sub MovimentoBaixaCartao_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        lFlagMovimento = 1

    End Sub

    Private Sub MovimentoBaixaCartao_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        ' The card list comes from Cartao_Credito sorted by name. SelectedValue is the card code
        ' that the queries, DadosInterno and the receipt entry use.
        cboCartao.DataSource = CartaoCredito.MontaDS("SELECT Codigo, Nome FROM Cartao_Credito ORDER BY Nome").Tables("Cartao_Credito").DefaultView
        cboCartao.DisplayMember = "Nome"
        cboCartao.ValueMember = "Codigo"

        cboCartao.Focus()

	End Sub

    Private Sub AjustaCaixaPista()
        ' This local string hides the form's numeric lOpcao. The mode field itself is set by the
        ' button handler called below.
        Dim lOpcao As String

        Dim lsgpString As String

        ' The request is copied and the global string is cleared; the fields below are read from
        ' the copy.
        lsgpString = gString
        lOpcao = RetiraString(2, lsgpString)

        gString = ""

        ' Field 3 is the settlement date and field 8 the financial entry code; Val turns a
        ' non-numeric field 8 into 0.
        lCxDataBaixa = RetiraString(3, lsgpString)
        lCxCodigoLancamentoFinanceiro = Val(RetiraString(8, lsgpString))

        lDataBaixa = lCxDataBaixa
        lCxFinanceiro = True
        lCxPortadorFinanceiro = gPortadorFinanceiro

        ' The date box is locked in this mode; Inclui writes lCxDataBaixa into it.
        txtDataAntecipacao.Enabled = False

        ' The action word in field 2 picks the handler. Alterar and Excluir first load the
        ' settlement whose number is in field 10, and the handler runs even when that settlement
        ' is not found.
        If lOpcao = "Incluir" Then
            btnNovo_Click(btnNovo, New System.EventArgs())
        ElseIf lOpcao = "Alterar" Then
            lCxNumeroMovimento = CLng(RetiraString(10, lsgpString))
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lCxDataBaixa, lCxNumeroMovimento) Then
                lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
                lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao

                AtualizaTelaBaixa()
            End If
            btnAlterar_Click(btnAlterar, New System.EventArgs())
        ElseIf lOpcao = "Excluir" Then
            lCxNumeroMovimento = CLng(RetiraString(10, lsgpString))
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lCxDataBaixa, lCxNumeroMovimento) Then
                lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
                lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao

                AtualizaTelaBaixa()
            End If
            btnExcluir_Click(btnExcluir, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' True enables the record buttons and the navigation group and hides Ok and Cancelar. False
    ''' disables and hides them but leaves Ok and Cancelar as they were, so callers show those
    ''' themselves.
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
    ''' Loads the company's card sales whose emission or due date (as the radio buttons choose)
    ''' falls in the typed range, into a fresh grid table. The list is limited to the selected card
    ''' when its code is above 0. Every row starts unchecked, and its fees are computed from the
    ''' row's rates and the anticipation fields.
    ''' </summary>
    Private Sub AtualizaGridInclusao()

        Dim dsTemp As New DataSet
        Dim dvTemp As New DataView
        Dim dtColunas As New DataTable
        Dim dtGrid As DataTable
        Dim drLinha As DataRow
        Dim lDiasInterTaxa As Short
        Dim lTaxaIntermediacao As Decimal
        Dim lValorIntermediacao As Decimal
        Dim lValorADM As Decimal

        ' Reset first so that the Finally block sees 0 rows if anything below fails.
        lQtdGrid = 0
        CriaColunasGrid("Table1")

        ' This query is used only for its columns, which give the grid table its names, data types
        ' and the order the grid code indexes by position. Its rows are never copied.
        lSQL = "SELECT TOP 1 Inativo AS Baixa, [Data do Acerto] AS Emissao, [Data do Acerto] AS Vencimento, "
        lSQL = lSQL & "Nome AS Autorizacao, Nome AS NSU, [Preco de Venda] AS Valor, [Preco de Venda] AS TaxaAdm, [Preco de Venda] AS ValorAdm, "
        lSQL = lSQL & "[Preco de Venda] AS TaxaAntecipacao, [Preco de Venda] AS ValorAntecipacao, [Preco de Venda] AS ValorLiquido, "
        lSQL = lSQL & "[Codigo do Grupo] AS NumeroLancamento, Unidade AS Periodo, Unidade AS TipoMovimento, "
        lSQL = lSQL & "[Codigo do Grupo] AS CodigoCartao, [Codigo do Grupo] AS Ilha"
        lSQL = lSQL & "  FROM Produto"
        lSQL = lSQL & " WHERE Codigo = " & 0

        Try
            dsTemp = MovimentoCartaoCredito.MontaDS(lSQL)

            dsDadosGrid = New DataSet
            ' The new unnamed table is named Table1 by the DataSet, which matches CriaColunasGrid
            ' and SetDataBinding.
            dsDadosGrid.Tables.Add(dtColunas)

            For varI As Short = 0 To dsTemp.Tables(0).Columns.Count - 1
                dsDadosGrid.Tables(0).Columns.Add(dsTemp.Tables(0).Columns.Item(varI).ColumnName, dsTemp.Tables(0).Columns.Item(varI).DataType)
            Next

            lSQL = "SELECT [Data de Emissao], Periodo, [Tipo do Movimento], [Numero do Lancamento], [Codigo do Cartao], "
            lSQL = lSQL & "[Data do Vencimento], Valor, [Numero do Cartao], Nome, [Numero do Movimento do Caixa], "
            lSQL = lSQL & "[Taxa Administrativa], [Numero da Ilha], Autorizacao, NSU"
            lSQL = lSQL & "  FROM Movimento_Cartao_Credito"
            lSQL = lSQL & " WHERE Empresa = " & gEmpresa
            If rbtDataEmissao.Checked Then
                ' Both ends are inclusive. The dates are parsed from the text boxes, which
                ' ValidaCampos checks before btnFiltro calls here.
                lSQL = lSQL & "   AND [Data de Emissao] >= " & preparaData(CDate(txtDataInicial.Text))
                lSQL = lSQL & "   AND [Data de Emissao] <= " & preparaData(CDate(txtDataFinal.Text))
            Else
                lSQL = lSQL & "   AND [Data do Vencimento] >= " & preparaData(CDate(txtDataInicial.Text))
                lSQL = lSQL & "   AND [Data do Vencimento] <= " & preparaData(CDate(txtDataFinal.Text))
            End If

            ' A SelectedValue of 0 or less lists every card.
            If cboCartao.SelectedValue > 0 Then
                lSQL += "   AND [Codigo do Cartao] = " & cboCartao.SelectedValue
            End If

            lSQL = lSQL & " ORDER BY [Data de Emissao], [Data do Vencimento], [Numero do Lancamento]"

            dsTemp = MovimentoCartaoCredito.MontaDS(lSQL)

            dtGrid = dsTemp.Tables.Item(0)
            dvTemp = dsTemp.Tables(0).DefaultView

            For varI As Short = 0 To dvTemp.Count - 1
                drLinha = dsDadosGrid.Tables.Item(0).NewRow()

                ' Rows start unchecked, so the totals stay 0 until the user checks rows and
                ' CalculaColunasGrid runs.
                drLinha("Baixa") = False
                drLinha("Emissao") = dvTemp(varI).Item("Data de Emissao")
                drLinha("Vencimento") = dvTemp(varI).Item("Data do Vencimento")
                drLinha("Autorizacao") = dvTemp(varI).Item("Autorizacao")
                drLinha("NSU") = dvTemp(varI).Item("NSU")
                drLinha("Valor") = dvTemp(varI).Item("Valor")
                drLinha("TaxaAdm") = dvTemp(varI).Item("Taxa Administrativa")

                ' Administrative fee, rounded to 2 decimals through the format: a value of 123.45
                ' at 2% gives 2.469, stored as 2.47.
                lValorADM = Format((dvTemp(varI).Item("Valor") * dvTemp(varI).Item("Taxa Administrativa")) / 100, "00000000.00")
                drLinha("ValorAdm") = lValorADM

                ' The anticipation fee applies only when a rate was typed; ValidaCamposAntecipacao
                ' has then checked that the date is valid. The rate is per 30 days, prorated by
                ' the days from the anticipation date to the due date. A rate of 3.00 over 15 days
                ' gives 1.50%, and on 200.00 a fee of 3.00. A due date on or before the
                ' anticipation date gets no fee.
                If txtTaxaAntecipacao.Text.Length > 0 Then
                    lDiasInterTaxa = DateDiff(DateInterval.Day, CDate(txtDataAntecipacao.Text), dvTemp(varI).Item("Data do Vencimento"))
                    If lDiasInterTaxa <= 0 Then
                        lTaxaIntermediacao = 0
                        lValorIntermediacao = 0
                    Else
                        lTaxaIntermediacao = FormatNumber((fValidaValor(txtTaxaAntecipacao.Text) / 30) * lDiasInterTaxa, 2)
                        lValorIntermediacao = FormatNumber((dvTemp(varI).Item("Valor") * lTaxaIntermediacao) / 100, 2)
                    End If
                Else
                    lTaxaIntermediacao = 0
                    lValorIntermediacao = 0
                End If

                drLinha("TaxaAntecipacao") = lTaxaIntermediacao
                drLinha("ValorAntecipacao") = lValorIntermediacao

                ' Net to receive is value minus administrative fee minus anticipation fee: 200.00,
                ' 5.00 and 3.00 give 192.00.
                drLinha("ValorLiquido") = dvTemp(varI).Item("Valor") - lValorADM - lValorIntermediacao
                drLinha("NumeroLancamento") = dvTemp(varI).Item("Numero do Lancamento")
                drLinha("Periodo") = dvTemp(varI).Item("Periodo")
                drLinha("TipoMovimento") = dvTemp(varI).Item("Tipo do Movimento")
                drLinha("CodigoCartao") = dvTemp(varI).Item("Codigo do Cartao")

                drLinha("Ilha") = dvTemp(varI).Item("Numero da Ilha")

                dsDadosGrid.Tables(0).Rows.Add(drLinha)
                ' Accepting after each add leaves every row unchanged, so the DataSet carries no
                ' pending changes.
                dsDadosGrid.AcceptChanges()
            Next

            With dtgDados
                .TableStyles.Clear()
                ' The style built by CriaColunasGrid replaces the previous one; its MappingName
                ' Table1 ties it to the bound table.
                .TableStyles.Add(lTableStyle)

                .SetDataBinding(dsDadosGrid, "Table1")

                lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
            End With

        Catch
            System.Windows.Forms.MessageBox.Show(ErrorToString(), "Erro: AtualizaGridInclusao!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        Finally
            ' The totals are zeroed after success and failure alike, and btnOk is enabled only
            ' when rows were loaded.
            lblTotalQtd.Text = FormatNumber(0, 0)
            lblTotalBruto.Text = FormatNumber(0, 2)
            txtTotalAdm.Text = FormatNumber(0, 2)
            txtTotalAntecipacao.Text = FormatNumber(0, 2)
            lblTotalLiquido.Text = FormatNumber(0, 2)

            If lQtdGrid > 0 Then
                btnOk.Enabled = True
                dtgDados.Focus()
            Else
                btnSair.Focus()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Loads the card sales already linked to one settlement (date, card, financial movement
    ''' number) from Baixa_Cartao_Credito. It uses the same schema as AtualizaGridInclusao and shows
    ''' the fees stored for each row.
    ''' </summary>
    Private Sub AtualizaGridBaixa(ByVal pDataBaixa As Date, ByVal pCodigoCartao As Short, ByVal pNumeroMovimento As Integer)

        Dim dsTemp As New DataSet
        Dim dvTemp As New DataView
        Dim dtColunas As New DataTable
        Dim dtGrid As DataTable
        Dim drLinha As DataRow
        Dim lDiasInterTaxa As Short
        Dim lTaxaIntermediacao As Decimal
        Dim lValorIntermediacao As Decimal
        Dim lValorADM As Decimal

        ' Same template and grid layout as AtualizaGridInclusao; the source table, the filter and
        ' the use of stored fees differ.
        lQtdGrid = 0
        CriaColunasGrid("Table1")

        lSQL = "SELECT TOP 1 Inativo AS Baixa, [Data do Acerto] AS Emissao, [Data do Acerto] AS Vencimento, "
        lSQL = lSQL & "Nome AS Autorizacao, Nome AS NSU, [Preco de Venda] AS Valor, [Preco de Venda] AS TaxaAdm, [Preco de Venda] AS ValorAdm, "
        lSQL = lSQL & "[Preco de Venda] AS TaxaAntecipacao, [Preco de Venda] AS ValorAntecipacao, [Preco de Venda] AS ValorLiquido, "
        lSQL = lSQL & "[Codigo do Grupo] AS NumeroLancamento, Unidade AS Periodo, Unidade AS TipoMovimento, "
        lSQL = lSQL & "[Codigo do Grupo] AS CodigoCartao, [Codigo do Grupo] AS Ilha"
        lSQL = lSQL & "  FROM Produto"
        lSQL = lSQL & " WHERE Codigo = " & 0

        Try
            dsTemp = MovimentoCartaoCredito.MontaDS(lSQL)

            dsDadosGrid = New DataSet
            dsDadosGrid.Tables.Add(dtColunas)

            For varI As Short = 0 To dsTemp.Tables(0).Columns.Count - 1
                dsDadosGrid.Tables(0).Columns.Add(dsTemp.Tables(0).Columns.Item(varI).ColumnName, dsTemp.Tables(0).Columns.Item(varI).DataType)
            Next

            lSQL = "SELECT [Data de Emissao], Periodo, [Tipo do Movimento], [Numero do Lancamento], [Codigo do Cartao], "
            lSQL = lSQL & "[Data do Vencimento], Valor, [Numero do Cartao], Nome, [Numero do Movimento do Caixa], "
            lSQL = lSQL & "[Taxa Administrativa], [Numero da Ilha], Autorizacao, NSU, [Valor Administrativo], [Taxa da Antecipacao], [Valor da Antecipacao]"
            lSQL = lSQL & "  FROM Baixa_Cartao_Credito"
            lSQL = lSQL & " WHERE Empresa = " & gEmpresa
            ' The filter uses the three keys that AtualizaTelaBaixa reads from the financial
            ' entry: settlement date, card and financial movement number.
            lSQL = lSQL & "   AND [Data da Baixa] = " & preparaData(pDataBaixa)
            lSQL = lSQL & "   AND [Codigo do Cartao] = " & pCodigoCartao
            lSQL = lSQL & "   AND [Numero do Movimento do Caixa Baixa] = " & pNumeroMovimento

            lSQL = lSQL & " ORDER BY [Data de Emissao], [Data do Vencimento], [Numero do Lancamento]"

            dsTemp = MovimentoCartaoCredito.MontaDS(lSQL)

            dtGrid = dsTemp.Tables.Item(0)
            dvTemp = dsTemp.Tables(0).DefaultView

            For varI As Short = 0 To dvTemp.Count - 1
                drLinha = dsDadosGrid.Tables.Item(0).NewRow()

                ' Rows already settled start checked, so CalculaColunasGrid counts them all and an
                ' edit keeps them unless the user unchecks them.
                drLinha("Baixa") = True
                drLinha("Emissao") = dvTemp(varI).Item("Data de Emissao")
                drLinha("Vencimento") = dvTemp(varI).Item("Data do Vencimento")
                drLinha("Autorizacao") = dvTemp(varI).Item("Autorizacao")
                drLinha("NSU") = dvTemp(varI).Item("NSU")
                drLinha("Valor") = dvTemp(varI).Item("Valor")
                drLinha("TaxaAdm") = dvTemp(varI).Item("Taxa Administrativa")

                lValorADM = Format((dvTemp(varI).Item("Valor") * dvTemp(varI).Item("Taxa Administrativa")) / 100, "00000000.00")
                ' The amount the settlement stored, which may have been typed over the computed one.
                If Not IsDBNull(dvTemp(varI).Item("Valor Administrativo")) Then lValorADM = dvTemp(varI).Item("Valor Administrativo")
                drLinha("ValorAdm") = lValorADM

                ' The anticipation rate and fee the settlement stored for the row, so an edit writes
                ' them back unchanged. A row with none stored gets them from the rate box, which
                ' AtualizaTelaBaixa sets to "0".
                If Not IsDBNull(dvTemp(varI).Item("Valor da Antecipacao")) Then
                    lTaxaIntermediacao = IIf(IsDBNull(dvTemp(varI).Item("Taxa da Antecipacao")), 0, dvTemp(varI).Item("Taxa da Antecipacao"))
                    lValorIntermediacao = dvTemp(varI).Item("Valor da Antecipacao")
                ElseIf txtTaxaAntecipacao.Text.Length > 0 Then
                    lDiasInterTaxa = DateDiff(DateInterval.Day, CDate(txtDataAntecipacao.Text), dvTemp(varI).Item("Data do Vencimento"))
                    If lDiasInterTaxa <= 0 Then
                        lTaxaIntermediacao = 0
                        lValorIntermediacao = 0
                    Else
                        lTaxaIntermediacao = FormatNumber((fValidaValor(txtTaxaAntecipacao.Text) / 30) * lDiasInterTaxa, 2)
                        lValorIntermediacao = FormatNumber((dvTemp(varI).Item("Valor") * lTaxaIntermediacao) / 100, 2)
                    End If
                Else
                    lTaxaIntermediacao = 0
                    lValorIntermediacao = 0
                End If

                drLinha("TaxaAntecipacao") = lTaxaIntermediacao
                drLinha("ValorAntecipacao") = lValorIntermediacao

                ' The net uses the stored fees where they exist, so it matches what was settled.
                drLinha("ValorLiquido") = dvTemp(varI).Item("Valor") - lValorADM - lValorIntermediacao
                drLinha("NumeroLancamento") = dvTemp(varI).Item("Numero do Lancamento")
                drLinha("Periodo") = dvTemp(varI).Item("Periodo")
                drLinha("TipoMovimento") = dvTemp(varI).Item("Tipo do Movimento")
                drLinha("CodigoCartao") = dvTemp(varI).Item("Codigo do Cartao")

                drLinha("Ilha") = dvTemp(varI).Item("Numero da Ilha")

                dsDadosGrid.Tables(0).Rows.Add(drLinha)
                dsDadosGrid.AcceptChanges()
            Next

            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)

                .SetDataBinding(dsDadosGrid, "Table1")

                lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
            End With

        Catch
            System.Windows.Forms.MessageBox.Show(ErrorToString(), "Erro: AtualizaGridInclusao!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        Finally
            lblTotalQtd.Text = FormatNumber(0, 0)
            lblTotalBruto.Text = FormatNumber(0, 2)
            txtTotalAdm.Text = FormatNumber(0, 2)
            txtTotalAntecipacao.Text = FormatNumber(0, 2)
            lblTotalLiquido.Text = FormatNumber(0, 2)

            If lQtdGrid > 0 Then
                btnOk.Enabled = True
                dtgDados.Focus()
            Else
                btnSair.Focus()
            End If

        End Try

    End Sub

    Private Sub AtualizaTelaBaixa()
        ' Field 2 of DadosInterno is the card code that IncluiMovimentoFinanceiro writes after the
        ' "REC.CARTAO" tag.
        lCodigoCartao = Val(RetiraString(2, MovimentoFinanceiro.DadosInterno))

        lNumeroMovimento = MovimentoFinanceiro.NumeroMovimento
        lDataBaixa = MovimentoFinanceiro.Data
        lCxDataDigitacao = MovimentoFinanceiro.DataDigitacao
        lCxHoraDigitacao = MovimentoFinanceiro.HoraDigitacao
        lNumeroMovRec = 0

        ' Setting the radio buttons can fire CalculaDatas through CheckedChanged, so the range is
        ' written into the date boxes only after them.
        cboCartao.SelectedValue = lCodigoCartao

        txtDataAntecipacao.Text = fMascaraData(MovimentoFinanceiro.Data)

        ' Complemento holds the history built by IncluiMovimentoFinanceiro: an 11-character
        ' "EMISSAO    " or "VENCIMENTO " prefix, then the initial date at position 12, " A ", and
        ' the final date at position 25, each date 10 characters long.
        If Mid(MovimentoFinanceiro.Complemento, 1, 1) = "E" Then
            rbtDataEmissao.Checked = True
        Else
            rbtDataVencimento.Checked = True
        End If

        txtDataInicial.Text = Mid(MovimentoFinanceiro.Complemento, 12, 10)
        txtDataFinal.Text = Mid(MovimentoFinanceiro.Complemento, 25, 10)

        ' The monthly rate is not stored; the grid rows show the anticipation each row was
        ' charged, and the stored anticipation total comes from the receipt entry further down.
        txtTaxaAntecipacao.Text = "0"

        ' The grid loads with every row checked, so CalculaColunasGrid then fills the totals from
        ' the stored fees of the rows.
        AtualizaGridBaixa(lDataBaixa, lCodigoCartao, lNumeroMovimento)

        CalculaColunasGrid()

        ' The stored financial value is the net. When it differs from the gross, the difference is
        ' shown as the administrative total until the receipt entry below supplies the stored
        ' totals.
        lblTotalLiquido.Text = FormatNumber(MovimentoFinanceiro.Valor, 2)
        If fValidaValor(lblTotalBruto.Text) <> MovimentoFinanceiro.Valor Then
            txtTotalAdm.Text = FormatNumber(fValidaValor(lblTotalBruto.Text) - MovimentoFinanceiro.Valor, 2)
        End If

        ' The receipt entry is found by date, period, type and this financial number. Its number
        ' is kept for edit and reversal, which delete it; if the entry is missing, lNumeroMovRec
        ' stays 0.
        If MovimentoRecebimento.LocalizarRegistroEspecial(gEmpresa, lDataBaixa, MovimentoFinanceiro.Periodo, lCodigoTipoRecebimento, lNumeroMovimento) Then
            lNumeroMovRec = MovimentoRecebimento.NumeroMovimento

            txtTotalAdm.Text = FormatNumber(MovimentoRecebimento.ValorADM, 2)
            txtTotalAntecipacao.Text = FormatNumber(MovimentoRecebimento.ValorAntecipacao, 2)

            lblTotalLiquido.Text = FormatNumber(MovimentoRecebimento.ValorRecebido, 2)
        Else
            MessageBox.Show("Não foi possível localizar registro de recebimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub BaixaCartaoCredito()

        ' Everything below is written in one transaction, undone in Finally unless it was all
        ' written: a failure leaves the old settlement, entries and rows as they were.
        Dim lConfirmada As Boolean = False
        Conectar.IniciaTransacao()

        Try
            Dim varI As Short

            ' Editing (lOpcao 2) replaces the settlement. The old financial entry, receipt entry
            ' and card settlements are removed first, then everything is written again. A failure
            ' here is reported and no new entries are written.
            If lOpcao = 2 Then
                ' The "De:" audit records the settlement being replaced, quoting the
                ' MovimentoFinanceiro fields still loaded by AtualizaTelaBaixa.
                GravaAuditoria(1, Me.Name, 10, "De: Cartao:" & lCodigoCartao & " " & MovimentoFinanceiro.NumeroDocumento & " " & MovimentoFinanceiro.Complemento)

                If MovimentoFinanceiro.Excluir(gEmpresa, lDataBaixa, lNumeroMovimento) Then
                    If MovimentoRecebimento.Excluir(gEmpresa, lDataBaixa, lCxPeriodo, lCodigoTipoRecebimento, lNumeroMovRec) Then
                        If EstornaBaixa(lDataBaixa, lCodigoCartao, lNumeroMovimento) Then
                        Else
                            MessageBox.Show("Não foi possível estornar as baixas de cartão!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Não foi possível excluir o registro de recebimento!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir o registro financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' The financial entry is written first because the receipt entry and each row's
            ' settlement take its NumeroMovimento as it stands after Incluir.
            If IncluiMovimentoFinanceiro() Then
                If IncluiMovimentoRecebimento() Then
                    GravaAuditoria(1, Me.Name, 10, "Cartao:" & cboCartao.SelectedValue & " " & MovimentoFinanceiro.NumeroDocumento & " " & MovimentoFinanceiro.Complemento)

                    ' Only checked rows are settled. Cells are read by position: 1 emission, 12
                    ' period and 11 entry number identify the sale, and 6 to 9 carry the
                    ' administrative rate and value and the anticipation rate and value.
                    For varI = 0 To lQtdGrid - 1
                        If dtgDados.Item(varI, 0) = True Then
                            If MovimentoCartaoCredito.LocalizarCodigo(gEmpresa, dtgDados.Item(varI, 1), dtgDados.Item(varI, 12), dtgDados.Item(varI, 11)) Then
                                If MovimentoCartaoCredito.BaixaRegistroCartao(gEmpresa, dtgDados.Item(varI, 1), dtgDados.Item(varI, 12), dtgDados.Item(varI, 11), CDate(txtDataAntecipacao.Text), dtgDados.Item(varI, 6), dtgDados.Item(varI, 7), dtgDados.Item(varI, 8), dtgDados.Item(varI, 9), MovimentoFinanceiro.NumeroMovimento) Then
                                Else
                                    MessageBox.Show("Não foi possível baixar o registro de cartão.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    ' Leaving here undoes the financial and receipt entries and the
                                    ' rows already settled (Finally).
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Movimento de Cartão de Crédito inexistente!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If
                        End If
                    Next


                Else
                    MessageBox.Show("Não foi possível incluir o movimento de recebimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Else
                MessageBox.Show("Não foi possível incluir o movimento financeiro.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Conectar.ConfirmaTransacao()
            lConfirmada = True
            ' The screen now shows the settlement just written, so Estorna, Alterar and Cancelar act
            ' on it and not on the one shown before.
            AtualizaTelaBaixa()

            MessageBox.Show("Baixa de cartão de crédito concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch
            ' A failure before the commit leaves lConfirmada False, so Finally rolls back; an
            ' error raised by the refresh after the commit keeps the written data.
            CriaLogSGP(Me.GetType.Name & ":BaixaCartaoCredito - Erro inesperado", Err.Description, "")
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not lConfirmada Then Conectar.DesfazTransacao()
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes each checked row's net from its value and fee cells and sums the checked rows
    ''' into the total boxes; rows whose anticipation rate cell is null are skipped. Editing a rate
    ''' cell does not change the matching value cell here; only the net follows the value cells.
    ''' </summary>
    Private Sub CalculaColunasGrid()
        Dim varI As Short

        Dim lQtd As Decimal = 0
        Dim lVlrBruto As Decimal = 0
        Dim lVlrAdm As Decimal = 0
        Dim lVlrIntermediacao As Decimal = 0
        Dim lVlrLiquido As Decimal = 0

        Try
            ' Cleared so that any CurrentCellChanged raised while the grid is written does not
            ' re-enter this method; Finally restores it.
            ExecutaCellChanged = False

            For varI = 0 To lQtdGrid - 1
                If dtgDados.Item(varI, 0) = True Then
                    If Not IsDBNull(dtgDados.Item(varI, 8)) Then ' Verificando se não é uma linha sem contéudo (controle de incl.)
                        ' The net is written back only when it differs: value 200.00,
                        ' administrative 5.00 and anticipation 3.00 give 192.00.
                        If dtgDados.Item(varI, 10) <> (dtgDados.Item(varI, 5) - dtgDados.Item(varI, 7) - dtgDados.Item(varI, 9)) Then
                            dtgDados.Item(varI, 10) = (dtgDados.Item(varI, 5) - dtgDados.Item(varI, 7) - dtgDados.Item(varI, 9))
                        End If
                        lQtd = lQtd + 1
                        lVlrBruto = lVlrBruto + dtgDados.Item(varI, 5)
                        lVlrAdm = lVlrAdm + dtgDados.Item(varI, 7)
                        lVlrIntermediacao = lVlrIntermediacao + dtgDados.Item(varI, 9)
                        lVlrLiquido = lVlrLiquido + dtgDados.Item(varI, 10)
                    End If
                End If
            Next

            ' These sums overwrite any totals typed in txtTotalAdm or txtTotalAntecipacao.
            lblTotalQtd.Text = FormatNumber(lQtd, 0, , , TriState.False)
            lblTotalBruto.Text = FormatNumber(lVlrBruto, 2)
            txtTotalAdm.Text = FormatNumber(lVlrAdm, 2)
            txtTotalAntecipacao.Text = FormatNumber(lVlrIntermediacao, 2)
            lblTotalLiquido.Text = FormatNumber(lVlrLiquido, 2)

        Catch
            System.Windows.Forms.MessageBox.Show(ErrorToString(), "Erro no cálculo de colunas!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        Finally

            ' Restored even after an error; otherwise the grid would stop recomputing totals.
            ExecutaCellChanged = True

        End Try

    End Sub

    ''' <summary>
    ''' Resets the range to today, then replaces the initial date with the first date that
    ''' LocalizarPrimeiraData finds for the card, by emission or due date as the radio buttons
    ''' choose. It runs when the card box loses focus and on either radio change, so it overwrites
    ''' typed dates.
    ''' </summary>
    Private Sub CalculaDatas()

        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

        txtDataInicial.Text = MovimentoCartaoCredito.LocalizarPrimeiraData(gEmpresa, cboCartao.SelectedValue, rbtDataEmissao.Checked)

    End Sub

    ''' <summary>
    ''' Builds the grid style in the same column order as the grid table. The code reads cells by
    ''' index (0 check, 5 value, 6 to 9 fees, 10 net, 11 entry number, 12 period), so reordering the
    ''' columns breaks those reads.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        Dim varColunaGrid As DataGridBoolColumn

        Dim vW As DataGridTextBoxColumn


        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        varColunaGrid = New DataGridBoolColumn
        With varColunaGrid
            .MappingName = "Baixa"
            .HeaderText = "Baixar"
            .Width = 40
            .NullText = ""
            .ReadOnly = False
            ' A null check cell displays as unchecked.
            .NullValue = .FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(varColunaGrid)


        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "Emissao"
            .HeaderText = "Dt.Emissão"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "Vencimento"
            .HeaderText = "Dt.Venc."
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "Autorizacao"
            .HeaderText = "Autorização"
            .Width = 70
            .NullText = ""
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "NSU"
            .HeaderText = "NSU"
            .Width = 70
            .NullText = ""
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "Valor"
            .HeaderText = "Valor"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "TaxaAdm"
            .HeaderText = "Taxa ADM"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            ' The check column and the fee cells 6 to 9 are the only editable ones;
            ' CalculaColunasGrid keeps the net in column 10.
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "ValorAdm"
            .HeaderText = "Valor ADM"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "TaxaAntecipacao"
            .HeaderText = "Taxa Ant."
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "ValorAntecipacao"
            .HeaderText = "Vlr Antecip."
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "ValorLiquido"
            .HeaderText = "Vlr Receber"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = System.Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "NumeroLancamento"
            .HeaderText = "N.Lanc."
            .Width = 50
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "Periodo"
            .HeaderText = "Per."
            .Width = 50
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "TipoMovimento"
            .HeaderText = "T.Mov."
            .Width = 50
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "CodigoCartao"
            .HeaderText = "Cod.Cartão"
            .Width = 50
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

        vW = New DataGridTextBoxColumn
        With vW
            .MappingName = "Ilha"
            .HeaderText = "Ílha"
            .Width = 50
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(vW)

    End Sub

    ''' <summary>
    ''' Reverses, one row at a time through EstornaRegistroCartao, each card sale settled under one
    ''' settlement, found in Baixa_Cartao_Credito by date, card and financial movement number. With
    ''' no matching rows it returns False, so edit and reversal stop with an error.
    ''' </summary>
    Private Function EstornaBaixa(ByVal pDataBaixa As Date, ByVal pCodigoCartao As Short, ByVal pNumeroMovimento As Integer) As Boolean

        Dim dsTemp As New DataSet
        Dim dvTemp As New DataView
        Dim varI As Integer
        Dim varOK As Boolean = False

        lSQL = "SELECT [Data de Emissao], Periodo, [Numero do Lancamento]"
        lSQL = lSQL & "  FROM Baixa_Cartao_Credito"
        lSQL = lSQL & " WHERE Empresa = " & gEmpresa
        lSQL = lSQL & "   AND [Data da Baixa] = " & preparaData(pDataBaixa)
        lSQL = lSQL & "   AND [Codigo do Cartao] = " & pCodigoCartao
        lSQL = lSQL & "   AND [Numero do Movimento do Caixa Baixa] = " & pNumeroMovimento

        lSQL = lSQL & " ORDER BY [Data de Emissao], Periodo, [Numero do Lancamento]"

        dsTemp = MovimentoFinanceiro.MontaDS(lSQL)
        dvTemp = dsTemp.Tables(0).DefaultView

        For varI = 0 To dvTemp.Count - 1
            varOK = False
            If MovimentoCartaoCredito.EstornaRegistroCartao(gEmpresa, dvTemp(varI).Item("Data de Emissao"), dvTemp(varI).Item("Periodo"), dvTemp(varI).Item("Numero do Lancamento")) Then
                varOK = True
            Else
                ' A failing row is reported, and the loop goes on to the next one.
                MessageBox.Show("Não foi possível estornar o Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Next

        dsTemp = Nothing
        dvTemp = Nothing

        Return varOK

    End Function

    ''' <summary>
    ''' Clears the screen for a new settlement and shows Ok and Cancelar. In request mode the
    ''' anticipation date is fixed to lCxDataBaixa.
    ''' </summary>
    Private Sub Inclui()
        grbDados.Enabled = True

        LimpaTela()

        AtivaBotoes(False)
        btnNovo.Enabled = False

        btnOk.Visible = True
        btnCancelar.Visible = True

        cboCartao.Focus()

        If lCxFinanceiro Then
            txtDataAntecipacao.Text = fMascaraData(lCxDataBaixa)
            cboCartao.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Fills MovimentoFinanceiro from the screen and writes it. Returns False without writing
    ''' anything when the entry code lCxCodigoLancamentoFinanceiro is not found.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiro() As Boolean

        Dim lOK As Boolean = False

        Dim lLancamentoFinanceiroDebito As String
        Dim lLancamentoFinanceiroCredito As String

        Dim lHistorico As String

        ' AtualizaTelaBaixa parses this history by position, so the prefixes must stay 11
        ' characters long and the dates 10.
        If rbtDataEmissao.Checked Then
            lHistorico = "EMISSAO    "
        Else
            lHistorico = "VENCIMENTO "
        End If

        lHistorico = lHistorico & txtDataInicial.Text & " A " & txtDataFinal.Text

        ' The accounts default to the financial entry's debit and credit. The debit is replaced by
        ' PortadorFinanceiro's NumeroContaContabil when that record is found. The credit is
        ' replaced by the account of the integration named "BAIXA CARTAO " plus the card name,
        ' when that account exists in the chart.
        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lLancamentoFinanceiroDebito = LancamentoFinanceiro.ContaDebito
            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lLancamentoFinanceiroDebito = PortadorFinanceiro.NumeroContaContabil
            End If
            lLancamentoFinanceiroCredito = LancamentoFinanceiro.ContaCredito
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "BAIXA CARTAO " & cboCartao.Text) Then
                If PlanoConta.LocalizarCodigo(gEmpresa, IntegracaoCaixa.ContaCredito) Then
                    lLancamentoFinanceiroCredito = PlanoConta.Codigo
                Else
                    ' A missing chart account is reported, but the entry is still written with the
                    ' default credit account.
                    MessageBox.Show("Conta inexistente no plano de conta!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If


            MovimentoFinanceiro.Empresa = gEmpresa
            MovimentoFinanceiro.Data = CDate(txtDataAntecipacao.Text)
            MovimentoFinanceiro.NumeroMovimento = 1
            ' The value is the net total and the document text is the row count, for example
            ' "QTD:3" for three checked rows.
            MovimentoFinanceiro.Valor = fValidaValor(lblTotalLiquido.Text)
            MovimentoFinanceiro.NumeroDocumento = "QTD:" & CDbl(Val(lblTotalQtd.Text))
            MovimentoFinanceiro.CodigoHistorico = LancamentoFinanceiro.HistoricoPadrao
            MovimentoFinanceiro.Complemento = lHistorico
            MovimentoFinanceiro.NumeroContaDebito = lLancamentoFinanceiroDebito
            MovimentoFinanceiro.NumeroContaCredito = lLancamentoFinanceiroCredito
            MovimentoFinanceiro.CodigoPortador = lCxPortadorFinanceiro
            MovimentoFinanceiro.CodigoUsuario = gUsuario
            MovimentoFinanceiro.Periodo = lCxPeriodo
            ' The navigation and LocalizarUltimoEspecial search for this "REC.CARTAO" tag; the
            ' card code follows it.
            MovimentoFinanceiro.DadosInterno = "REC.CARTAO|@|" & cboCartao.SelectedValue & "|@|"
            MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
            ' A new settlement stamps the current time as its entry time. An edit keeps the
            ' original entry time from lCxDataDigitacao and lCxHoraDigitacao and stamps the
            ' current time as its change time.
            If lOpcao = 1 Then
                MovimentoFinanceiro.DataDigitacao = Format(Now(), "dd/MM/yyyy")
                MovimentoFinanceiro.HoraDigitacao = Format(Now(), "HH:mm:ss")
                MovimentoFinanceiro.DataAlteracao = "00:00:00"
                MovimentoFinanceiro.HoraAlteracao = "00:00:00"
            Else
                MovimentoFinanceiro.DataDigitacao = lCxDataDigitacao
                MovimentoFinanceiro.HoraDigitacao = lCxHoraDigitacao
                MovimentoFinanceiro.DataAlteracao = Format(Now(), "dd/MM/yyyy")
                MovimentoFinanceiro.HoraAlteracao = Format(Now(), "HH:mm:ss")
            End If

            If MovimentoFinanceiro.Incluir() Then
                GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & MovimentoFinanceiro.CodigoPortador & " Per:" & MovimentoFinanceiro.Periodo & " Doc:" & MovimentoFinanceiro.NumeroDocumento & " Vlr:" & MovimentoFinanceiro.Valor)
                lOK = True
            Else
                MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & vbLf & "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Return lOK

    End Function

    ''' <summary>
    ''' Writes the receipt entry that mirrors the settlement's totals and range.
    ''' NumeroMovimentoFinanceiro links it to the financial entry just written, which is how
    ''' AtualizaTelaBaixa finds it again.
    ''' </summary>
    Private Function IncluiMovimentoRecebimento() As Boolean

        Dim lOK As Boolean = False


        MovimentoRecebimento.Empresa = gEmpresa
        MovimentoRecebimento.Data = CDate(txtDataAntecipacao.Text)
        MovimentoRecebimento.Periodo = lCxPeriodo
        MovimentoRecebimento.TipoRecebimento = lCodigoTipoRecebimento
        MovimentoRecebimento.NumeroMovimento = 1
        If rbtDataEmissao.Checked Then
            MovimentoRecebimento.TipoData = "E"
        Else
            MovimentoRecebimento.TipoData = "V"
        End If
        MovimentoRecebimento.DataInicial = CDate(txtDataInicial.Text)
        MovimentoRecebimento.DataFinal = CDate(txtDataFinal.Text)
        MovimentoRecebimento.NumeroDocumento = ""
        ' The totals are read back from the screen, so any totals typed in txtTotalAdm or
        ' txtTotalAntecipacao are what get stored.
        MovimentoRecebimento.ValorRecebido = fValidaValor(lblTotalLiquido.Text)
        MovimentoRecebimento.Observacao = ""
        MovimentoRecebimento.NumeroMovimentoFinanceiro = MovimentoFinanceiro.NumeroMovimento
        MovimentoRecebimento.CodigoCartao = Val(cboCartao.SelectedValue)
        MovimentoRecebimento.Quantidade = Val(lblTotalQtd.Text)
        MovimentoRecebimento.ValorBruto = fValidaValor(lblTotalBruto.Text)
        MovimentoRecebimento.ValorADM = fValidaValor(txtTotalAdm.Text)
        MovimentoRecebimento.ValorAntecipacao = fValidaValor(txtTotalAntecipacao.Text)
        MovimentoRecebimento.CodigoCliente = 0
        MovimentoRecebimento.Juros = 0
        MovimentoRecebimento.Desconto = 0

        If MovimentoRecebimento.Incluir() Then
            lOK = True
        Else
            MessageBox.Show("Não foi possível incluir este movimento de recebimento!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return lOK

    End Function

    Private Sub LimpaTela()

        ' Rebuilds the grid table and style through AtualizaGridBaixa with a far-off date, card 1
        ' and movement 1. Rows appear only if a settlement exists under those keys.
        AtualizaGridBaixa(CDate("31/12/2500"), 1, 1)
        cboCartao.SelectedValue = 0
        txtDataAntecipacao.Text = ""

        ' Checking the radio can run CalculaDatas, so the date boxes are cleared after it.
        rbtDataEmissao.Checked = True
        txtDataInicial.Text = ""
        txtDataFinal.Text = ""

        lblTotalQtd.Text = ""
        lblTotalBruto.Text = ""
        txtTaxaAntecipacao.Text = ""
        txtTotalAdm.Text = ""
        lblTotalLiquido.Text = ""
    End Sub

    ''' <summary>
    ''' Sets the check cell of every row. The totals are not recomputed here; only
    ''' dtgDados_CurrentCellChanged recomputes them.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim varI As Short

        If lQtdGrid > 0 Then
            For varI = 0 To lQtdGrid - 1
                dtgDados.Item(varI, 0) = pMarca
            Next
        End If
        dtgDados.CurrentRowIndex = 0
    End Sub

    ''' <summary>
    ''' Checks the card, both dates, their order and the anticipation fields, stopping at the first
    ''' failure with a message and focus on that field. Returns True only when all pass; equal dates
    ''' are accepted.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        Dim lOK As Boolean = False

        If cboCartao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um cartão de crédito.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCartao.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        Else
            If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
                MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDataInicial.Focus()
                Exit Function
            End If
        End If

        If Not ValidaCamposAntecipacao() Then
            Exit Function
        Else
            lOK = True
        End If

        Return lOK

    End Function

    Private Function ValidaCamposAntecipacao() As Boolean

        Dim lOK As Boolean = False

        ' Both anticipation boxes empty means no anticipation; otherwise the date must be valid.
        ' The rate itself is not checked here.
        If txtDataAntecipacao.Text.Length = 0 And txtTaxaAntecipacao.Text.Length = 0 Then
            lOK = True
        Else
            If Not IsDate(txtDataAntecipacao.Text) Then
                MessageBox.Show("Informe uma data de antecipação válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDataAntecipacao.Focus()
                Exit Function
            Else
                lOK = True
            End If
        End If

        Return lOK

    End Function

    ''' <summary>
    ''' True when at least one row is checked; btnOk refuses to settle otherwise.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim varI As Short
        Dim lExiste As Boolean = False


        For varI = 0 To lQtdGrid - 1
            If dtgDados.Item(varI, 0) = True Then
                lExiste = True
                Exit For
            End If
        Next
        Return lExiste
    End Function

    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")

        ' Edit mode: BaixaCartaoCredito will delete the loaded settlement and write it again from
        ' the grid.
        lOpcao = 2

        AtivaBotoes(False)

        ' Alterar stays visible but disabled while the edit is open.
        btnAlterar.Visible = True
        btnAlterar.Enabled = False

        btnOk.Visible = True
        btnCancelar.Visible = True

        grbDados.Enabled = True
        dtgDados.Focus()

    End Sub

    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")

        ' Moves the MovimentoFinanceiro cursor among "REC.CARTAO" entries and shows the one found.
        If MovimentoFinanceiro.LocalizarAnteriorEspecial("REC.CARTAO") Then
            AtualizaTelaBaixa()

        Else
            System.Windows.Forms.MessageBox.Show("Início de Arquivo.", "Atenção!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        lOpcao = 0

        ' In request mode Cancelar closes the form. Otherwise the loaded settlement is shown
        ' again, or the screen is cleared when it no longer exists.
        If lCxFinanceiro Then
            btnSair_Click(btnSair, New System.EventArgs())
        Else
            If MovimentoFinanceiro.LocalizarCodigo(gEmpresa, lDataBaixa, lNumeroMovimento) Then
                AtualizaTelaBaixa()
                AtivaBotoes(True)
                btnAlterar.Focus()
            Else
                AtivaBotoes(False)
                LimpaTela()
                btnNovo.Enabled = True
                btnSair.Enabled = True
                btnNovo.Focus()
            End If
        End If

    End Sub

    Private Sub btnDescmarcaTudo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        GravaAuditoria(1, Me.Name, 4, "")

        ' A reversal needs a valid date on screen. Each step runs only when the one before
        ' succeeded: financial entry, then receipt entry, then the card rows.
        If IsDate(txtDataAntecipacao.Text) Then
            If MessageBox.Show("Deseja Realmente estornar esta baixa?", "Estorno de Baixa!", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                GravaAuditoria(1, Me.Name, 10, "Cartao:" & lCodigoCartao & " " & MovimentoFinanceiro.NumeroDocumento & " " & MovimentoFinanceiro.Complemento)

                If MovimentoFinanceiro.Excluir(gEmpresa, CDate(txtDataAntecipacao.Text), lNumeroMovimento) Then
                    If MovimentoRecebimento.Excluir(gEmpresa, CDate(txtDataAntecipacao.Text), lCxPeriodo, 1, lNumeroMovRec) Then
                        If EstornaBaixa(lDataBaixa, lCodigoCartao, lNumeroMovimento) Then
                            LimpaTela()
                            If MovimentoFinanceiro.LocalizarUltimoEspecial(gEmpresa, "REC.CARTAO") Then
                                AtualizaTelaBaixa()
                                AtivaBotoes(True)
                            Else
                                AtivaBotoes(False)
                                btnNovo.Enabled = True
                                btnSair.Enabled = True
                                btnNovo.Focus()
                            End If
                        Else
                            MessageBox.Show("Não foi possível estornar as baixas de cartão!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        MessageBox.Show("Não foi possível excluir o registro de recebimento.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Não foi possível excluir o registro financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

        ' In request mode the form closes whether or not the reversal was confirmed or succeeded.
        If lCxFinanceiro Then
            btnSair_Click(btnSair, New System.EventArgs())
        Else

        End If

    End Sub

    Private Sub btnFiltro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltro.Click
        ' The rows to choose from are loaded only when the filter fields pass ValidaCampos.
        If ValidaCampos() Then
            AtualizaGridInclusao()
        End If
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        lOpcao = 1
        Inclui()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Ok needs the anticipation date even when ValidaCamposAntecipacao allowed it empty,
        ' because both entries are dated with it.
        If Not ValidaCampos() Then Exit Sub
        If Not IsDate(txtDataAntecipacao.Text) Then
            MessageBox.Show("Informe uma data de antecipação válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If txtDataAntecipacao.Enabled Then txtDataAntecipacao.Focus()
            Exit Sub
        End If
        If Not ValidaCamposGrid() Then
            MessageBox.Show("Selecione ao menos um cartão para baixar.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            dtgDados.Focus()
            Exit Sub
        End If

        If MessageBox.Show("Deseja realmente baixar os cartões selecionados?", "Baixa de Cartão", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' The buttons come back and the mode resets whether or not the settlement was written.
            BaixaCartaoCredito()
            AtivaBotoes(True)
            lOpcao = 0
            If lCxFinanceiro Then
                btnSair_Click(btnSair, New System.EventArgs())
            Else
                btnNovo.Focus()
            End If
        End If
    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")

        If MovimentoFinanceiro.LocalizarPrimeiroEspecial("REC.CARTAO") Then
            AtualizaTelaBaixa()
            btnProximo.Focus()
        Else
            System.Windows.Forms.MessageBox.Show("Não há registros.", "Erro de Verificação!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")
        If MovimentoFinanceiro.LocalizarProximoEspecial("REC.CARTAO") Then
            AtualizaTelaBaixa()
        Else
            System.Windows.Forms.MessageBox.Show("Fim de Arquivo.", "Atenção!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")
        If MovimentoFinanceiro.LocalizarUltimoEspecial(gEmpresa, "REC.CARTAO") Then
            AtualizaTelaBaixa()
            btnAnterior.Focus()
        Else
            System.Windows.Forms.MessageBox.Show("Não há registros.", "Erro de Verificação!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub cboCartao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCartao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter moves to the initial date; a key left at 0 is swallowed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboCartao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCartao.Leave
        CalculaDatas()
    End Sub

    Private Sub txtDataAntecipacao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataAntecipacao.Enter

        ' Fills in today when the box is empty, then unmasks the date for typing and selects its
        ' first 4 characters; Leave masks it again.
        If Trim(txtDataAntecipacao.Text).Length = 0 Then
            txtDataAntecipacao.Text = fMascaraData(Now)
        End If

        txtDataAntecipacao.Text = fDesmascaraData(txtDataAntecipacao.Text)

        txtDataAntecipacao.SelectionStart = 0
        txtDataAntecipacao.SelectionLength = 4

    End Sub

    Private Sub txtDataAntecipacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataAntecipacao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtTaxaAntecipacao.Focus()
        End If

        ' A key left at 0, by Enter or after ValidaInteiro, is swallowed.
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataAntecipacao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataAntecipacao.Leave
        txtDataAntecipacao.Text = fMascaraData(txtDataAntecipacao.Text)
    End Sub


    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter

        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)

        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4

    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter

        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)

        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4

    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter skips to the filter button when the anticipation date is locked.
            If txtDataAntecipacao.Enabled Then
                txtDataAntecipacao.Focus()
            Else
                btnFiltro.Focus()
            End If
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

    Private Sub txtTaxaAntecipacao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxaAntecipacao.Enter
        txtTaxaAntecipacao.SelectAll()
    End Sub

    Private Sub txtTaxaAntecipacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxaAntecipacao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnFiltro.Focus()
        End If

        ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTaxaAntecipacao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTaxaAntecipacao.Leave
        ' A blank rate becomes 0.00. The rows take the rate only when btnFiltro loads the grid
        ' again.
        If txtTaxaAntecipacao.Text = "" Then txtTaxaAntecipacao.Text = "0"
        txtTaxaAntecipacao.Text = FormatNumber(txtTaxaAntecipacao.Text, 2)
    End Sub


    Private Sub txtTotalAdm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalAdm.Enter
        txtTotalAdm.SelectAll()
    End Sub

    Private Sub txtTotalAdm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalAdm.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If

        ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTotalAdm_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalAdm.Leave
        If txtTotalAdm.Text = "" Then txtTotalAdm.Text = "0"
        txtTotalAdm.Text = FormatNumber(txtTotalAdm.Text, 2)

        ' The net follows the typed totals: gross 1,000.00, administrative 25.00 and anticipation
        ' 30.00 give 945.00. The next CalculaColunasGrid replaces them with the row sums.
        lblTotalLiquido.Text = FormatNumber(fValidaValor(lblTotalBruto.Text) - fValidaValor(txtTotalAdm.Text) - fValidaValor(txtTotalAntecipacao.Text), 2)
    End Sub


    Private Sub txtTotalAntecipacao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalAntecipacao.Enter
        txtTotalAntecipacao.SelectAll()
    End Sub

    Private Sub txtTotalAntecipacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalAntecipacao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If

        ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtTotalAntecipacao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalAntecipacao.Leave
        If txtTotalAntecipacao.Text = "" Then txtTotalAntecipacao.Text = "0"
        txtTotalAntecipacao.Text = FormatNumber(txtTotalAntecipacao.Text, 2)

        ' Same net as after the administrative total, so either typed total keeps the net
        ' consistent.
        lblTotalLiquido.Text = FormatNumber(fValidaValor(lblTotalBruto.Text) - fValidaValor(txtTotalAdm.Text) - fValidaValor(txtTotalAntecipacao.Text), 2)
    End Sub

    Private Sub dtgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        ' Guard so that the recalculation is not re-entered while it writes to the grid.
        If ExecutaCellChanged Then
            ExecutaCellChanged = False

            CalculaColunasGrid()

            ExecutaCellChanged = True
        End If
    End Sub

    Private Sub rbtDataEmissao_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtDataEmissao.CheckedChanged
        CalculaDatas()
    End Sub

    Private Sub rbtDataVencimento_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtDataVencimento.CheckedChanged
        CalculaDatas()
    End Sub

    Private Sub MovimentoBaixaCartao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
