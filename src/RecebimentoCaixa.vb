' Lets a finance user receive island cash shifts into the financial ledger. On load it reads the
' cash date, period and financial entry code from the shared gString. It lists the AberturaCaixa
' shifts not yet received by finance in a checkbox grid and pre-checks closed shifts opened on
' that date. On OK, ValidaCamposGrid rejects any checked shift that is still open.
' ProcessaRecebimentoCaixa then posts, for each checked row, a main entry that also flags the
' shift as received, followed by detail entries taken from the shift's expense, shortage, surplus,
' note, cheque and discount tables. Every posting refills one shared MovimentoFinanceiro object
' and reads the row through fixed grid column positions.
Option Strict Off
Option Explicit On 
Imports sgp_cadastro.sgp_variaveis_globais
Imports System.Data.SqlClient
Imports CadastroDLL

''' <summary>
''' The fields below are filled once by the constructor and the Load handler. The posting functions
''' read them for every selected row, so they assume Load has finished without closing the form.
''' </summary>
Public Class RecebimentoCaixa

    ''' <summary>
    ''' A single query buffer shared by every method. Each method rebuilds it from scratch before
    ''' calling MontaDS, so its contents are only meaningful until the next query is built.
    ''' </summary>
    Private lSQL As String

    ''' <summary>
    ''' Built by CriaColunasGrid. The order in which columns are added fixes the positional indices
    ''' used with dtgDados(row, col) everywhere in this form: 0 Receber, 1 Data, 2 Ilha, 3 Periodo,
    ''' 4 TipoMovimento, 5 NomeMovimento, 6 Valor, 7 Fechado, 8 Empresa, 9 Codigo do Funcionario.
    ''' Inserting or reordering a column shifts every one of those indices.
    ''' </summary>
    Private lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Number of grid rows after binding. It is the loop bound for marking, validating and
    ''' processing. It stays 0 if loading fails before binding, which turns those loops into no-ops.
    ''' Being Int16, it holds at most 32767 rows.
    ''' </summary>
    Private lQtdGrid As Int16
    ''' <summary>
    ''' Holds the single grid table. That table is added without a name, so the DataSet names it
    ''' "Table1", which is the name the table style and the DataMember refer to.
    ''' </summary>
    Private dsDadosGrid As New DataSet
    ''' <summary>
    ''' Cash date passed in by the caller. Shifts opened on this date start pre-checked, and the
    ''' main entry of every received shift is dated with it.
    ''' </summary>
    Private lCxData As Date
    ''' <summary>
    ''' Caller's period. It is stamped on the Periodo property of every posted entry, separately
    ''' from each shift's own Periodo column, which only goes into texts and filters.
    ''' </summary>
    Private lCxPeriodo As String
    ''' <summary>
    ''' Starts at 1 but is overwritten in AjustaCaixaPista with Val of field 8. A non-numeric field
    ''' becomes 0, and the later LocalizarCodigo call then decides whether any posting can happen.
    ''' </summary>
    Private lCxCodigoLancamentoFinanceiro As Int16 = 1

    ''' <summary>
    ''' Each entity object lives as long as the form. Their LocalizarCodigo and LocalizarNome calls
    ''' return a Boolean and load the properties that are read right after the call.
    ''' </summary>
    Private AberturaCaixa As New cAberturaCaixa
    Private Cliente As New cCliente
    Private Funcionario As New cFuncionario
    Private IntegracaoCaixa As New cIntegracaoCaixa
    Private LancamentoFinanceiro As New cLancamentoFinanceiro
    Private MovimentoCaixaPista As New cMovimentoCaixaPista
    ''' <summary>
    ''' The one instance reused for every posting across all Inclui functions. Each function assigns
    ''' every property before Incluir, and the audit text reads the values back from it after the
    ''' insert.
    ''' </summary>
    Private MovimentoFinanceiro As New cMovimentoFinanceiro
    Private PortadorFinanceiro As New cPortadorFinanceiro
    Private TipoMovimentoCaixa As New cTipoMovimentoCaixa

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler MyBase.KeyDown, AddressOf RecebimentoCaixa_KeyDown
    End Sub

    ''' <summary>
    ''' Centres the form, reads the caller's parameters, then builds and fills the grid. The grid
    ''' must be filled here because every button works on its rows.
    ''' </summary>
    Private Sub RecebimentoCaixa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        sgp_variaveis_globais.CentraForm(Me)
        ' Parameters are read only when the caller marked the call as coming from finance;
        ' otherwise Close is requested. Close does not leave this handler, so AtualizaGridInclusao
        ' runs after either branch.
        If RetiraGString(1) = "Financeiro" Then
            AjustaCaixaPista()
        Else
            Me.Close()
        End If
        AtualizaGridInclusao()

    End Sub

    ''' <summary>
    ''' Parses positional fields out of a local copy of gString. Field 2 goes into lCxSql, field 3
    ''' is the cash date, field 4 the period and field 8 the financial entry code.
    ''' </summary>
    Private Sub AjustaCaixaPista()
        Dim lCxSql As String
        Dim lString As String

        lString = gString
        lCxSql = RetiraString(2, lString)
        ' Cleared after copying. Any later reader of gString finds it empty, and the fields below
        ' are parsed from lString instead.
        gString = ""

        ' CDate raises an InvalidCastException if field 3 is not a date the current culture can
        ' parse. That exception is not caught in this method.
        lCxData = CDate(RetiraString(3, lString))
        lCxPeriodo = RetiraString(4, lString)
        ' Val stops at the first non-numeric character. For example, "12X" gives 12 and an empty
        ' field gives 0. The result is narrowed to Int16.
        lCxCodigoLancamentoFinanceiro = Val(RetiraString(8, lString))

    End Sub

    ''' <summary>
    ''' Builds the grid table's columns from a column-layout query, then adds one row per pending
    ''' shift. The row status decides both its check mark and the Fechado text that ValidaCamposGrid
    ''' later tests. Finally the method binds the table to dtgDados and records the row count.
    ''' </summary>
    Private Sub AtualizaGridInclusao()

        Dim lDsTabela As New DataSet
        Dim lDsCxPista As New DataSet
        Dim lDvCxPista As New DataView
        Dim lDtTabela As New DataTable
        Dim lRow As DataRow
        Dim lDtCxPista As DataTable

        lQtdGrid = 0

        CriaColunasGrid("Table1")

#If DesignTime = 0 Then
        ' This query supplies only column names and types through its aliases. The rows it returns
        ' are never copied, so the filter value has no effect on the grid. Several aliases read
        ' the same source column, and each alias takes that column's type. For example, Receber
        ' gets the type of Inativo, and Valor gets the type of Preco de Custo.
        lSQL = "SELECT Produto.Inativo AS Receber, Produto.[Data do Acerto] AS Data, "
        lSQL &= "Produto.[Codigo do Grupo] AS Ilha, Produto.[Codigo do Grupo] AS Periodo, "
        lSQL &= "Produto.[Codigo do Grupo] AS TipoMovimento, Produto.Nome AS NomeMovimento, "
        lSQL &= "Produto.[Preco de Custo] AS Valor, Produto.Nome AS Fechado, "
        lSQL &= "Produto.[Codigo do Grupo] AS Empresa, Produto.[Codigo do Grupo] AS [Codigo do Funcionario]"
        lSQL &= "  FROM Produto"
        lSQL &= " WHERE Codigo = " & 0
        Try
            lDsTabela = AberturaCaixa.MontaDS(lSQL)
            ' The table is added empty and unnamed, so the DataSet names it "Table1". Its columns
            ' come from the loop below.
            dsDadosGrid.Tables.Add(lDtTabela)
            For lColuna As Int16 = 0 To lDsTabela.Tables(0).Columns.Count - 1
                ' Only the name and DataType of each column are copied, in query order. That order
                ' is the same as the column styles' order, so positional grid indices line up with
                ' the table.
                dsDadosGrid.Tables(0).Columns.Add(lDsTabela.Tables(0).Columns(lColuna).ColumnName, lDsTabela.Tables(0).Columns(lColuna).DataType)
            Next
            lDtCxPista = lDsTabela.Tables(0)
            'Grava as Colunas
            With dtgDados
                ' Lists shifts not yet flagged as received by finance, excluding movement type 4.
                ' Receiving a shift sets that flag inside IncluiMovimentoFinanceiro, so a received
                ' shift drops out of this list the next time the form opens.
                lSQL = "SELECT Empresa, [Data da Abertura], [Tipo do Movimento], Periodo, [Numero da Ilha], [Data do Fechamento], [Codigo do Funcionario]"
                lSQL &= "  FROM AberturaCaixa"
                lSQL &= " WHERE [Recebido Pelo Financeiro] = " & preparaBooleano(False)
                lSQL &= " AND [Tipo do Movimento] <> " & 4
                lDsCxPista = AberturaCaixa.MontaDS(lSQL)

                ' The DefaultView is unsorted, so grid rows keep the order in which the database
                ' returned them.
                lDvCxPista = lDsCxPista.Tables(0).DefaultView

                For a As Int16 = 0 To lDvCxPista.Count - 1
                    lRow = dsDadosGrid.Tables(0).NewRow()
                    If lDvCxPista(a).Item("Data da Abertura") = lCxData Then
                        lRow("Receber") = True
                    Else
                        lRow("Receber") = False
                    End If
                    lRow("Data") = lDvCxPista(a).Item("Data da Abertura")
                    lRow("Ilha") = lDvCxPista(a).Item("Numero da Ilha")
                    lRow("Periodo") = lDvCxPista(a).Item("Periodo")
                    lRow("TipoMovimento") = lDvCxPista(a).Item("Tipo do Movimento")
                    ' Resolves the movement type's display name. An unknown type shows "Não
                    ' Cadastrado" instead of failing.
                    If TipoMovimentoCaixa.LocalizarCodigo(lDvCxPista(a).Item("Tipo do Movimento")) Then
                        lRow("NomeMovimento") = TipoMovimentoCaixa.Nome
                    Else
                        lRow("NomeMovimento") = "Não Cadastrado"
                    End If

                    ' The displayed value is the shift total computed by TotalLancamentoPadrao
                    ' from the shift's key fields plus the fixed arguments 8 and 9. The main
                    ' posting later takes its Valor from this grid cell (column 6).
                    lRow("Valor") = MovimentoCaixaPista.TotalLancamentoPadrao(lDvCxPista(a).Item("Empresa"), _
                                                                          lDvCxPista(a).Item("Data da Abertura"), _
                                                                          lDvCxPista(a).Item("Periodo"), _
                                                                          lDvCxPista(a).Item("Numero da Ilha"), _
                                                                          lDvCxPista(a).Item("Tipo do Movimento"), _
                                                                          8, _
                                                                          9)

                    ' A null closing date means the shift is still open. Such a row is always
                    ' unchecked and shows "* Caixa Aberto *", and ValidaCamposGrid refuses it even
                    ' if the user checks it by hand.
                    If IsDBNull(lDvCxPista(a).Item("Data do Fechamento")) Then
                        lRow("Fechado") = "* Caixa Aberto *"
                        lRow("Receber") = False
                    Else
                        lRow("Fechado") = "OK para Recebimento"
                    End If
                    lRow("Empresa") = lDvCxPista(a).Item("Empresa")
                    lRow("Codigo do Funcionario") = lDvCxPista(a).Item("Codigo do Funcionario")
                    dsDadosGrid.Tables(0).Rows.Add(lRow)
                    ' Each added row is committed immediately, so the table has no pending
                    ' changes. The grid edits the user makes later are the only changes it will
                    ' carry.
                    dsDadosGrid.AcceptChanges()
                Next

                ' Only the style built for this load is kept, so the grid shows exactly the ten
                ' columns in the order the positional indices expect.
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = dsDadosGrid
                .DataMember = "Table1"
                ' The loop bound used by every later grid loop. It is set only after binding
                ' succeeds.
                lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
            End With

        Catch
            ' Any failure in the queries or row building lands here. The message comes from
            ' ErrorToString, and the grid keeps whatever rows were added before the error.
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


#End If

    End Sub

    ''' <summary>
    ''' Defines the ten grid columns. Their order is the contract for the numeric column indices
    ''' used by the posting and validation code. pNomeTabela must equal the bound table's name, or
    ''' the grid ignores the style.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        'Table Style...
        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        Dim TempColuna As DataGridBoolColumn
        Dim lColuna As DataGridTextBoxColumn

        '...Coluna - RECEBER..............................
        TempColuna = New DataGridBoolColumn
        ' This is the only editable column. NullValue is set to FalseValue so an empty cell reads
        ' as unchecked.
        With TempColuna
            .MappingName = "Receber"
            .HeaderText = "Receber"
            .Width = 55
            .NullText = ""
            .ReadOnly = False
            .NullValue = .FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(TempColuna)
        'fim coluna------

        '...Coluna - Data..............................
        lColuna = New DataGridTextBoxColumn
        With lColuna
            .MappingName = "Data"
            .HeaderText = "Data"
            .Width = 70
            .NullText = ""
            ' Shows only the date part. The posting code reads column 1 back as the date used for
            ' filters and as the main entry's document number.
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna------

        '...Coluna - Ilhas..............................
        lColuna = New DataGridTextBoxColumn
        With lColuna
            .MappingName = "Ilha"
            .HeaderText = "Ilha"
            .Width = 35
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna------

        '...Coluna - Periodo..............................
        lColuna = New DataGridTextBoxColumn
        With lColuna
            .MappingName = "Periodo"
            .HeaderText = "Período"
            .Width = 50
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna------

        '.....Tipo do Movimento invisível
        lColuna = New DataGridTextBoxColumn
        ' Width 0 hides the movement type code while keeping it at index 4, where the posting code
        ' reads it for filters and description texts.
        With lColuna
            .MappingName = "TipoMovimento"
            .HeaderText = "."
            .Width = 0
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna....


        '...Coluna - Nome...............................................
        lColuna = New DataGridTextBoxColumn
        With lColuna
            .MappingName = "NomeMovimento"
            .HeaderText = "Tipo de Caixa"
            .Width = 80
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna..................................................

        '...Coluna - Valor..............................................
        lColuna = New DataGridTextBoxColumn
        ' Formats with the current culture's separators; for example, 1234567.5 displays as
        ' 1,234,567.50 under a comma-grouping culture. IncluiMovimentoFinanceiro reads this cell
        ' back through fValidaValor.
        With lColuna
            .MappingName = "Valor"
            .HeaderText = "Valor."
            .Width = 70
            .NullText = ""
            .Format = "###,###,##0.00"
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        '...Coluna - Fechado............................................
        lColuna = New DataGridTextBoxColumn
        ' ValidaCamposGrid compares this text exactly with "OK para Recebimento". Changing either
        ' literal breaks receiving.
        With lColuna
            .MappingName = "Fechado"
            .HeaderText = "Situação"
            .Width = 120
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna..................................................

        '...Coluna - Empresa..............................................
        lColuna = New DataGridTextBoxColumn
        ' Column 8. Every posting function uses Val of this cell as MovimentoFinanceiro.Empresa.
        With lColuna
            .MappingName = "Empresa"
            .HeaderText = "Empresa"
            .Width = 80
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna..................................................

        '...Coluna - Codigo do Funcionario..............................................
        lColuna = New DataGridTextBoxColumn
        ' Column 9. The main posting appends it to DadosInterno and passes it as the employee
        ' argument when flagging the shift.
        With lColuna
            .MappingName = "Codigo do Funcionario"
            .HeaderText = "Cód.Func."
            .Width = 80
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'fim coluna..................................................


    End Sub

    ''' <summary>
    ''' Posts the shift's main entry and, inside the same transaction, flags the shift as received.
    ''' The accounts start from the financial entry code. The portador's ledger account then
    ''' replaces the debit account when the portador is found. Returns True only when both the
    ''' insert and the flag succeed. ProcessaRecebimentoCaixa runs the detail postings only in that
    ''' case.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiro(ByVal pLinha As Int16) As Boolean
        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lCodigoHistorico As Int16

        IncluiMovimentoFinanceiro = False

        ' Without the configured financial entry, nothing is posted and the caller counts this
        ' shift as not received.
        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            lCodigoHistorico = LancamentoFinanceiro.HistoricoPadrao

            ' When found, the portador's ledger account replaces the debit account. The credit
            ' account and history code stay those of the financial entry.
            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
            MovimentoFinanceiro.Data = lCxData
            MovimentoFinanceiro.NumeroMovimento = 1
            MovimentoFinanceiro.Valor = fValidaValor(dtgDados(pLinha, 6))
            ' The document number is the shift date from column 1. The entry's Data is the
            ' caller's cash date instead.
            MovimentoFinanceiro.NumeroDocumento = dtgDados(pLinha, 1)
            MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
            ' Builds the description from movement type, island and period. For example, type 1,
            ' island 2, period 3 gives "TM: 1 ILHA: 2 PERIODO: 3".
            MovimentoFinanceiro.Complemento = "TM: " & dtgDados(pLinha, 4) & " ILHA: " & _
                                             dtgDados(pLinha, 2) & " PERIODO: " & dtgDados(pLinha, 3)
            MovimentoFinanceiro.NumeroContaDebito = lContaDebito
            MovimentoFinanceiro.NumeroContaCredito = lContaCredito
            MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
            MovimentoFinanceiro.CodigoUsuario = gUsuario
            MovimentoFinanceiro.Periodo = lCxPeriodo
            ' Fields are separated by "|@|" in the order type, island, period, employee. For
            ' example, "TRANSF.CAIXA|@|1|@|2|@|3|@|15|@|". The detail postings use a different
            ' field order after their own tags.
            MovimentoFinanceiro.DadosInterno = "TRANSF.CAIXA|@|" & dtgDados(pLinha, 4) & "|@|" & _
                                               dtgDados(pLinha, 2) & "|@|" & _
                                               dtgDados(pLinha, 3) & "|@|" & _
                                               dtgDados(pLinha, 9) & "|@|"
            MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
            ' Formatting and parsing drop the time of day. The round trip assumes the current
            ' culture reads text in dd/MM/yyyy form.
            MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
            MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
            ' A time-only string converts to the earliest Date, which these two fields carry as
            ' their no-change value.
            MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
            MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

            ' The shift's main entry and the "received by finance" flag are inside this
            ' transaction. The audit record is written after the commit, outside it.
            Conectar.IniciaTransacao()
            If MovimentoFinanceiro.Incluir() Then
                ' This flags the shift as received before the main entry is committed. Arguments
                ' are passed as company, date, "NF", Periodo, Ilha, employee, movement type, True,
                ' with Periodo before Ilha. If this fails, the entry is rolled back and the
                ' function returns False.
                If Not AberturaCaixa.RecebeCaixaFinanceiro(Val(dtgDados(pLinha, 8)), dtgDados(pLinha, 1), "NF", Val(dtgDados(pLinha, 3)), Val(dtgDados(pLinha, 2)), Val(dtgDados(pLinha, 9)), Val(dtgDados(pLinha, 4)), True) Then
                    Conectar.DesfazTransacao()
                    MessageBox.Show("Não foi possível alterar a Abertura de Caixa para Recebido Pelo Financeiro", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Function
                End If
                ' The commit happens only after both the insert and the received flag succeed, so
                ' neither write is kept without the other.
                Conectar.ConfirmaTransacao()
                ' The audit record reads its values back from the shared object, which still holds
                ' this entry's data.
                GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                IncluiMovimentoFinanceiro = True

            Else
                Conectar.DesfazTransacao()
                MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' The message shows the code that was looked up. It is 0 when field 8 of gString was
            ' not numeric.
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Posts one entry per expense row recorded for this shift's date, island, period and movement
    ''' type. Returns True if at least one insert succeeded. It returns False when there are no
    ''' rows, when every insert fails, or when the financial entry is missing.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiroDespesa(ByVal pLinha As Int16) As Boolean

        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lCodigoHistorico As Int16
        Dim lDvDespesa As New DataView
        Dim lDsDespesa As DataSet
        Dim a As Int16

        IncluiMovimentoFinanceiroDespesa = False

        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            lCodigoHistorico = LancamentoFinanceiro.HistoricoPadrao

            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            '..Tratamento para quando houver uma configuracao de empresa ...
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "DESPESA CAIXA") Then
                lContaDebito = IntegracaoCaixa.ContaDebito
                lContaCredito = IntegracaoCaixa.ContaCredito
                lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao

            End If

            ' Grid cells go into the SQL text: the date through preparaData and the numbers
            ' through Val. A non-numeric cell becomes 0 in the filter.
            lSQL = "SELECT Valor, [Numero do Documento], [Data do Movimento], [Tipo do Movimento], Periodo, [Numero da Ilha],"
            lSQL &= "      Complemento"
            lSQL &= "  FROM Movimento_Despesa_Caixa"
            lSQL &= " WHERE [Data do Movimento] = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= " AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= " AND Periodo = " & Val(dtgDados(pLinha, 3))
            lSQL &= " AND [Tipo do Movimento] = " & Val(dtgDados(pLinha, 4))
            lDsDespesa = AberturaCaixa.MontaDS(lSQL)
            lDvDespesa = lDsDespesa.Tables(0).DefaultView

            ' Each insert stands alone, with no transaction. A failure shows a message and the
            ' loop continues with the next row.
            For a = 0 To lDvDespesa.Count - 1

                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                ' Detail entries carry the expense row's own date rather than the caller's cash
                ' date. Periodo below still comes from lCxPeriodo.
                MovimentoFinanceiro.Data = lDvDespesa.Item(a)("Data do Movimento")
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = lDvDespesa.Item(a)("Valor")
                MovimentoFinanceiro.NumeroDocumento = lDvDespesa.Item(a)("Numero do Documento")
                MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
                MovimentoFinanceiro.Complemento = lDvDespesa.Item(a)("Complemento")
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                MovimentoFinanceiro.DadosInterno = "TRANSF.DESP|@|" & lDvDespesa.Item(a)("Periodo") & "|@|" & _
                                                   lDvDespesa.Item(a)("Data do Movimento") & "|@|" & _
                                                   lDvDespesa.Item(a)("Numero da Ilha") & "|@|"
                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

                ' The result becomes True on the first success and stays True even if later rows
                ' fail.
                If MovimentoFinanceiro.Incluir() Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    IncluiMovimentoFinanceiroDespesa = True
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
            Next

        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Posts one entry per shortage row of type "F" or "V" for this shift's date, island and
    ''' period. Returns True if at least one insert succeeded.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiroFaltaCaixa(ByVal pLinha As Int16) As Boolean

        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lCodigoHistorico As Int16
        Dim lDvSobraFalta As New DataView
        Dim lDsSobraFalta As DataSet
        Dim a As Int16
        Dim l_linha As String
        Dim lHistorico As String
        Dim lContaDebitoPadrao As String
        Dim lContaCreditoPadrao As String
        Dim lCodigoHistoricoPadrao As Int16

        IncluiMovimentoFinanceiroFaltaCaixa = False

        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            lCodigoHistorico = LancamentoFinanceiro.HistoricoPadrao

            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            '..Tratamento para quando houver uma configuracao de empresa ...
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "DESPESAS C/ PESSOAL") Then
                lContaDebito = IntegracaoCaixa.ContaDebito
                lContaCredito = IntegracaoCaixa.ContaCredito
                lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao

            End If

            lSQL = "SELECT Valor, [Codigo do Funcionario], Data, [Tipo de Movimento], Periodo, [Numero da Ilha],"
            lSQL &= "      Observacao"
            lSQL &= "  FROM Movimento_Falta_Caixa"
            lSQL &= " WHERE Data = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= " AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= " AND Periodo = " & Val(dtgDados(pLinha, 3))
            ' Only types "F" and "V" are read here. Type "S" rows from the same table are posted
            ' by IncluiMovimentoFinanceiroSobraCaixa.
            lSQL &= " AND ([Tipo de Movimento] = " & preparaTexto("F")
            lSQL &= "      OR [Tipo de Movimento] = " & preparaTexto("V") & ")"

            lDsSobraFalta = AberturaCaixa.MontaDS(lSQL)
            lDvSobraFalta = lDsSobraFalta.Tables(0).DefaultView
            ' Saves the resolved starting accounts. They are restored at the top of each iteration
            ' so one row's type-specific override does not carry into the next row.
            lContaDebitoPadrao = lContaDebito
            lContaCreditoPadrao = lContaCredito
            lCodigoHistoricoPadrao = lCodigoHistorico

            For a = 0 To lDvSobraFalta.Count - 1
                lContaDebito = lContaDebitoPadrao
                lContaCredito = lContaCreditoPadrao
                lCodigoHistorico = lCodigoHistoricoPadrao

                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                MovimentoFinanceiro.Data = lDvSobraFalta.Item(a)("Data")
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = lDvSobraFalta.Item(a)("Valor")
                ' The complement starts as the employee code and becomes the employee name when
                ' the lookup succeeds. The lookup uses the global gEmpresa, not the row's company
                ' in column 8.
                l_linha = lDvSobraFalta.Item(a)("Codigo do Funcionario")
                If Funcionario.LocalizarCodigo(gEmpresa, lDvSobraFalta.Item(a)("Codigo do Funcionario")) Then
                    l_linha = Funcionario.Nome
                End If
                lHistorico = lDvSobraFalta.Item(a)("Observacao")
                ' Within the loop, each row can switch accounts again by its own type: "F" uses
                ' the "FALTA DE CAIXA" setting and "V" uses "DESPESAS C/ PESSOAL". When the
                ' setting is absent, the row uses the accounts set before the loop.
                If lDvSobraFalta.Item(a)("Tipo de Movimento") = "F" Then
                    If IntegracaoCaixa.LocalizarNome(gEmpresa, "FALTA DE CAIXA") Then
                        lContaDebito = IntegracaoCaixa.ContaDebito
                        lContaCredito = IntegracaoCaixa.ContaCredito
                        lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao
                    End If
                ElseIf lDvSobraFalta.Item(a)("Tipo de Movimento") = "V" Then
                    If IntegracaoCaixa.LocalizarNome(gEmpresa, "DESPESAS C/ PESSOAL") Then
                        lContaDebito = IntegracaoCaixa.ContaDebito
                        lContaCredito = IntegracaoCaixa.ContaCredito
                        lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao
                    End If
                End If
                ' The document number is the first ten characters of the row's observation. A
                ' shorter text is used whole.
                MovimentoFinanceiro.NumeroDocumento = Mid$(lHistorico, 1, 10)
                MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
                ' The employee name or code is cut to 50 characters.
                MovimentoFinanceiro.Complemento = Mid$(l_linha, 1, 50)
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                ' Uses the same "TRANSF.DESP" tag as expense postings, followed by period, date
                ' and island.
                MovimentoFinanceiro.DadosInterno = "TRANSF.DESP|@|" & lDvSobraFalta.Item(a)("Periodo") & "|@|" & _
                                                   lDvSobraFalta.Item(a)("Data") & "|@|" & _
                                                   lDvSobraFalta.Item(a)("Numero da Ilha") & "|@|"
                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

                If MovimentoFinanceiro.Incluir() Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    IncluiMovimentoFinanceiroFaltaCaixa = True
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Next

        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Posts one entry per fuel note of this shift's date, island and period, taken from both the
    ''' open-note table and the paid-note table. The value is the note total minus the computed
    ''' discount. Returns True if at least one insert succeeded.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiroNotaAbast(ByVal pLinha As Int16) As Boolean

        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lCodigoHistorico As Int16
        Dim lDvNotaAbast As New DataView
        Dim lDsNotaAbast As DataSet
        Dim a As Int16
        Dim l_linha As String

        IncluiMovimentoFinanceiroNotaAbast = False

        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            lCodigoHistorico = LancamentoFinanceiro.HistoricoPadrao

            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            '..Tratamento para quando houver uma configuracao de empresa ...
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "NOTA ABASTECIMENTO") Then
                lContaDebito = IntegracaoCaixa.ContaDebito
                lContaCredito = IntegracaoCaixa.ContaCredito
                lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao

            End If

            ' The discount is rounded to cents per note. For example, a unit discount of 0.035 on
            ' 30 units gives 1.05. UNION drops rows identical in every selected column, so a note
            ' present unchanged in both tables is posted once.
            lSQL = "SELECT  [Valor Total], ROUND([Valor Desconto Unitario] * Quantidade,2) AS [Total Desconto],"
            lSQL &= "        [Numero da Nota], [Codigo do Cliente], [Data do Abastecimento], [Tipo do Movimento],"
            lSQL &= "       Periodo, [Numero da Ilha]"
            lSQL &= "  FROM Movimento_Nota_Abastecimento"
            lSQL &= " WHERE [Data do Abastecimento] = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= "   AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= "   AND Periodo = " & Val(dtgDados(pLinha, 3))
            lSQL &= " UNION "
            lSQL &= "SELECT [Valor Total], ROUND([Valor Desconto Unitario] * Quantidade,2) AS [Total Desconto],"
            lSQL &= "       [Numero da Nota], [Codigo do Cliente], [Data do Abastecimento], [Tipo do Movimento],"
            lSQL &= "       Periodo, [Numero da Ilha]"
            lSQL &= "  FROM Baixa_Nota_Abastecimento"
            lSQL &= " WHERE [Data do Abastecimento] = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= "   AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= "   AND Periodo = " & Val(dtgDados(pLinha, 3))
            lDsNotaAbast = AberturaCaixa.MontaDS(lSQL)
            lDvNotaAbast = lDsNotaAbast.Tables(0).DefaultView

            For a = 0 To lDvNotaAbast.Count - 1

                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                MovimentoFinanceiro.Data = lDvNotaAbast.Item(a)("Data do Abastecimento")
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = lDvNotaAbast.Item(a)("Valor Total")
                ' Both branches work out to Valor Total minus Total Desconto. On a total of
                ' 100.00, a discount of 2.50 gives 97.50 and a discount of -2.50 gives 102.50.
                If lDvNotaAbast.Item(a)("Total Desconto") < 0 Then
                    MovimentoFinanceiro.Valor += -lDvNotaAbast.Item(a)("Total Desconto")
                Else
                    MovimentoFinanceiro.Valor -= lDvNotaAbast.Item(a)("Total Desconto")
                End If

                MovimentoFinanceiro.NumeroDocumento = lDvNotaAbast.Item(a)("Numero da Nota")
                MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
                ' The complement is the client code, replaced by the client's company name when
                ' found, then cut to 50 characters.
                l_linha = lDvNotaAbast.Item(a)("Codigo do Cliente")
                If Cliente.LocalizarCodigo(lDvNotaAbast.Item(a)("Codigo do Cliente")) Then
                    l_linha = Cliente.RazaoSocial
                End If
                MovimentoFinanceiro.Complemento = Mid$(l_linha, 1, 50)
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                ' Tag "TRANSF.NTABAST", followed by period, fill date and island.
                MovimentoFinanceiro.DadosInterno = "TRANSF.NTABAST|@|" & lDvNotaAbast.Item(a)("Periodo") & "|@|" & _
                                                   lDvNotaAbast.Item(a)("Data do Abastecimento") & "|@|" & _
                                                   lDvNotaAbast.Item(a)("Numero da Ilha") & "|@|"
                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

                If MovimentoFinanceiro.Incluir() Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    IncluiMovimentoFinanceiroNotaAbast = True
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Next

        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Posts one entry per paid fuel note whose payment date, island and period match the shift.
    ''' Each insert runs in its own transaction. The value follows the same total-minus-discount
    ''' rule as IncluiMovimentoFinanceiroNotaAbast. Returns True if at least one insert succeeded.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiroNotaBaixada(ByVal pLinha As Int16) As Boolean

        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lCodigoHistorico As Int16
        Dim lDvNotaAbast As New DataView
        Dim lDsNotaAbast As DataSet
        Dim a As Int16
        Dim l_linha As String

        IncluiMovimentoFinanceiroNotaBaixada = False

        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            lCodigoHistorico = LancamentoFinanceiro.HistoricoPadrao

            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            '..Tratamento para quando houver uma configuracao de empresa ...
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "BAIXA NOTA ABASTECIMENTO DINHEIRO") Then
                lContaDebito = IntegracaoCaixa.ContaDebito
                lContaCredito = IntegracaoCaixa.ContaCredito
                lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao

            End If

            lSQL = "SELECT  [Data do Pagamento], [Valor Total], [Numero da Nota], [Codigo do Cliente],"
            lSQL &= "       ROUND([Valor Desconto Unitario] * Quantidade,2) AS [Total Desconto],"
            lSQL &= "       Periodo, [Data do Abastecimento], [Numero da Ilha]"
            lSQL &= "  FROM Baixa_Nota_Abastecimento"
            ' The filter is on the payment date, while IncluiMovimentoFinanceiroNotaAbast filters
            ' on the fill date. A note from this table can therefore match both functions when the
            ' two dates fall on the shift date.
            lSQL &= " WHERE [Data do Pagamento] = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= "   AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= "   AND Periodo = " & Val(dtgDados(pLinha, 3))
            lDsNotaAbast = AberturaCaixa.MontaDS(lSQL)
            lDvNotaAbast = lDsNotaAbast.Tables(0).DefaultView

            For a = 0 To lDvNotaAbast.Count - 1

                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                ' The entry is dated with the payment date. The fill date goes into the complement
                ' and DadosInterno.
                MovimentoFinanceiro.Data = lDvNotaAbast.Item(a)("Data do Pagamento")
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = lDvNotaAbast.Item(a)("Valor Total")
                If lDvNotaAbast.Item(a)("Total Desconto") < 0 Then
                    MovimentoFinanceiro.Valor += -lDvNotaAbast.Item(a)("Total Desconto")
                Else
                    MovimentoFinanceiro.Valor -= lDvNotaAbast.Item(a)("Total Desconto")
                End If
                MovimentoFinanceiro.NumeroDocumento = lDvNotaAbast.Item(a)("Numero da Nota")
                MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
                'Complemento optamos por deixar em separado por nota
                l_linha = Space(50)
                ' Positions 1 to 5 hold the zero-padded client code. For example, client 42 gives
                ' "00042".
                Mid$(l_linha, 1, 5) = Format(lDvNotaAbast.Item(a)("Codigo do Cliente"), "00000")
                If Cliente.LocalizarCodigo(lDvNotaAbast.Item(a)("Codigo do Cliente")) Then
                    ' A found client's name overwrites positions 1 to 39, replacing the code. Only
                    ' as many characters as the name has are replaced, so a name under five
                    ' characters leaves the end of the code visible.
                    Mid$(l_linha, 1, 39) = Mid$(Cliente.RazaoSocial, 1, 39)
                End If
                ' Positions 41 to 50 hold the fill date as dd/MM/yyyy, and position 40 stays a
                ' blank separator.
                Mid$(l_linha, 41, 10) = Format(lDvNotaAbast.Item(a)("Data do Abastecimento"), "dd/MM/yyyy")


                MovimentoFinanceiro.Complemento = Mid$(l_linha, 1, 50)
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                MovimentoFinanceiro.DadosInterno = "TRANSF.NT.ABAST.BX.|@|" & lDvNotaAbast.Item(a)("Periodo") & "|@|" & _
                                                   lDvNotaAbast.Item(a)("Data do Abastecimento") & "|@|" & _
                                                   lDvNotaAbast.Item(a)("Numero da Ilha") & "|@|"
                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

                ' Each note's insert is committed or rolled back on its own. A failure affects
                ' only that note, and earlier notes stay committed.
                Conectar.IniciaTransacao()
                If MovimentoFinanceiro.Incluir() Then
                    Conectar.ConfirmaTransacao()
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    IncluiMovimentoFinanceiroNotaBaixada = True
                Else
                    Conectar.DesfazTransacao()
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Next

        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Posts one entry per cheque issued on this shift's date, island and period. The cheque number
    ''' becomes the document number and the issuer becomes the complement. Returns True if at least
    ''' one insert succeeded.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiroCheque(ByVal pLinha As Int16) As Boolean

        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lCodigoHistorico As Int16
        Dim lDvNotaAbast As New DataView
        Dim lDsNotaAbast As DataSet
        Dim a As Int16

        IncluiMovimentoFinanceiroCheque = False

        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            lCodigoHistorico = LancamentoFinanceiro.HistoricoPadrao

            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            '..Tratamento para quando houver uma configuracao de empresa ...
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "CHEQUE PRE-DATADO") Then
                lContaDebito = IntegracaoCaixa.ContaDebito
                lContaCredito = IntegracaoCaixa.ContaCredito
                lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao
            End If

            lSQL = "SELECT Valor, [Numero do Cheque], Emitente, [Data de Emissao], [Tipo do Movimento],"
            lSQL &= "      Periodo, [Numero da Ilha]"
            lSQL &= "  FROM Movimento_Cheque"
            lSQL &= " WHERE [Data de Emissao] = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= " AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= " AND Periodo = " & Val(dtgDados(pLinha, 3))
            lDsNotaAbast = AberturaCaixa.MontaDS(lSQL)
            lDvNotaAbast = lDsNotaAbast.Tables(0).DefaultView

            For a = 0 To lDvNotaAbast.Count - 1

                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                MovimentoFinanceiro.Data = lDvNotaAbast.Item(a)("Data de Emissao")
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = lDvNotaAbast.Item(a)("Valor")
                MovimentoFinanceiro.NumeroDocumento = lDvNotaAbast.Item(a)("Numero do Cheque")
                MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
                MovimentoFinanceiro.Complemento = lDvNotaAbast.Item(a)("Emitente")
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                ' Tag "TRANSF.CHPRED", followed by period, issue date and island.
                MovimentoFinanceiro.DadosInterno = "TRANSF.CHPRED|@|" & lDvNotaAbast.Item(a)("Periodo") & "|@|" & _
                                                   lDvNotaAbast.Item(a)("Data de Emissao") & "|@|" & _
                                                   lDvNotaAbast.Item(a)("Numero da Ilha") & "|@|"

                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

                If MovimentoFinanceiro.Incluir() Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    IncluiMovimentoFinanceiroCheque = True
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Next

        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Posts discount entries from the shift's own cash movements in two passes over
    ''' MovimentoCaixaPista. Both passes use the same resolved accounts and history. Returns True if
    ''' any insert in either pass succeeded.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiroDesconto(ByVal pLinha As Int16) As Boolean
        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lCodigoHistorico As Int16
        Dim lDvDescontoAbast As New DataView
        Dim lDsDescontoAbast As DataSet
        Dim a As Int16


        IncluiMovimentoFinanceiroDesconto = False

        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            ' The history code defaults to the fixed 23 instead of the financial entry's standard
            ' history. The "DESCONTOS CONCEDIDOS" setting below can still replace it.
            lCodigoHistorico = 23
            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            '..Tratamento para quando houver uma configuracao de empresa ...
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "DESCONTOS CONCEDIDOS") Then
                lContaDebito = IntegracaoCaixa.ContaDebito
                lContaCredito = IntegracaoCaixa.ContaCredito
                lCodigoHistorico = IntegracaoCaixa.HistoricoPadrao
            End If

            lSQL = "SELECT Valor, [Numero do Documento], Complemento, Data, [Tipo do Movimento],"
            lSQL &= "      Periodo, [Numero da Ilha]"
            lSQL &= "  FROM MovimentoCaixaPista"
            lSQL &= " WHERE Data = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= " AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= " AND Periodo = " & Val(dtgDados(pLinha, 3))
            ' First pass: movements with standard entry code 23, tagged "TRANSF.DESCCONCED".
            lSQL &= " AND [Codigo do Lancamento Padrao] = " & 23

            lDsDescontoAbast = AberturaCaixa.MontaDS(lSQL)
            lDvDescontoAbast = lDsDescontoAbast.Tables(0).DefaultView

            For a = 0 To lDvDescontoAbast.Count - 1
                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                MovimentoFinanceiro.Data = lDvDescontoAbast.Item(a)("Data")
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = lDvDescontoAbast.Item(a)("Valor")
                MovimentoFinanceiro.NumeroDocumento = lDvDescontoAbast.Item(a)("Numero do Documento")
                MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
                MovimentoFinanceiro.Complemento = lDvDescontoAbast.Item(a)("Complemento")
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                MovimentoFinanceiro.DadosInterno = "TRANSF.DESCCONCED|@|" & lDvDescontoAbast.Item(a)("Periodo") & "|@|" & _
                                 lDvDescontoAbast.Item(a)("Data") & "|@|" & _
                                 lDvDescontoAbast.Item(a)("Numero da Ilha") & "|@|"

                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

                If MovimentoFinanceiro.Incluir() Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    IncluiMovimentoFinanceiroDesconto = True
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Next

            ' The second pass reuses the same buffer, dataset and view variables, so nothing from
            ' the first pass is read after this point.
            lSQL = "SELECT Valor, [Numero do Documento], Complemento, Data, [Tipo do Movimento],"
            lSQL &= "      Periodo, [Numero da Ilha]"
            lSQL &= "  FROM MovimentoCaixaPista"
            lSQL &= " WHERE Data = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= " AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= " AND Periodo = " & Val(dtgDados(pLinha, 3))
            ' Second pass: movements with standard entry code 3 whose debit account equals the
            ' fixed account number in this filter, tagged "TRANSF.DESCNOTA".
            lSQL &= " AND [Codigo do Lancamento Padrao] = 3"
            lSQL &= " AND [Numero da Conta Debito] = " & preparaTexto("461010001")

            lDsDescontoAbast = AberturaCaixa.MontaDS(lSQL)
            lDvDescontoAbast = lDsDescontoAbast.Tables(0).DefaultView

            For a = 0 To lDvDescontoAbast.Count - 1
                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                MovimentoFinanceiro.Data = lDvDescontoAbast.Item(a)("Data")
                MovimentoFinanceiro.NumeroMovimento = 1
                MovimentoFinanceiro.Valor = lDvDescontoAbast.Item(a)("Valor")
                MovimentoFinanceiro.NumeroDocumento = lDvDescontoAbast.Item(a)("Numero do Documento")
                MovimentoFinanceiro.CodigoHistorico = lCodigoHistorico
                MovimentoFinanceiro.Complemento = lDvDescontoAbast.Item(a)("Complemento")
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                MovimentoFinanceiro.DadosInterno = "TRANSF.DESCNOTA|@|" & lDvDescontoAbast.Item(a)("Periodo") & "|@|" & _
                                 lDvDescontoAbast.Item(a)("Data") & "|@|" & _
                                 lDvDescontoAbast.Item(a)("Numero da Ilha") & "|@|"

                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")

                If MovimentoFinanceiro.Incluir() Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    ' The result is shared by both passes, so a success in either pass makes it
                    ' True.
                    IncluiMovimentoFinanceiroDesconto = True
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Next


        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function
    ''' <summary>
    ''' Posts one entry per surplus row of type "S" for this shift's date, island and period. The
    ''' recorded value is negated. Returns True if at least one insert succeeded.
    ''' </summary>
    Private Function IncluiMovimentoFinanceiroSobraCaixa(ByVal pLinha As Int16) As Boolean
        Dim lContaDebito As String
        Dim lContaCredito As String
        Dim lDvSobraCaixa As New DataView
        Dim lDsSobraCaixa As DataSet
        Dim a As Int16
        Dim lComplemento As String
        Dim lCodigoDoHistorico As Int16

        IncluiMovimentoFinanceiroSobraCaixa = False

        If LancamentoFinanceiro.LocalizarCodigo(lCxCodigoLancamentoFinanceiro) Then
            lContaDebito = LancamentoFinanceiro.ContaDebito
            lContaCredito = LancamentoFinanceiro.ContaCredito
            lCodigoDoHistorico = LancamentoFinanceiro.HistoricoPadrao

            If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
                lContaDebito = PortadorFinanceiro.NumeroContaContabil
            End If

            '..Tratamento para quando houver uma configuracao de empresa ...
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "SOBRA DE CAIXA") Then
                lContaDebito = IntegracaoCaixa.ContaDebito
                lContaCredito = IntegracaoCaixa.ContaCredito
                lCodigoDoHistorico = IntegracaoCaixa.HistoricoPadrao

            End If

            lSQL = "SELECT Valor, [Codigo do Funcionario], Data, [Tipo de Movimento], Periodo, [Numero da Ilha],"
            lSQL &= "      Observacao"
            lSQL &= "  FROM Movimento_Falta_Caixa"
            lSQL &= " WHERE Data = " & preparaData(dtgDados(pLinha, 1))
            lSQL &= " AND [Numero da Ilha] = " & Val(dtgDados(pLinha, 2))
            lSQL &= " AND Periodo = " & Val(dtgDados(pLinha, 3))
            lSQL &= " AND [Tipo de Movimento] = " & preparaTexto("S")

            lDsSobraCaixa = AberturaCaixa.MontaDS(lSQL)
            lDvSobraCaixa = lDsSobraCaixa.Tables(0).DefaultView

            For a = 0 To lDvSobraCaixa.Count - 1

                MovimentoFinanceiro.Empresa = Val(dtgDados(pLinha, 8))
                MovimentoFinanceiro.Data = lDvSobraCaixa.Item(a)("Data")
                MovimentoFinanceiro.NumeroMovimento = 1
                ' The sign is flipped, so a surplus of 15.00 is posted as -15.00.
                MovimentoFinanceiro.Valor = lDvSobraCaixa.Item(a)("Valor") * -1
                ' The document number starts as the employee code and becomes the first ten
                ' characters of the employee name when the lookup by gEmpresa succeeds.
                MovimentoFinanceiro.NumeroDocumento = lDvSobraCaixa.Item(a)("Codigo do Funcionario")
                If Funcionario.LocalizarCodigo(gEmpresa, lDvSobraCaixa.Item(a)("Codigo do Funcionario")) Then
                    MovimentoFinanceiro.NumeroDocumento = Mid$(Funcionario.Nome, 1, 10)
                End If
                MovimentoFinanceiro.CodigoHistorico = lCodigoDoHistorico
                ' The observation is prefixed with "SOBRA CX: " and cut to 50 characters, so only
                ' the first 40 characters of the observation survive.
                lComplemento = "SOBRA CX: " & lDvSobraCaixa.Item(a)("Observacao")
                MovimentoFinanceiro.Complemento = Mid$(lComplemento, 1, 50)
                MovimentoFinanceiro.NumeroContaDebito = lContaDebito
                MovimentoFinanceiro.NumeroContaCredito = lContaCredito
                MovimentoFinanceiro.CodigoPortador = gPortadorFinanceiro
                MovimentoFinanceiro.CodigoUsuario = gUsuario
                MovimentoFinanceiro.Periodo = lCxPeriodo
                ' Shares the "TRANSF.DESP" tag with expense and shortage postings.
                MovimentoFinanceiro.DadosInterno = "TRANSF.DESP|@|" & lDvSobraCaixa.Item(a)("Periodo") & "|@|" & _
                                                   lDvSobraCaixa.Item(a)("Data") & "|@|" & _
                                                   lDvSobraCaixa.Item(a)("Numero da Ilha") & "|@|"

                MovimentoFinanceiro.CodigoLancamentoFinanceiro = lCxCodigoLancamentoFinanceiro
                MovimentoFinanceiro.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovimentoFinanceiro.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovimentoFinanceiro.DataAlteracao = CDate("00:00:00")
                MovimentoFinanceiro.HoraAlteracao = CDate("00:00:00")


                If MovimentoFinanceiro.Incluir() Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & MovimentoFinanceiro.Data & " Portador:" & _
                                                       MovimentoFinanceiro.CodigoPortador & " Per:" & _
                                                       MovimentoFinanceiro.Periodo & " Doc:" & _
                                                       MovimentoFinanceiro.NumeroDocumento & " Vlr:" & _
                                                       MovimentoFinanceiro.Valor)
                    IncluiMovimentoFinanceiroSobraCaixa = True
                Else
                    MessageBox.Show("Não foi possível incluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            Next

        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & ControlChars.Lf & _
                            "Lançamento Financeiro Inexistente:" & lCxCodigoLancamentoFinanceiro, "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Function

    ''' <summary>
    ''' Sets the check column of every bound row through the grid indexer. Marking all also checks
    ''' open shifts, which ValidaCamposGrid then rejects.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim l_linha As Int16
        'atualizado para que possa
        'marcar desmarcar a tabela
        If lQtdGrid > 0 Then
            ' The bound comes from lQtdGrid, so it does nothing when loading failed or found no
            ' shifts.
            For l_linha = 0 To lQtdGrid - 1
                dtgDados(l_linha, 0) = pMarca
            Next
        End If

    End Sub

    ''' <summary>
    ''' For each checked row, posts the main entry first. The detail postings run only if that main
    ''' entry succeeded. The counter reports how many shifts were received.
    ''' </summary>
    Private Sub ProcessaRecebimentoCaixa()

        Dim Linha As Int16
        Dim lTotalRecebido As Int16 = 0

        For Linha = 0 To lQtdGrid - 1
            If dtgDados(Linha, 0) = True Then
                ' The main entry commits together with the received flag. The detail postings
                ' below run after that commit, and their results are not checked. A failed detail
                ' insert only shows its own message, and the shift still counts as received.
                If IncluiMovimentoFinanceiro(Linha) Then
                    lTotalRecebido += 1
                    ' Detail postings run in this order. Each one refills the shared
                    ' MovimentoFinanceiro object before its inserts, so no values leak between
                    ' them.
                    IncluiMovimentoFinanceiroDespesa(Linha)
                    IncluiMovimentoFinanceiroFaltaCaixa(Linha)
                    IncluiMovimentoFinanceiroSobraCaixa(Linha)
                    IncluiMovimentoFinanceiroNotaAbast(Linha)
                    IncluiMovimentoFinanceiroCheque(Linha)
                    IncluiMovimentoFinanceiroDesconto(Linha)
                    IncluiMovimentoFinanceiroNotaBaixada(Linha)
                End If
            End If
        Next

        ' The total counts only rows whose main entry succeeded. For example, three checked rows
        ' with one failure report 2.
        If lTotalRecebido > 0 Then
            MessageBox.Show("Foi recebido " & lTotalRecebido & " caixa(s).", "Processamento Concluído!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Não foi recebido nenhum caixa.", "Erro no Processamento!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when at least one row is checked and no checked row lacks the "OK para
    ''' Recebimento" status. With nothing checked it returns False without a message, so btnOk does
    ''' nothing.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim l_linha As Int16

        ValidaCamposGrid = False

        For l_linha = 0 To lQtdGrid - 1
            ' A null check cell is skipped, so comparing it with True below cannot fail.
            If IsDBNull(dtgDados(l_linha, 0)) = False Then
                If dtgDados(l_linha, 0) = True Then

                    ' The first checked row that is not closed stops the scan with one message.
                    ' That row and the rows after it are not examined further.
                    If Not dtgDados(l_linha, 7) = "OK para Recebimento" Then
                        MessageBox.Show("Caixa aberto não pode ser recebido!", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidaCamposGrid = False
                        Exit For
                    End If
                    ValidaCamposGrid = True
                End If
            End If
        Next

    End Function
    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    ''' <summary>
    ''' Posting runs only after validation passes. The form is closed after posting whatever the
    ''' outcome, so it must be reopened to receive more shifts.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If ValidaCamposGrid() Then
            ProcessaRecebimentoCaixa()
            ' Calls the exit handler directly, so the close behaviour stays in one place.
            btnSair_Click(btnSair, New System.EventArgs)
        End If

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes each key press, with the OK and exit buttons, to the shared TeclaFuncao helper.
    ''' </summary>
    Private Sub RecebimentoCaixa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
