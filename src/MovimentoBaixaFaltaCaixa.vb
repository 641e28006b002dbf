' Windows form that settles an employee's cash-shortage entries: checked rows from
' Movimento_Falta_Caixa are copied into BaixaFaltaCaixa with a receipt date and then deleted from
' the pending table, and a reversal moves a settlement's rows back the other way. The grid is
' filled by one of two loaders, one for pending entries in an employee's date range and one for
' the entries settled on one receipt date. Both build the same eight-column table, and the check,
' total and settle loops read its columns by position. The keys of the settlement last displayed
' are kept in form fields, and Cancel, Alter and the reversal act on them. lOpcao holds the mode
' (0 browsing, 1 new, 2 alter), and the settle loop reads it to decide whether to reverse the
' shown settlement first.
Option Explicit On

Imports CadastroDLL
Imports OleDb

Public Class MovimentoBaixaFaltaCaixa
    Inherits System.Windows.Forms.Form
#Region "Variaveis"
    ''' <summary>
    ''' Set to 1 on Deactivate, so the next Activated only resets it to 0 instead of reloading. The
    ''' reload therefore happens on the first activation only, not each time a message box or
    ''' another window gives focus back.
    ''' </summary>
    Dim lFlagMovimento As Short
    ''' <summary>
    ''' Mode of the form: 0 browsing, 1 new settlement (btnNovo), 2 alter (btnAlterar).
    ''' LoopBaixaFaltaCaixa reverses the displayed settlement first only when it is 2.
    ''' </summary>
    Dim lOpcao As Short
    Dim lSQL As String
    ''' <summary>
    ''' lCodigoFuncionario through lDataBaixa hold the key fields of the settlement last loaded by
    ''' AtualizaTelaBaixa. Cancel relocates that record with them, and the reversals in Excluir and
    ''' in alter mode use lDataBaixa and lCodigoFuncionario.
    ''' </summary>
    Dim lCodigoFuncionario As Short = 0
    Dim lData As Date
    Dim lPeriodo As String
    Dim lTipoMovimento As String
    Dim lOrdem As Short
    Dim lDataBaixa As Date
    ''' <summary>
    ''' Re-entry guard. It is cleared while CalculaColunasGridDados runs, so the grid's
    ''' CurrentCellChanged handler does not start a second recalculation.
    ''' </summary>
    Dim ExecutaCellChangedDados As Boolean = True
    Dim ExecutaCellChangedRecebimento As Boolean = True
    ''' <summary>
    ''' Column style that CriaColunasGridDados rebuilds on each grid load and that is then reapplied
    ''' to dtgDados.
    ''' </summary>
    Dim lTableStyle As DataGridTableStyle
    Dim lTableStyleRecebimento As DataGridTableStyle
    ''' <summary>
    ''' Row count of the grid table after the last load. Every loop over dtgDados uses it as its
    ''' bound, and it stays 0 when a load fails or finds nothing.
    ''' </summary>
    Dim lQtdGridDados As Short
    ''' <summary>
    ''' Backing data set for dtgDados, replaced on every load. Its single table is added unnamed, so
    ''' it takes the default name Table1.
    ''' </summary>
    Dim dsDadosGridDados As DataSet = New DataSet()

    ''' <summary>
    ''' Each business object holds the fields of the record it last located. The settle and reverse
    ''' steps copy those fields between BaixaFaltaCaixa and MovimentoFaltaCaixa.
    ''' </summary>
    Dim BaixaFaltaCaixa As New cBaixaFaltaCaixa
    Dim Funcionario As New cFuncionario
    Dim MovimentoFaltaCaixa As New cMovimentoFaltaCaixa

    Dim conn As OleDbConnection 'Conexao com o BD
    Dim cmd As OleDbCommand
    Dim drTabela As OleDbDataReader

