' Shows rows of Movimento_Abastecimento joined with Produto for the current company in a grid,
' filtered by one user-chosen column, comparison and value. On load, a query on
' Movimento_Abastecimento with Empresa = 0 supplies the column names for cboCampo, and cboOperador
' gets fixed comparison labels. Inicializa restores the saved field, operator and value, or
' defaults to Bico Igual 1, and runs AtualizaGrid. AtualizaGrid formats the value by the column's
' data type, builds lSQl and calls MontaGrid to bind it. OK saves the choice and reruns the query,
' while Enter or a double-click on a row packs that row into gString and closes the form.
Option Strict Off
Option Explicit On

Imports CadastroDLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class ConsultaAbastecimento
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Read by both Load and Activated to decide whether Inicializa runs; Load puts a nonzero value
	''' back to 0.
	''' </summary>
	Dim lFlagConsulta As Short
	''' <summary>
	''' Full query that AtualizaGrid builds and MontaGrid binds; it must be assigned before
	''' MontaGrid runs.
	''' </summary>
	Dim lSQl As String
	''' <summary>
	''' Used only to read the table's column names and data types, in PreencheCampos and
	''' AtualizaGrid.
	''' </summary>
	Dim lISQL As String
	
	''' <summary>
	''' Data access object; each MontaDS call runs the given SQL and returns a DataSet, and this
	''' form reads Tables(0) or the table named Movimento_Abastecimento.
	''' </summary>
	Dim MovimentoAbastecimento As New cMovimentoAbastecimento

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' Routes the form's KeyDown to TeclaFuncao together with the OK and Sair buttons.
		AddHandler MyBase.KeyDown, AddressOf ConsultaAbastecimento_KeyDown
	End Sub

	Private Sub ConsultaAbastecimento_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' The first activation sets lFlagConsulta to 1, and Inicializa runs only when the flag was 0.
		' Load does not set the flag, so Load and the first activation both run Inicializa.
		If lFlagConsulta = 0 Then
            lFlagConsulta = 1
            Inicializa()
            txtCondicao.Focus()
        Else
			lFlagConsulta = 1
		End If
	End Sub
	Private Sub ConsultaAbastecimento_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
	Private Sub ConsultaAbastecimento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)
        ' Set before PreencheCampos, which reads its columns to fill cboCampo.
        lISQL = "SELECT * FROM Movimento_Abastecimento WHERE Empresa = 0"
        PreencheCampos()
        PreencheOperador()
        ' Comes after both combo lists are filled, because Inicializa selects items from them.
        If lFlagConsulta = 0 Then
            Inicializa()
            txtCondicao.Focus()
        Else
            lFlagConsulta = 0
        End If
    End Sub

	''' <summary>
	''' Turns the three filter controls into a WHERE clause and refreshes the grid; any exception,
	''' including a failed CDate, CBool or CDec conversion, is reported in the Catch and leaves the
	''' grid unchanged.
	''' </summary>
	Private Sub AtualizaGrid()
		Dim i As Integer
        Dim odataset As New DataSet
        Dim lcampo, lcondicao, loperador As String
        Dim oDados As System.Data.DataTable
		Try
			lcampo = cboCampo.Text
			' Strips the brackets that PreencheCampos adds, so the name matches the DataTable
			' column: "[Valor Unitario]" has length 16, and Mid(s, 2, 14) gives "Valor Unitario".
			If Mid(lcampo, 1, 1) = "[" Then
				lcampo = Mid(lcampo, 2, Len(lcampo) - 2)
			End If
			lcondicao = txtCondicao.Text
            oDados = MovimentoAbastecimento.MontaDS(lISQL).Tables(0)
            ' If no column name matches, lcondicao stays as the raw typed text.
            For i = 0 To oDados.Columns.Count - 1
                If oDados.Columns(i).ColumnName = lcampo Then
                    ' Like on text wraps the value in % wildcards and doubles single quotes, so
                    ' O'Neil becomes '%O''Neil%'.
                    If oDados.Columns(i).DataType.ToString = "System.String" And cboOperador.Text = "Semelhante" Then
                        lcondicao = "'%" & Replace(lcondicao, "'", "''") & "%'"
                    ElseIf oDados.Columns(i).DataType.ToString = "System.String" And cboOperador.Text <> "Semelhante" Then
                        ' Other text comparisons use single quotes, and embedded single quotes are
                        ' doubled.
                        lcondicao = "'" & Replace(lcondicao, "'", "''") & "'"
                    ElseIf oDados.Columns(i).DataType.ToString = "System.DateTime" Then
                        ' Access takes #month/day/year# literals and SQL Server gets a quoted
                        ' day/month/year string; with neither flag set, the typed text is used
                        ' unchanged.
                        If bdAccess Then
                            lcondicao = "#" & VB6.Format(CDate(lcondicao), "mm/dd/yyyy") & "#"
                        Else
                            If bdSqlServer Then
                                lcondicao = "'" & VB6.Format(CDate(lcondicao), "dd/MM/yyyy") & "'"
                            End If
                        End If
                    ElseIf oDados.Columns(i).DataType.ToString = "System.Boolean" Then
                        ' CBool parses the text, and the literal comes from preparaBooleano, the
                        ' same helper used for the fixed Acerto filter.
                        lcondicao = preparaBooleano(CBool(lcondicao))
                    ElseIf TipoNumerico(oDados.Columns(i).DataType) Then
                        ' CDec parses the text in the current culture, and the invariant output
                        ' always uses a dot, so "1,5" under a comma-decimal culture becomes 1.5.
                        lcondicao = CDec(lcondicao).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        lcondicao = "'" & Replace(lcondicao, "'", "''") & "'"
                    End If
                End If
            Next i
            oDados.Dispose()

			' These labels must match those added in PreencheOperador; any other text leaves
			' loperador unset.
			If cboOperador.Text = "Diferente" Then
				loperador = "<>"
			ElseIf cboOperador.Text = "Igual" Then 
				loperador = "="
			ElseIf cboOperador.Text = "Maior" Then 
				loperador = ">"
			ElseIf cboOperador.Text = "Maior Igual" Then 
				loperador = ">="
			ElseIf cboOperador.Text = "Menor" Then 
				loperador = "<"
			ElseIf cboOperador.Text = "Menor Igual" Then 
				loperador = "<="
			ElseIf cboOperador.Text = "Semelhante" Then 
                loperador = "Like"
            End If
			' When validation fails, a message has already been shown and the grid keeps its
			' previous contents.
			If ValidaCampos() Then
				lSQl = ""
				lSQl = lSQl & "SELECT Movimento_Abastecimento.Bico, Produto.Nome, Movimento_Abastecimento.Quantidade,"
				lSQl = lSQl & "       Movimento_Abastecimento.[Valor Unitario], (Movimento_Abastecimento.[Valor Total] - Movimento_Abastecimento.[Valor do Desconto]) AS [Valor Total], Movimento_Abastecimento.Data, Movimento_Abastecimento.Hora,"
				lSQl = lSQl & "       Movimento_Abastecimento.Encerrante, Movimento_Abastecimento.[Codigo do Produto]"
				lSQl = lSQl & "  FROM Movimento_Abastecimento, Produto"
				' gEmpresa limits the rows to the current company.
				lSQl = lSQl & " WHERE Movimento_Abastecimento.Empresa = " & gEmpresa
				lSQl = lSQl & "   AND Movimento_Abastecimento.[Codigo do Produto] = Produto.Codigo"
                ' Only rows whose Acerto is false are listed.
                lSQl = lSQl & "   AND Movimento_Abastecimento.Acerto = " & preparaBooleano(False)
                If cboCampo.SelectedIndex <> -1 Then
                    ' cboCampo.Text is used with its brackets, which the SQL needs for column
                    ' names that contain spaces.
                    lSQl = lSQl & " AND Movimento_Abastecimento." & cboCampo.Text & " " & loperador & " " & lcondicao
                End If
                ' Rows come out in chronological order, with Bico breaking ties at the same time.
                lSQl = lSQl & " ORDER BY Movimento_Abastecimento.Data, Movimento_Abastecimento.Hora, Movimento_Abastecimento.Bico"
				MontaGrid()
			End If
		Catch excep As System.Exception
			' Error 3075 gets a short "invalid condition" message, and every other error shows the
			' runtime's error text.
			If Err.Number = 3075 Then
				MessageBox.Show("Condição inválida.", "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Else
				MessageBox.Show(ErrorToString(), "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		End Try
	End Sub

	''' <summary>
	''' Called from Closed; it has no body.
	''' </summary>
	Private Sub Finaliza()
	End Sub

	''' <summary>
	''' True for all integer, floating-point and Decimal type codes; any other type, such as String,
	''' Boolean or DateTime, returns False.
	''' </summary>
	Private Function TipoNumerico(ByVal tipo As System.Type) As Boolean
		Select Case System.Type.GetTypeCode(tipo)
			Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
				Return True
		End Select
		Return False
	End Function

	Private Sub Inicializa()
        Dim Campo, Operando As String
		Dim i As Short
		Campo = "Bico"
		Operando = "Igual"
		txtCondicao.Text = "1"
		' When a saved configuration exists for this form's name, pieces 1 to 3 of gString give
		' field, operator and value, in the order btnOk_Click passes them to
		' GravaConfiguracaoConsulta.
		If BuscaConfiguracaoConsulta(Me.Name) Then
			Campo = RetiraGString(1)
			Operando = RetiraGString(2)
			txtCondicao.Text = RetiraGString(3)
			' Cleared so the loaded configuration is not left in gString, which MarcaCelulas uses
			' to hand back the chosen row.
			gString = ""
		End If

		' Walks the items until the text matches; if none matches, the last item stays selected,
		' and an empty list leaves the index at -1.
		cboCampo.SelectedIndex = -1
		For i = 0 To cboCampo.Items.Count - 1
			cboCampo.SelectedIndex = i
			If cboCampo.Text = Campo Then
				Exit For
			End If
		Next 
		cboOperador.SelectedIndex = -1
		For i = 0 To cboOperador.Items.Count - 1
			cboOperador.SelectedIndex = i
			If cboOperador.Text = Operando Then
				Exit For
			End If
		Next 
		' Runs the query at once with the restored or default filter.
		AtualizaGrid()
	End Sub

	Private Sub MarcaCelulas()
		gString = ""
		' Grid columns 0, 5 and 6 are Bico, Data and Hora in MontaGrid's order; for Bico 3 the
		' result is "3|@|" plus the date and time, each followed by "|@|". Rows whose Bico is not
		' a positive number leave gString empty.
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
			gString = dgDados.Item(dgDados.CurrentRowIndex, 0) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 5) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 6) & "|@|"
		End If
	End Sub

	''' <summary>
	''' Grid order follows the order of the Add calls, not the ColsN numbering; each MappingName
	''' must equal a column alias in lSQl.
	''' </summary>
	Private Sub MontaGrid()
        Dim Cols0 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols1 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols2 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols3 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols4 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols5 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols6 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols7 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Cols8 As New System.Windows.Forms.DataGridTextBoxColumn
        Dim Tabela As New DataGridTableStyle
        With Tabela
            ' Must equal the table name passed to SetDataBinding, or the style is not applied.
            .MappingName = "Movimento_Abastecimento"

            With Cols0
                .MappingName = "Bico"
                .HeaderText = "Bico."
                .Width = 35
                .Alignment = HorizontalAlignment.Center
            End With
            Tabela.GridColumnStyles.Add(Cols0)

            With Cols7
                .MappingName = "Nome"
                .HeaderText = "Produto"
                .Width = 150
                .Alignment = HorizontalAlignment.Left
            End With
            Tabela.GridColumnStyles.Add(Cols7)

            With Cols6
                .MappingName = "Quantidade"
                .HeaderText = "Quant."
                .Width = 40
                .Format = "n"
                .Alignment = HorizontalAlignment.Right
            End With
            Tabela.GridColumnStyles.Add(Cols6)

            With Cols5
                .MappingName = "Valor Unitario"
                .HeaderText = "Vlr.Unit."
                .Width = 60
                .Format = "n"
                .Alignment = HorizontalAlignment.Right
            End With
            Tabela.GridColumnStyles.Add(Cols5)

            With Cols4
                ' Bound to the SQL alias, which holds the total minus the discount.
                .MappingName = "Valor Total"
                .HeaderText = "Vlr.Total."
                .Width = 60
                .Format = "n"
                .Alignment = HorizontalAlignment.Right
            End With
            Tabela.GridColumnStyles.Add(Cols4)

            With Cols3
                .MappingName = "Data"
                .HeaderText = "Data."
                .Width = 80
                .Format = "dd/MM/yyyy"
                .Alignment = HorizontalAlignment.Center
            End With
            Tabela.GridColumnStyles.Add(Cols3)

            With Cols2
                .MappingName = "Hora"
                .HeaderText = "Hora."
                .Width = 80
                .Format = "HH:mm:ss"
                .Alignment = HorizontalAlignment.Center
            End With
            Tabela.GridColumnStyles.Add(Cols2)

            With Cols1
                .MappingName = "Encerrante"
                .HeaderText = "Encerrante"
                .Width = 80
                .Format = "n"
                .Alignment = HorizontalAlignment.Right
            End With
            Tabela.GridColumnStyles.Add(Cols1)

            With Cols8
                .MappingName = "Codigo do Produto"
                .HeaderText = "Cod.Prod."
                .Width = 80
                .Alignment = HorizontalAlignment.Left
            End With
            Tabela.GridColumnStyles.Add(Cols8)
        End With

        ' Binding errors are reported here, so they do not reach AtualizaGrid's Catch.
        Try
            With dgDados
                .TableStyles.Clear()
                .TableStyles.Add(Tabela)
                ' Both at once: Mono's DataGrid, given DataSource and then DataMember, empties the table style.
                .SetDataBinding(MovimentoAbastecimento.MontaDS(lSQl), "Movimento_Abastecimento")
            End With

        Catch
            MessageBox.Show(ErrorToString(), "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
	End Sub

	''' <summary>
	''' Column names that contain a space get brackets, so "Valor Unitario" becomes "[Valor
	''' Unitario]" and can be placed straight into SQL. Items are appended without clearing, so this
	''' is called only once, from Load.
	''' </summary>
	Private Sub PreencheCampos()
        Dim i, j, l As Integer
        Dim oDados As System.Data.DataTable
        Dim lTeste As String
		oDados = MovimentoAbastecimento.MontaDS(lISQL).Tables(0)
        For j = 0 To oDados.Columns.Count - 1
            lTeste = oDados.Columns(j).ColumnName
            For i = 1 To Len(lTeste)
                If Mid(lTeste, i, 1) = " " Then
                    lTeste = "[" & lTeste & "]"
                    Exit For
                End If
            Next i
            cboCampo.Items.Add(lTeste)
        Next j
        oDados.Dispose()
    End Sub

	''' <summary>
	''' The labels and their text must match the If chain in AtualizaGrid that maps them to SQL
	''' operators.
	''' </summary>
	Private Sub PreencheOperador()

		cboOperador.Items.Clear()
		cboOperador.Items.Add("Diferente")
		cboOperador.Items.Add("Igual")
		cboOperador.Items.Add("Maior")
		cboOperador.Items.Add("Maior Igual")
		cboOperador.Items.Add("Menor")
		cboOperador.Items.Add("Menor Igual")
		cboOperador.Items.Add("Semelhante")

	End Sub

	''' <summary>
	''' Checks field, then operator, then value, focuses the first missing one, and returns nonzero
	''' only when all three are set.
	''' </summary>
	Public Function ValidaCampos() As Short
		ValidaCampos = False
        If cboCampo.SelectedIndex = -1 Then
            MessageBox.Show("Informe o campo a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCampo.Focus()
        ElseIf cboOperador.SelectedIndex = -1 Then
            MessageBox.Show("Informe o operando a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboOperador.Focus()
        ElseIf txtCondicao.Text = "" Then
            MessageBox.Show("Informe a condição testada.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCondicao.Focus()

        Else
            ValidaCampos = True
        End If

    End Function

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnOk.Click
        ' Saved before querying, so the next Inicializa restores this filter.
        GravaConfiguracaoConsulta(Me.Name, Me.cboCampo.Text, Me.cboOperador.Text, Me.txtCondicao.Text)
        AtualizaGrid()
        dgDados.Focus()
    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub cboCampo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboCampo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves to the operator combo, and the key is marked handled so it goes no further.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboOperador.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub cboOperador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboOperador.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves on to the condition box.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCondicao.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtCondicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCondicao.Enter
        ' Selects the whole text on entry, so typing replaces the previous condition.
        txtCondicao.SelectionStart = 0
        txtCondicao.SelectionLength = Len(txtCondicao.Text)
    End Sub

    Private Sub txtCondicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCondicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter in the condition box acts as a click on OK.
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk_Click(Me.BtnOk, New System.EventArgs())
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        ' Packs the current row into gString before closing, so the caller receives the selection.
        MarcaCelulas()
        Me.btnSair_Click(Me.btnSair, New System.EventArgs())
    End Sub

    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter in the grid chooses the current row and closes, as a double-click does.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If KeyAscii = 0 Then e.Handled = True
            MarcaCelulas()
            Me.btnSair_Click(Me.btnSair, New System.EventArgs())
        End If
    End Sub

    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim hti As System.Windows.Forms.DataGrid.HitTestInfo = dgDados.HitTest(New Point(e.X, e.Y))
        ' A click on any cell makes it current and highlights its whole row, so MarcaCelulas reads
        ' the clicked row.
        If hti.Type = System.Windows.Forms.DataGrid.HitTestType.Cell Then
            dgDados.CurrentCell = New System.Windows.Forms.DataGridCell(hti.Row, hti.Column)
            dgDados.Select(hti.Row)
        End If
    End Sub

    Private Sub ConsultaAbastecimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, BtnOk, btnSair)
    End Sub
End Class
