' Windows Forms screen that marks cheques as in custody or clears that mark. Leaving the
' final-date box validates the date range and then calls AtualizaGridInclusao. That method loads
' the company's cheques, filtered by emission or due date, into a grid with one checkbox per row.
' The totals labels are recalculated when the grid's current cell changes. Ok writes today's date
' as the custody date for checked rows and clears it for unchecked ones. lQtdGrid is the row count
' that bounds every grid loop, and the column order set by CriaColunasGrid fixes the cell indices
' used everywhere else.
Imports OleDb
Imports System.Windows.Forms
Imports System.Math

Public Class MovimentoCustodiaCheque
    Inherits System.Windows.Forms.Form

    Private lSQL As String
    ''' <summary>
    ''' Holds the loaded row count; CalculaColunasGrid, MarcaDesmarcaGrid, AtualizaTabela and
    ''' ValidaCamposGrid all loop from 0 to lQtdGrid - 1, so it must match the bound table.
    ''' </summary>
    Private lTotal As Decimal
    ''' <summary>
    ''' Re-entry guard for dtgDados_CurrentCellChanged, so the totals are not recalculated
    ''' recursively while the recalculation itself is running.
    ''' </summary>
    Private ExecutaCellChanged As Boolean = True
    ''' <summary>
    ''' Built by CriaColunasGrid and attached to the grid in AtualizaGridInclusao; its MappingName
    ''' must equal the bound table's name.
    ''' </summary>
    Private lTableStyle As DataGridTableStyle
    Private lQtdGrid As Int16
    Private dsDadosGrid As New DataSet()
    Public TabelaGenerica As Object
    Private Banco As New CadastroDLL.cBanco
    Private MovimentoCheque As New CadastroDLL.cMovimentoCheque
    Private conn As OleDbConnection
    Private cmd As OleDbCommand
    Private drTabela As OleDbDataReader

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' KeyDown is wired here by hand rather than with Handles, so function keys pressed
        ' anywhere on the form reach TeclaFuncao.
        AddHandler MyBase.KeyDown, AddressOf MovimentoCustodiaCheque_KeyDown
    End Sub