#End Region
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KeyDown is wired here because its handler has no Handles clause.
        AddHandler Me.KeyDown, AddressOf MovimentoBaixaFaltaCaixa_KeyDown
    End Sub

    ''' <summary>
    ''' On the first activation this loads the company's most recent settlement. If there is none,
    ''' only New and Exit are enabled so the user can start one.
    ''' </summary>
    Private Sub MovimentoBaixaFaltaCaixa_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If lFlagMovimento = 0 Then
            lOpcao = 0
            AtivaBotoes(False)
            If BaixaFaltaCaixa.LocalizarUltimo(gEmpresa) Then
                AtualizaTelaBaixa()
                AtivaBotoes(True)

                btnNovo.Focus()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
        Else
            lFlagMovimento = 0
        End If
    End Sub

    Private Sub MovimentoBaixaFaltaCaixa_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
    End Sub

    Private Sub MovimentoBaixaFaltaCaixa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)
        ' The combo lists the company's employees by name, with Codigo as the value. The grid
        ' queries and the settle loop read that value.
        cboFuncionario.DataSource = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & gEmpresa & " ORDER BY Nome").Tables("Funcionario").DefaultView
        cboFuncionario.DisplayMember = "Nome"
        cboFuncionario.ValueMember = "Codigo"
        cboFuncionario.Focus()
    End Sub

    ''' <summary>
    ''' Enables or disables the browse and action buttons together. Enabling also hides OK and
    ''' Cancel; disabling leaves their visibility to the caller, which shows them when entering new
    ''' or alter mode.
    ''' </summary>
    Private Sub AtivaBotoes(ByVal pAtiva As Boolean)

        btnNovo.Enabled = pAtiva
        btnAlterar.Enabled = pAtiva
        btnExcluir.Enabled = pAtiva
        btnPesquisa.Enabled = pAtiva
        btnSair.Enabled = pAtiva
        If pAtiva = True Then
            btnOk.Visible = False
            btnCancelar.Visible = False
        End If
        grbMove.Visible = pAtiva
    End Sub

    ''' <summary>
    ''' Loads the pending shortage entries for the selected employee and date range. Every row
    ''' arrives unchecked and stamped with the receipt date on screen, ready for the user to pick
    ''' which ones to settle.
    ''' </summary>
    Private Sub AtualizaGridDadosInclusao()
        Dim dsMovimento As New DataSet()
        Dim dtvMovimento As New DataView()
        Dim dtTabela As New DataTable
        Dim dcMovimento As DataTable
        Dim lCol As Short
        Dim linha As DataRow
        Dim i As Short
        Dim lValor As Short
        Dim lVlrTotal, lVlrAbastecido, lVlrTroco As Decimal


        lQtdGridDados = 0
        ' The column style is rebuilt before the table is loaded, and both map to Table1.
        CriaColunasGridDados("Table1")
        ' This query runs only for its column names and types. Its aliases give the eight grid
        ' columns (Baixa, Data, Periodo, Valor, Observacao, TipoMovimento, Ordem, DataBaixa), and
        ' its rows are never read.
        lSQL = "SELECT TOP 1 Inativo AS Baixa, [Data do Acerto] AS Data, " & _
               "Nome AS Periodo, [Preco de Venda] AS Valor, Nome AS Observacao, " & _
               "Nome AS TipoMovimento, Codigo AS Ordem, [Data do Acerto] AS DataBaixa" & _
                "  FROM Produto" & _
                " WHERE Codigo = " & 0

        Try
            dsMovimento = MovimentoFaltaCaixa.MontaDS(lSQL)
            dsDadosGridDados = New DataSet
            ' An unnamed table added to the set is named Table1, the name used by the style
            ' mapping and by SetDataBinding.
            dsDadosGridDados.Tables.Add(dtTabela)
            ' Columns are copied in query order. That order fixes the positions 0 to 7 that the
            ' loops read through dtgDados.Item.
            For lCol = 0 To dsMovimento.Tables(0).Columns.Count - 1
                dsDadosGridDados.Tables(0).Columns.Add(dsMovimento.Tables(0).Columns(lCol).ColumnName, dsMovimento.Tables(0).Columns(lCol).DataType)
            Next
            lSQL = "SELECT Data, Periodo, Valor, Observacao, [Tipo de Movimento], Ordem" & _
                   "  FROM Movimento_Falta_Caixa" & _
                   " WHERE Empresa = " & gEmpresa & _
                   "   AND Data >= " & preparaData(txtDataInicial.Text) & _
                   "   AND Data <= " & preparaData(txtDataFinal.Text)
            ' The employee filter comes from the combo's selected value.
            lSQL = lSQL + "   AND [Codigo do Funcionario] = " & cboFuncionario.SelectedValue
            lSQL += " ORDER BY Data, Periodo, [Tipo de Movimento], Ordem"
            dsMovimento = MovimentoFaltaCaixa.MontaDS(lSQL)
            dcMovimento = dsMovimento.Tables(0)
            dtvMovimento = dsMovimento.Tables(0).DefaultView
            ' Each source row becomes an unchecked grid row, and [Tipo de Movimento] is renamed to
            ' TipoMovimento. DataBaixa takes the receipt date, which must parse as a date here;
            ' ValidaCampos checks this before btnFiltro calls this method.
            For i = 0 To dtvMovimento.Count - 1
                linha = dsDadosGridDados.Tables(0).NewRow
                linha.Item("Baixa") = False
                linha.Item("Data") = dtvMovimento.Item(i).Item("Data")
                linha.Item("Periodo") = dtvMovimento.Item(i).Item("Periodo")
                linha.Item("Valor") = dtvMovimento.Item(i).Item("Valor")
                linha.Item("Observacao") = dtvMovimento.Item(i).Item("Observacao")
                linha.Item("TipoMovimento") = dtvMovimento.Item(i).Item("Tipo de Movimento")
                linha.Item("Ordem") = dtvMovimento.Item(i).Item("Ordem")
                linha.Item("DataBaixa") = CDate(txtDataRecebimento.Text)
                dsDadosGridDados.Tables(0).Rows.Add(linha)
                dsDadosGridDados.AcceptChanges()
            Next
            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .SetDataBinding(dsDadosGridDados, "Table1")
            End With
            ' This is set only after binding succeeds, so an exception leaves it at 0.
            lQtdGridDados = dsDadosGridDados.Tables(0).Rows.Count
        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaGridInclusao!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Totals start at zero because every loaded row is unchecked. Checking rows later
            ' updates them through CurrentCellChanged.
            lblTotalQtd.Text = FormatNumber(0, 0) ' Tira o símbolo pois o mesmo é acrescentado no desenvolvimento.
            lblValorTotal.Text = FormatNumber(0, 2) ' Tira o símbolo pois o mesmo é acrescentado no desenvolvimento.
            If lQtdGridDados > 0 Then
                btnOk.Enabled = True
                dtgDados.Focus()
            Else
                btnSair.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads the entries settled on one receipt date. They are shown checked and carry their own
    ''' receipt date. The employee filter uses the combo's selected value.
    ''' </summary>
    Private Sub AtualizaGridDadosBaixa(ByVal pDataBaixa As Date, ByVal pCodigoFuncionario As Short)
        Dim dsMovimento As New DataSet()
        Dim dtvMovimento As New DataView()
        Dim dtTabela As New DataTable
        Dim dcMovimento As DataTable
        Dim lCol As Short
        Dim linha As DataRow
        Dim i As Short
        Dim lValor As Short
        Dim lVlrTotal, lVlrAbastecido, lVlrTroco As Decimal


        lQtdGridDados = 0
        CriaColunasGridDados("Table1")
        lSQL = "SELECT TOP 1 Inativo AS Baixa, [Data do Acerto] AS Data, " & _
               "Nome AS Periodo, [Preco de Venda] AS Valor, Nome AS Observacao, " & _
               "Nome AS TipoMovimento, Codigo AS Ordem, [Data do Acerto] AS DataBaixa" & _
                "  FROM Produto" & _
                " WHERE Codigo = " & 0

        Try
            dsMovimento = MovimentoFaltaCaixa.MontaDS(lSQL)
            dsDadosGridDados = New DataSet
            dsDadosGridDados.Tables.Add(dtTabela)
            For lCol = 0 To dsMovimento.Tables(0).Columns.Count - 1
                dsDadosGridDados.Tables(0).Columns.Add(dsMovimento.Tables(0).Columns(lCol).ColumnName, dsMovimento.Tables(0).Columns(lCol).DataType)
            Next
            lSQL = "SELECT Data, Periodo, Valor, Observacao, [Tipo de Movimento], Ordem, [Data da Baixa]" & _
                   "  FROM BaixaFaltaCaixa" & _
                   " WHERE Empresa = " & gEmpresa

            ' The date and employee filters apply only when the start-date box holds a date;
            ' otherwise the query is limited to employee code 0. The two comparisons on one date
            ' amount to equality: a receipt date of 05/03 matches only settlements dated 05/03.
            If IsDate(txtDataInicial.Text) Then
                lSQL += "   AND [Data da Baixa] >= " & preparaData(pDataBaixa)
                lSQL += "   AND [Data da Baixa] <= " & preparaData(pDataBaixa)
                lSQL = lSQL + "   AND [Codigo do Funcionario] = " & cboFuncionario.SelectedValue
            Else
                lSQL += "   AND [Codigo do Funcionario] = 0"
            End If
            lSQL += " ORDER BY Data, Periodo, [Tipo de Movimento], Ordem, [Data da Baixa]"
            ' Runs through the BaixaFaltaCaixa object, since these rows come from the settlement
            ' table.
            dsMovimento = BaixaFaltaCaixa.MontaDS(lSQL)
            dcMovimento = dsMovimento.Tables(0)
            dtvMovimento = dsMovimento.Tables(0).DefaultView
            For i = 0 To dtvMovimento.Count - 1
                linha = dsDadosGridDados.Tables(0).NewRow
                ' Settled rows start checked. In alter mode, unchecking a row leaves it pending
                ' after OK, because LoopBaixaFaltaCaixa reverses the whole settlement and
                ' re-settles only the checked rows.
                linha.Item("Baixa") = True
                linha.Item("Data") = dtvMovimento.Item(i).Item("Data")
                linha.Item("Periodo") = dtvMovimento.Item(i).Item("Periodo")
                linha.Item("Valor") = dtvMovimento.Item(i).Item("Valor")
                linha.Item("Observacao") = dtvMovimento.Item(i).Item("Observacao")
                linha.Item("TipoMovimento") = dtvMovimento.Item(i).Item("Tipo de Movimento")
                linha.Item("Ordem") = dtvMovimento.Item(i).Item("Ordem")
                linha.Item("DataBaixa") = dtvMovimento.Item(i).Item("Data da Baixa")
                dsDadosGridDados.Tables(0).Rows.Add(linha)
                dsDadosGridDados.AcceptChanges()
            Next
            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .SetDataBinding(dsDadosGridDados, "Table1")
            End With
            lQtdGridDados = dsDadosGridDados.Tables(0).Rows.Count
        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaGridInclusao!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            lblTotalQtd.Text = FormatNumber(0, 0) ' Tira o símbolo pois o mesmo é acrescentado no desenvolvimento.
            lblValorTotal.Text = FormatNumber(0, 2) ' Tira o símbolo pois o mesmo é acrescentado no desenvolvimento.
            If lQtdGridDados > 0 Then
                btnOk.Enabled = True
                dtgDados.Focus()
            Else
                btnSair.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Displays the settlement currently held by BaixaFaltaCaixa. Its keys are saved to the form
    ''' fields, then the combo and date boxes are filled and the grid and totals reloaded. The combo
    ''' and start-date box must be set before the grid load, because AtualizaGridDadosBaixa reads
    ''' the employee from the combo and tests the start-date box before filtering.
    ''' </summary>
    Private Sub AtualizaTelaBaixa()
        lCodigoFuncionario = BaixaFaltaCaixa.CodigoFuncionario
        lData = BaixaFaltaCaixa.Data
        lPeriodo = BaixaFaltaCaixa.Periodo
        lTipoMovimento = BaixaFaltaCaixa.TipoMovimento
        lOrdem = BaixaFaltaCaixa.Ordem
        lDataBaixa = BaixaFaltaCaixa.DataBaixa

        cboFuncionario.SelectedValue = lCodigoFuncionario
        txtDataRecebimento.Text = fMascaraData(BaixaFaltaCaixa.DataBaixa)
        txtDataInicial.Text = fMascaraData(BaixaFaltaCaixa.Data)
        txtDataFinal.Text = fMascaraData(BaixaFaltaCaixa.Data)
        ' Totals are recomputed after the load. The loader's Finally resets them to zero, but
        ' these rows arrive checked.
        AtualizaGridDadosBaixa(lDataBaixa, lCodigoFuncionario)
        CalculaColunasGridDados()
    End Sub

    ''' <summary>
    ''' Saves the checked grid rows as settlements. For each one, the pending entry is located by
    ''' company, combo employee and grid columns 1, 2, 5 and 6 (date, period, movement type, order).
    ''' Its fields are copied into BaixaFaltaCaixa with the screen's receipt date and inserted, and
    ''' only then is the pending entry deleted, so a failed insert leaves it pending.
    ''' </summary>
    Private Sub LoopBaixaFaltaCaixa()
        Dim lLinha As Short

        Try

            ' In alter mode the displayed settlement is first returned to pending, so its checked
            ' rows can be found again in Movimento_Falta_Caixa. Example: a settlement of three
            ' rows with one unchecked ends with two rows settled under the screen's receipt date
            ' and one row pending.
            If lOpcao = 2 Then
                GravaAuditoria(1, Me.Name, 10, "De: Funcionario:" & lCodigoFuncionario)
                ' A failed reversal only shows a message, and the loop still runs.
                If Not EstornaBaixa(lDataBaixa, lCodigoFuncionario) Then
                    MessageBox.Show("Não foi possível estornar as baixas de nota de abastecimento!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            GravaAuditoria(1, Me.Name, 10, "Funcionario:" & cboFuncionario.SelectedValue)
            ' Rows are read by position through dtgDados.Item, bounded by lQtdGridDados; column 0
            ' is the checkbox.
            For lLinha = 0 To lQtdGridDados - 1
                If dtgDados.Item(lLinha, 0) = True Then
                    If MovimentoFaltaCaixa.LocalizarCodigo(gEmpresa, Val(cboFuncionario.SelectedValue), dtgDados.Item(lLinha, 1), dtgDados.Item(lLinha, 2), dtgDados.Item(lLinha, 5), Val(dtgDados.Item(lLinha, 6))) Then
                        BaixaFaltaCaixa.Empresa = MovimentoFaltaCaixa.Empresa
                        BaixaFaltaCaixa.Data = MovimentoFaltaCaixa.Data
                        BaixaFaltaCaixa.Periodo = MovimentoFaltaCaixa.Periodo
                        BaixaFaltaCaixa.CodigoFuncionario = MovimentoFaltaCaixa.CodigoFuncionario
                        BaixaFaltaCaixa.Valor = MovimentoFaltaCaixa.Valor
                        BaixaFaltaCaixa.Observacao = MovimentoFaltaCaixa.Observacao
                        BaixaFaltaCaixa.NumeroMovimentoCaixa = MovimentoFaltaCaixa.NumeroMovimentoCaixa
                        BaixaFaltaCaixa.TipoMovimento = MovimentoFaltaCaixa.TipoMovimento
                        BaixaFaltaCaixa.ValePista = MovimentoFaltaCaixa.ValePista
                        BaixaFaltaCaixa.NumeroRegistroBaixa = MovimentoFaltaCaixa.NumeroRegistroBaixa
                        BaixaFaltaCaixa.NumeroIlha = MovimentoFaltaCaixa.NumeroIlha
                        BaixaFaltaCaixa.Ordem = MovimentoFaltaCaixa.Ordem
                        ' The receipt date comes from the screen, so in alter mode a settlement
                        ' can move to a new date.
                        BaixaFaltaCaixa.DataBaixa = CDate(txtDataRecebimento.Text)
                        If BaixaFaltaCaixa.Incluir Then
                            ' The delete uses the same grid values as the lookup.
                            If MovimentoFaltaCaixa.Excluir(gEmpresa, Val(cboFuncionario.SelectedValue), dtgDados.Item(lLinha, 1), dtgDados.Item(lLinha, 2), dtgDados.Item(lLinha, 5), Val(dtgDados.Item(lLinha, 6))) Then
                                ' Tudo certo
                            Else
                                ' A failed delete only warns, and the loop moves on to the next
                                ' row.
                                MessageBox.Show("Não foi possível excluir o registro de falta de caixa.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        Else
                            ' A failed insert, or a pending entry that cannot be found, stops the
                            ' loop. Rows handled earlier stay settled, later rows stay pending,
                            ' and the success message is skipped.
                            MessageBox.Show("Não foi possível incluir o registro de baixa de falta de caixa.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub

                        End If
                    Else
                        MessageBox.Show("Movimento de falta de caixa!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub

                    End If
                End If
            Next lLinha
            MessageBox.Show("Baixa de vale de funcionário concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch
            ' Unexpected errors are logged through CriaLogSGP with the error description, and a
            ' generic message is shown. Rows already processed are left as they are.
            CriaLogSGP(Me.GetType.Name & ":LoopBaixaFaltaCaixa - Erro inesperado", Err.Description, "")
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the count and sum of checked rows whose Valor (column 3) is not null. Example:
    ''' checked rows of 10,00 and 5,50 plus an unchecked 3,00 give a count of 2 and a total of
    ''' 15,50. A checked row with a null Valor adds to neither.
    ''' </summary>
    Private Sub CalculaColunasGridDados()
        Dim lLinha As Short
        Dim lQtd As Decimal = 0
        Dim lVlrTotal As Decimal = 0
        Try
            ' The guard stays false during the loop and is restored in Finally even after an
            ' error.
            ExecutaCellChangedDados = False
            For lLinha = 0 To lQtdGridDados - 1
                If dtgDados.Item(lLinha, 0) = True Then
                    If Not IsDBNull(dtgDados.Item(lLinha, 3)) Then
                        lQtd += 1
                        lVlrTotal += dtgDados.Item(lLinha, 3)
                    End If
                End If
            Next lLinha
            lblTotalQtd.Text = FormatNumber(lQtd, 0) ' Tira o símbolo pois o mesmo é acrescentado no desenvolvimento.
            lblValorTotal.Text = FormatNumber(lVlrTotal, 2) ' Tira o símbolo pois o mesmo é acrescentado no desenvolvimento.
        Catch
            MessageBox.Show(ErrorToString(), "Erro no cálculo de colunas!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ExecutaCellChangedDados = True
        End Try
    End Sub

    ''' <summary>
    ''' Proposes a date range for the chosen employee. Both dates start at today, and the end date
    ''' moves to the receipt date when that box holds a date. The start date moves to the date of
    ''' the employee's first pending entry when one is found.
    ''' </summary>
    Private Sub CalculaDatas(ByVal pCodigoFuncionario As Integer)
        Dim strPrimeiroLote As String = ""

        txtDataInicial.Text = fMascaraData(CType(Today.Date, String))
        txtDataFinal.Text = fMascaraData(CType(Today.Date, String))
        If IsDate(txtDataRecebimento.Text) Then
            txtDataFinal.Text = txtDataRecebimento.Text

        End If
        ' When no pending entry is found, strPrimeiroLote stays empty and the start date remains
        ' today.
        If Not MovimentoFaltaCaixa.LocalizarPrimeiroFuncionario(gEmpresa, pCodigoFuncionario) Then
        Else
            strPrimeiroLote = CType(MovimentoFaltaCaixa.Data, String)
        End If

        If strPrimeiroLote <> "" Then
            txtDataInicial.Text = strPrimeiroLote
        End If
    End Sub

    ''' <summary>
    ''' Builds a new style mapped to the given table name, with eight columns in the same order as
    ''' the grid table; the position-based reads rely on that order. Only the checkbox, Periodo,
    ''' Valor and TipoMovimento columns are editable. The edited Periodo and TipoMovimento values
    ''' are what the settle loop passes as lookup keys.
    ''' </summary>
    Private Sub CriaColunasGridDados(ByVal pNomeTabela As String)
        Dim dgcDestino As DataGridTextBoxColumn
        Dim dgcColunaBaixa As DataGridBoolColumn

        ''instancia o style do DataGrid
        lTableStyle = New DataGridTableStyle()
        ''determina o nome da tabela que receberá esse style
        lTableStyle.MappingName = pNomeTabela
        dgcColunaBaixa = New DataGridBoolColumn
        With dgcColunaBaixa
            .MappingName = "Baixa"
            .HeaderText = "Baixar"
            .Width = 40
            .NullText = ""
            .ReadOnly = False
            ' A null cell maps to the column's false value.
            .NullValue = .FalseValue

        End With
        lTableStyle.GridColumnStyles.Add(dgcColunaBaixa)

        dgcDestino = New DataGridTextBoxColumn
        With dgcDestino
            .MappingName = "Data"
            .HeaderText = "Dt.Abast."
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(dgcDestino)

        dgcDestino = New DataGridTextBoxColumn
        With dgcDestino
            .MappingName = "Periodo"
            .HeaderText = "Per."
            .Width = 40
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(dgcDestino)

        dgcDestino = New DataGridTextBoxColumn
        With dgcDestino
            .MappingName = "Valor"
            .HeaderText = "Valor."
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(dgcDestino)

        dgcDestino = New DataGridTextBoxColumn
        With dgcDestino
            .MappingName = "Observacao"
            .HeaderText = "Observação"
            .Width = 200
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(dgcDestino)

        dgcDestino = New DataGridTextBoxColumn
        With dgcDestino
            .MappingName = "TipoMovimento"
            .HeaderText = "Tipo Mov."
            .Width = 60
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(dgcDestino)

        dgcDestino = New DataGridTextBoxColumn
        With dgcDestino
            .MappingName = "Ordem"
            .HeaderText = "Ordem"
            .Width = 70
            .NullText = ""
            .Format = "##,###,##0"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(dgcDestino)


        dgcDestino = New DataGridTextBoxColumn
        With dgcDestino
            .MappingName = "DataBaixa"
            .HeaderText = "Dt.Baixa"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(dgcDestino)
    End Sub

    ''' <summary>
    ''' Reverses the settlement for one receipt date and employee. Each settled row is located by
    ''' its keys, copied back into a pending entry and inserted, and then the settled row is
    ''' deleted. blnResultado is reset on every row, so the result reflects only the last row; it is
    ''' False when nothing matches.
    ''' </summary>
    Private Function EstornaBaixa(ByVal pDataBaixa As Date, ByVal pCodigoFuncionario As Integer) As Boolean
        Dim dsMovimento As New DataSet()
        Dim dtvMovimento As New DataView()
        Dim i As Integer
        Dim blnResultado As Boolean = False

        lSQL = "SELECT Data, Periodo, [Tipo de Movimento], Ordem" & _
                "  FROM BaixaFaltaCaixa" & _
                " WHERE Empresa = " & gEmpresa
        lSQL += "   AND [Data da Baixa] = " & preparaData(pDataBaixa)
        lSQL += "   AND [Codigo do Funcionario] = " & pCodigoFuncionario
        lSQL += " ORDER BY Data, Periodo, [Tipo de Movimento], Ordem"
        dsMovimento = BaixaFaltaCaixa.MontaDS(lSQL)
        dtvMovimento = dsMovimento.Tables(0).DefaultView
        For i = 0 To dtvMovimento.Count - 1
            blnResultado = False
            ' A row that cannot be located, inserted or deleted shows its own message, and the
            ' loop continues with the next row.
            If BaixaFaltaCaixa.LocalizarCodigo(gEmpresa, pCodigoFuncionario, dtvMovimento.Item(i).Item("Data"), dtvMovimento.Item(i).Item("Periodo"), dtvMovimento.Item(i).Item("Tipo de Movimento"), Val(dtvMovimento.Item(i).Item("Ordem"))) Then
                MovimentoFaltaCaixa.Empresa = BaixaFaltaCaixa.Empresa
                MovimentoFaltaCaixa.Data = BaixaFaltaCaixa.Data
                MovimentoFaltaCaixa.Periodo = BaixaFaltaCaixa.Periodo
                MovimentoFaltaCaixa.CodigoFuncionario = BaixaFaltaCaixa.CodigoFuncionario
                MovimentoFaltaCaixa.Valor = BaixaFaltaCaixa.Valor
                MovimentoFaltaCaixa.Observacao = BaixaFaltaCaixa.Observacao
                MovimentoFaltaCaixa.NumeroMovimentoCaixa = BaixaFaltaCaixa.NumeroMovimentoCaixa
                MovimentoFaltaCaixa.TipoMovimento = BaixaFaltaCaixa.TipoMovimento
                MovimentoFaltaCaixa.ValePista = BaixaFaltaCaixa.ValePista
                MovimentoFaltaCaixa.NumeroRegistroBaixa = BaixaFaltaCaixa.NumeroRegistroBaixa
                MovimentoFaltaCaixa.NumeroIlha = BaixaFaltaCaixa.NumeroIlha
                MovimentoFaltaCaixa.Ordem = BaixaFaltaCaixa.Ordem
                If MovimentoFaltaCaixa.Incluir Then
                    If BaixaFaltaCaixa.Excluir(gEmpresa, pCodigoFuncionario, dtvMovimento.Item(i).Item("Data"), dtvMovimento.Item(i).Item("Periodo"), dtvMovimento.Item(i).Item("Tipo de Movimento"), Val(dtvMovimento.Item(i).Item("Ordem"))) Then
                        blnResultado = True
                    Else
                        MessageBox.Show("Não foi possível estornar a baixa de nota de abastecimento!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Não foi incluir registro de nota de abastecimento!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não foi possível localizar registro de Baixa para estorno!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Next
        dsMovimento = Nothing
        dtvMovimento = Nothing
        Return blnResultado
    End Function

    ''' <summary>
    ''' Starts a new settlement: the screen is cleared, the buttons are disabled and OK and Cancel
    ''' are shown. The grid fills when the combo loses focus with an employee selected, or when
    ''' Filter is pressed.
    ''' </summary>
    Private Sub Inclui()
        grbDados.Enabled = True
        LimpaTela()
        AtivaBotoes(False)
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        cboFuncionario.Focus()
    End Sub
    Private Sub LimpaTela()
        ' The grid is rebuilt through the settlement loader with receipt date 31/12/2500, or with
        ' employee code 0 if the start-date box holds no date. It keeps its columns and style.
        ' This runs before the boxes are cleared, so the test sees their previous text.
        AtualizaGridDadosBaixa(CType("31/12/2500", Date), 1)
        cboFuncionario.SelectedValue = 0
        txtDataRecebimento.Text = ""
        txtDataInicial.Text = ""
        txtDataFinal.Text = ""
        lblTotalQtd.Text = ""
        lblValorTotal.Text = ""
    End Sub
    ''' <summary>
    ''' Checks or unchecks every row by writing column 0, then moves to the first row. Moving the
    ''' current cell can raise CurrentCellChanged, whose handler recomputes the totals.
    ''' </summary>
    Private Sub MarcaDesmarcaGridDados(ByVal pMarca As Boolean)
        Dim lLinha As Short
        If lQtdGridDados > 0 Then
            For lLinha = 0 To lQtdGridDados - 1
                dtgDados.Item(lLinha, 0) = pMarca
            Next lLinha
        End If
        dtgDados.CurrentRowIndex = 0
    End Sub

    ''' <summary>
    ''' Checks the filter fields in order and stops at the first failure, focusing that field and
    ''' returning False. The rules: an employee is chosen, both dates are valid with the start not
    ''' after the end, and the receipt date is valid and not before the end date. Example: an end of
    ''' 10/03 with a receipt of 05/03 is rejected, while a receipt of 10/03 passes.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False

        If cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Funcionario.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()
        ElseIf Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CType(txtDataInicial.Text, Date) > CType(txtDataFinal.Text, Date) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf Not IsDate(txtDataRecebimento.Text) Then
            MessageBox.Show("Informe uma data de recebimento!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataRecebimento.Focus()
        ElseIf CType(txtDataRecebimento.Text, Date) < CType(txtDataFinal.Text, Date) Then
            MessageBox.Show("A data final deve ser menor ou igual a " & txtDataFinal.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataRecebimento.Focus()
        Else

            Return True
        End If

    End Function

    ''' <summary>
    ''' True as soon as any row is checked; False for an empty grid.
    ''' </summary>
    Private Function ValidaCamposGridDados() As Boolean
        Dim lLinha As Short
        Dim lMsg As Boolean

        lMsg = False
        For lLinha = 0 To lQtdGridDados - 1
            If dtgDados.Item(lLinha, 0) = True Then
                lMsg = True
                Exit For
            End If
        Next
        Return lMsg

    End Function

    ''' <summary>
    ''' Enters alter mode on the displayed settlement. The grid becomes editable so rows can be
    ''' unchecked, and OK then reverses and re-saves the settlement through LoopBaixaFaltaCaixa.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        AtivaBotoes(False)
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        dtgDados.Focus()
    End Sub

    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")
        ' On success the previous settlement is displayed; at the first record a message is shown
        ' and focus goes to Next.
        If BaixaFaltaCaixa.LocalizarAnterior Then
            AtualizaTelaBaixa()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        lOpcao = 0
        ' Relocates the settlement whose keys AtualizaTelaBaixa saved. If it cannot be found, the
        ' screen is cleared and only New and Exit are enabled.
        If BaixaFaltaCaixa.LocalizarCodigo(gEmpresa, lCodigoFuncionario, lData, lPeriodo, lTipoMovimento, lOrdem) Then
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
    End Sub

    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGridDados(False)
    End Sub

    ''' <summary>
    ''' Reversing the displayed settlement requires a valid receipt date on screen and a Yes answer.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4, "")
        If IsDate(txtDataRecebimento.Text) Then
            If MessageBox.Show("Deseja Realmente estornar esta baixa?", "Estorno de Baixa!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                GravaAuditoria(1, Me.Name, 10, "Funcionario:" & lCodigoFuncionario & " " & cboFuncionario.SelectedValue & " " & BaixaFaltaCaixa.Observacao)
                ' On success the screen is cleared and the latest remaining settlement is loaded.
                ' If none remains, only New and Exit stay enabled.
                If EstornaBaixa(lDataBaixa, lCodigoFuncionario) Then
                    LimpaTela()
                    If BaixaFaltaCaixa.LocalizarUltimo(gEmpresa) Then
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

        End If

    End Sub

    Private Sub btnFiltro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiltro.Click
        ' The pending-entry load runs only after the filter fields pass validation.
        If ValidaCampos() Then AtualizaGridDadosInclusao()
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGridDados(True)
    End Sub

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        ' Mode 1 means the save that follows runs no reversal.
        lOpcao = 1
        Inclui()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Button2 makes No the default, so pressing Enter does not start the save.
        If MessageBox.Show("Deseja realmente baixar as notas de abastecimentos selecionadas?", "Baixa de Notas de Abastecimento!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            LoopBaixaFaltaCaixa()
            ' The settlement just saved becomes the one on screen, so Estorna and Alterar act on it.
            If BaixaFaltaCaixa.LocalizarCodigo(gEmpresa, BaixaFaltaCaixa.CodigoFuncionario, BaixaFaltaCaixa.Data, BaixaFaltaCaixa.Periodo, BaixaFaltaCaixa.TipoMovimento, BaixaFaltaCaixa.Ordem) Then AtualizaTelaBaixa()
            ' The buttons come back whatever the outcome.
            AtivaBotoes(True)
            ' The mode returns to browsing, so a later save runs no reversal unless Alter is
            ' chosen again.
            lOpcao = 0
            btnNovo.Focus()

        End If

    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")
        ' Jumps to the first settlement, or reports that there are none.
        If BaixaFaltaCaixa.LocalizarPrimeiro Then
            AtualizaTelaBaixa()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")
        ' At the last record a message is shown and focus goes to Previous.
        If BaixaFaltaCaixa.LocalizarProximo Then
            AtualizaTelaBaixa()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")
        ' Jumps to the company's latest settlement, or reports that there are none.
        If BaixaFaltaCaixa.LocalizarUltimo(gEmpresa) Then
            AtualizaTelaBaixa()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cboFuncionario_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Enter moves focus to the start-date box and is marked handled, so it is not passed on to
        ' the combo.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataInicial.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboFuncionario_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFuncionario.Leave
        ' Leaving the combo with an employee selected proposes dates and runs the filter straight
        ' away. The filter still validates the fields first.
        If cboFuncionario.SelectedValue > 0 Then
            CalculaDatas(cboFuncionario.SelectedValue)
            btnFiltro_Click(btnFiltro, New System.EventArgs)
        End If
    End Sub
    Private Sub txtDataRecebimento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Enter
        ' An empty receipt box gets today's date. The text is then unmasked for editing with its
        ' first four characters selected, and Leave masks it again.
        If Len(Trim(txtDataRecebimento.Text)) = 0 Then
            txtDataRecebimento.Text = fMascaraData(Date.Now)
        End If
        txtDataRecebimento.Text = fDesmascaraData(txtDataRecebimento.Text)
        txtDataRecebimento.SelectionStart = 0
        txtDataRecebimento.SelectionLength = 4
    End Sub

    Private Sub txtDataRecebimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataRecebimento.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Enter moves focus to the Filter button. Whenever KeyAscii ends at zero, from Enter or
        ' from ValidaInteiro, the key is marked handled and not typed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnFiltro.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataRecebimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataRecebimento.Leave
        txtDataRecebimento.Text = fMascaraData(txtDataRecebimento.Text)
    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        ' Unmasks the date for editing and selects its first four characters; Leave masks it
        ' again.
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub
    Private Sub txtDataInicial_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Enter moves focus to the end-date box; a key whose KeyAscii ends at zero is not typed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataInicial_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        ' Masks the typed date again when focus leaves the box.
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter goes to the receipt box when it is enabled, otherwise to the Filter button.
            If txtDataRecebimento.Enabled Then
                txtDataRecebimento.Focus()
            Else
                btnFiltro.Focus()
            End If
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataFinal_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub
    Private Sub dtgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        ' Recomputes the totals whenever the current cell changes, for example after a checkbox is
        ' clicked; the guard prevents nested calls.
        If ExecutaCellChangedDados Then
            ExecutaCellChangedDados = False
            CalculaColunasGridDados()
            ExecutaCellChangedDados = True
        End If
    End Sub

    Private Sub dtgRecebimento_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If ExecutaCellChangedRecebimento Then
            ExecutaCellChangedRecebimento = False
            ExecutaCellChangedRecebimento = True
        End If
    End Sub


    Private Sub MovimentoBaixaFaltaCaixa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes the key event to TeclaFuncao together with the OK and Exit buttons.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