#End Region

    Private Sub MovimentoCustodiaCheque_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.Arrow

        CentraForm(Me)
        ' Both date boxes start at today, so the initial range covers a single day.
        txtDataInicial.Text = fMascaraData(Today.Date)
        txtDataFinal.Text = fMascaraData(Today.Date)

    End Sub

    Private Sub AtualizaGridInclusao()
        Dim lDS As New DataSet
        Dim lDV As New DataView
        Dim LDT As New DataTable
        Dim lRow As DataRow
        Dim lTable As DataTable
        Dim i As Int16

        ' Reset first so that, if loading throws, the Finally block sees zero rows and sends focus
        ' to btnSair instead of the grid.
        lQtdGrid = 0
        CriaColunasGrid("Table1")

        ' The alias names and the column data types are what matter here. The TOP 1 query's result
        ' is used only as a template for the grid table's columns, and its row values are ignored.
        lSQL = "SELECT TOP 1 Inativo AS Custodia, Unidade AS Banco, Unidade AS Agencia, Unidade AS Conta, "
        lSQL = lSQL & "Unidade AS Cheque, [Data do Acerto] AS Emissao, [Data do Acerto] AS Vencimento, [Estoque Fisico] AS Valor"
        lSQL = lSQL & "  FROM Produto"
        lSQL = lSQL & " WHERE Codigo = " & CStr(1)

        Try
            lDS = MovimentoCheque.MontaDS(lSQL)
            '=============================================================================================================
            dsDadosGrid = New DataSet
            ' A DataTable with no name gets the name "Table1" when added to a DataSet, which is
            ' what CriaColunasGrid("Table1") and SetDataBinding expect.
            dsDadosGrid.Tables.Add(LDT)
            '=============================================================================================================

            For i = 0 To lDS.Tables(0).Columns.Count - 1
                dsDadosGrid.Tables(0).Columns.Add(lDS.Tables(0).Columns(i).ColumnName, lDS.Tables(0).Columns(i).DataType)
            Next
            '=================================================================================================================
            lSQL = "SELECT [Banco Agencia], [Numero da Conta], [Numero do Cheque], [Data de Emissao], "
            lSQL = lSQL & "[Data do Vencimento], Valor, [Data da Custodia]"
            lSQL = lSQL & "  FROM Movimento_Cheque"
            lSQL = lSQL & " WHERE Empresa = " & CStr(gEmpresa)
            ' The radio button chooses which date column the inclusive range filters on. Changing
            ' it has no effect until the final-date box is left again.
            If rbtDataEmissao.Checked Then
                lSQL = lSQL & "   AND [Data de Emissao] >= " & preparaData(CDate(txtDataInicial.Text))
                lSQL = lSQL & "   AND [Data de Emissao] <= " & preparaData(CDate(txtDataFinal.Text))
            Else
                lSQL = lSQL & "   AND [Data do Vencimento] >= " & preparaData(CDate(txtDataInicial.Text))
                lSQL = lSQL & "   AND [Data do Vencimento] <= " & preparaData(CDate(txtDataFinal.Text))
            End If
            lSQL = lSQL & " ORDER BY [Banco Agencia], [Numero da Conta], [Numero do Cheque]"
            lDS = MovimentoCheque.MontaDS(lSQL)

            lTable = lDS.Tables(0)
            lDV = lDS.Tables(0).DefaultView
            ' -------------------------------------------------------------------
            ' Adiciona linhas ao dataset
            ' -------------------------------------------------------------------
            For i = 0 To lDV.Count - 1
                lRow = dsDadosGrid.Tables(0).NewRow()

                lRow("Custodia") = False
                ' The checkbox starts checked when the stored custody date parses as a date, and
                ' unchecked otherwise.
                If IsDate(lDV.Item(i)("Data da Custodia")) Then lRow("Custodia") = True

                ' Characters 1–3 of "Banco Agencia" are read as the bank code and characters 4–7
                ' as the agency. For example, "2370456" gives bank 237, shown as "237-" plus the
                ' bank's name, and agency "0456". An unknown code is still shown, padded to three
                ' digits and marked as nonexistent.
                If Banco.LocalizarCodigo(Val(Mid(lDV.Item(i)("Banco Agencia"), 1, 3))) Then
                    lRow("Banco") = Format(Banco.Codigo, "000") & "-" & Banco.Nome
                Else
                    lRow("Banco") = Format(Val(Mid(lDV.Item(i)("Banco Agencia"), 1, 3)), "000") & "-** INEXISTENTE **"
                End If
                lRow("Agencia") = Mid(lDV.Item(i)("Banco Agencia"), 4, 4)
                lRow("Conta") = lDV.Item(i)("Numero da Conta")
                lRow("Cheque") = lDV.Item(i)("Numero do Cheque")
                lRow("Emissao") = lDV.Item(i)("Data de Emissao")
                lRow("Vencimento") = lDV.Item(i)("Data do Vencimento")
                lRow("Valor") = lDV.Item(i)("Valor")

                dsDadosGrid.Tables(0).Rows.Add(lRow)
                ' Accepting after each add leaves every loaded row unchanged, so later checkbox
                ' edits are the only pending changes.
                dsDadosGrid.AcceptChanges()
            Next
            '---------------------------------------------------------------
            With dtgDados
                ' The style collection is cleared before the new style is added, because a grid
                ' cannot hold two styles mapped to the same table name.
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .SetDataBinding(dsDadosGrid, "Table1")

                lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
            End With
        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Ok is enabled only when rows were loaded; with none, focus goes to the exit button.
            If lQtdGrid > 0 Then
                btnOk.Enabled = True
                dtgDados.Focus()
            Else
                btnSair.Focus()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Counts checked rows and sums their Valor. Column 0 is the checkbox and column 7 is Valor, in
    ''' the order CriaColunasGrid adds them. A checked row whose Valor is DBNull adds to neither
    ''' total. For example, two checked rows worth 10.50 and 4.50 show 2 and 15.00.
    ''' </summary>
    Private Sub CalculaColunasGrid()
        Dim j As Int16
        Dim lTotalValor, lTotalQtd As Decimal

        lTotalValor = 0
        lTotalQtd = 0
        Try
            For j = 0 To lQtdGrid - 1
                If dtgDados.Item(j, 0) = True Then
                    If Not IsDBNull(dtgDados.Item(j, 7)) Then
                        lTotalQtd = lTotalQtd + 1
                        lTotalValor = lTotalValor + dtgDados.Item(j, 7)
                    End If
                End If
            Next
            lblTotalQtd.Text = FormatNumber(lTotalQtd, 0)
            lblTotalValor.Text = FormatNumber(lTotalValor, 2)
        Catch
            MessageBox.Show(ErrorToString(), "Erro no cálculo de colunas!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' The order of the styles added here sets the cell indices used through dtgDados.Item. They
    ''' are 0 Custodia, 1 Banco, 2 Agencia, 3 Conta, 4 Cheque, 5 Vencimento, 6 Emissao and 7 Valor.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        Dim TableBoolColumn As New DataGridBoolColumn
        With TableBoolColumn
            .MappingName = "Custodia"
            .HeaderText = "Custodia"
            .Width = 40
            .NullText = ""
            .ReadOnly = False
            ' A null cell is treated as the false value, so a row with no value shows as
            ' unchecked.
            .NullValue = .FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(TableBoolColumn)

        Dim TableColumn As New DataGridTextBoxColumn
        With TableColumn
            .MappingName = "Banco"
            .HeaderText = "Banco"
            .Width = 150
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TableColumn)

        TableColumn = New DataGridTextBoxColumn
        With TableColumn
            .MappingName = "Agencia"
            .HeaderText = "Agência"
            .Width = 50
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TableColumn)

        TableColumn = New DataGridTextBoxColumn
        With TableColumn
            .MappingName = "Conta"
            .HeaderText = "N.Conta"
            .Width = 80
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TableColumn)

        TableColumn = New DataGridTextBoxColumn
        With TableColumn
            .MappingName = "Cheque"
            .HeaderText = "N.Cheque"
            .Width = 80
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TableColumn)

        TableColumn = New DataGridTextBoxColumn
        With TableColumn
            .MappingName = "Emissao"
            .HeaderText = "Dt.Emissão"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TableColumn)

        TableColumn = New DataGridTextBoxColumn
        With TableColumn
            .MappingName = "Vencimento"
            .HeaderText = "Dt.Venc."
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(TableColumn)

        TableColumn = New DataGridTextBoxColumn
        With TableColumn
            .MappingName = "Valor"
            .HeaderText = "Valor"
            .Width = 70
            .NullText = ""
            .Format = "n"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TableColumn)

    End Sub

    ''' <summary>
    ''' Sets every loaded row's checkbox cell to the given value. It does not recalculate totals
    ''' itself; they refresh on the next current-cell change.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim i As Int16

        If lQtdGrid > 0 Then
            For i = 0 To lQtdGrid - 1
                dtgDados.Item(i, 0) = pMarca
            Next
        End If

    End Sub

    Private Sub AtualizaTabela()
        Dim i As Int16
        Dim lGravado As Boolean

        Try
            For i = 0 To lQtdGrid - 1
                ' Each row is looked up by company, due date (column 5), account (column 3) and
                ' cheque number (column 4). The same key is passed to AlterarCustodia, so the
                ' update targets the row just found.
                If MovimentoCheque.LocalizarRegistro(gEmpresa, dtgDados.Item(i, 5), dtgDados.Item(i, 3), dtgDados.Item(i, 4)) Then
                    ' lGravado marks whether this row needs writing. Rows whose custody date
                    ' already matches the checkbox state are skipped, so re-running Ok with no
                    ' changes writes nothing.
                    lGravado = False
                    If dtgDados.Item(i, 0) = True Then
                        ' A checked row gets today's date unless it already has it.
                        If MovimentoCheque.DataCustodia <> Now.Date Then
                            lGravado = True
                            MovimentoCheque.DataCustodia = fMascaraData(Now.Date.ToString())
                        End If
                    Else
                        ' An unchecked row is cleared to the time-only value 00:00:00, which as a
                        ' Date means 1/1/0001 midnight. That write happens only if the row has
                        ' some other date.
                        If MovimentoCheque.DataCustodia <> CDate("00:00:00") Then
                            lGravado = True
                            MovimentoCheque.DataCustodia = CDate("00:00:00")
                        End If
                    End If
                    If lGravado Then
                        If Not MovimentoCheque.AlterarCustodia(gEmpresa, dtgDados.Item(i, 5), dtgDados.Item(i, 3), dtgDados.Item(i, 4)) Then
                            ' A failed update or a missing cheque shows a message and the loop
                            ' goes on to the next row. The final success message still appears
                            ' after the loop.
                            MessageBox.Show("Não foi possível alterar o registro.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Else
                    MessageBox.Show("Cheque inexistente!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Next
            MessageBox.Show("Processamento Concluído com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch
            ' Any exception ends the whole loop; rows already written stay written, and the error
            ' text is logged before the generic message.
            CriaLogSGP(Me.GetType.Name & ":AtualizaTabela - Erro inesperado", Err.Description, "")
            MessageBox.Show("Erro não identificado.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when both boxes hold dates and the start is not after the end; equal dates
    ''' pass. On failure, focus moves to the box to correct.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If
        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If
        ValidaCampos = True

    End Function

    ''' <summary>
    ''' True when at least one loaded row has its checkbox set.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim i As Int16

        ValidaCamposGrid = False
        For i = 0 To lQtdGrid - 1
            If dtgDados.Item(i, 0) = True Then
                ValidaCamposGrid = True
            End If
        Next

    End Function

    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The default button is No, so pressing Enter on the prompt does not process the cheques.
        If MessageBox.Show("Deseja realmente processar os cheques?", "Custódia de Cheque", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            AtualizaTabela()
            btnSair.Focus()
        End If

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()

    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        ' The mask is removed while editing, and the first four characters are selected so typing
        ' replaces them. The Leave handler puts the mask back.
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim lKeyCode As Int16 = Asc(e.KeyChar)

        ' Enter moves focus to the final date, and the code is zeroed so the key itself is
        ' discarded.
        If lKeyCode = 13 Then
            lKeyCode = 0
            txtDataFinal.Focus()
        End If
        ValidaInteiro(lKeyCode)
        ' Any key whose code is zero after ValidaInteiro is swallowed.
        If lKeyCode = 0 Then e.Handled = True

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
        Dim lKeyCode As Int16 = Asc(e.KeyChar)

        If lKeyCode = 13 Then
            lKeyCode = 0
            ' Enter here moves focus to Ok, which makes the Leave handler below run and reload the
            ' grid.
            btnOk.Focus()
        End If
        ValidaInteiro(lKeyCode)
        If lKeyCode = 0 Then e.Handled = True

    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
        ' The grid is rebuilt only here, after the date range validates; an invalid range leaves
        ' the previous grid in place.
        If ValidaCampos() Then AtualizaGridInclusao()
    End Sub

    Private Sub dtgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        ' Totals are refreshed whenever the current cell moves, so they reflect checkbox edits as
        ' of the last cell change.
        If ExecutaCellChanged Then
            ExecutaCellChanged = False
            CalculaColunasGrid()
            ExecutaCellChanged = True
        End If
    End Sub

    Private Sub MovimentoCustodiaCheque_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes the key event to TeclaFuncao together with the Ok and exit buttons.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
