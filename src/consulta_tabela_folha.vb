' Searches the Tabela_Folha table by one column, one operator and a typed condition, and shows the
' matching rows in a grid. The constructor fills the column list from the schema of lISQL and
' fills the operator list. Inicializa then restores the last saved choice, or defaults to [Mes
' Ano] and Maior Igual, and runs the first search. AtualizaGrid turns the choices into lSQl, and
' MontaGrid binds that query to dgDados. Double-clicking a row or pressing Enter on it leaves the
' row's first cell plus "|@|" in gString and closes the form.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class consulta_tabela_folha
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set to 1 on Deactivate and read in the constructor, where it chooses whether the grid and
	''' defaults are set up.
	''' </summary>
	Dim lFlagConsulta As Short
	Dim lSQl As String
	''' <summary>
	''' Read only for its column names and data types, never shown in the grid.
	''' </summary>
	Dim lISQL As String
	Dim TabelaFolha As New CadastroDLL.CTabelaFolha
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		CentraForm(Me)
		lISQL = "SELECT * FROM Tabela_Folha WHERE [Salario Minimo] = 0"
		PreencheCampos()
		PreencheOperador()
		' Cleared so a caller sees no selection unless a row is picked before the form closes.
		gString = ""
		If lFlagConsulta = 0 Then
			FormaGrid()
			Inicializa()
			txt_condicao.Focus()
		Else
			lFlagConsulta = 0
		End If
		AddHandler MyBase.KeyDown, AddressOf consulta_tabela_folha_KeyDown
	End Sub
	
	Private Sub AtualizaGrid()
		
		On Error GoTo Trata_erro
		
		Dim lOperador As String
		Dim rsConsulta As DataTable
		Dim rsCampo As DataSet
		
		Dim j As Integer
		Dim lCampo As String
		Dim lCondicao As String
		Dim lAchouCampo As Boolean
		lOperador = ""
		lAchouCampo = False
        rsCampo = New DataSet
		' PreencheCampos bracketed names that contain spaces, so they are stripped here to match
		' ColumnName; "[Mes Ano]" has length 9, so Mid(…, 2, 7) gives "Mes Ano".
		If Mid(cbo_campo.Text, 1, 1) = "[" Then
			lCampo = Mid(cbo_campo.Text, 2, Len(cbo_campo.Text) - 2)
		Else
			lCampo = cbo_campo.Text
		End If
		lCondicao = txt_condicao.Text
		' Fetches the schema again to learn the chosen column's DataType, which decides how the
		' condition is quoted.
		rsConsulta = TabelaFolha.MontaDS(lISQL).Tables(0)
		For j = 0 To rsConsulta.Columns.Count - 1
			If rsConsulta.Columns(j).ColumnName = lCampo Then
				lAchouCampo = True
				' Text columns double any single quote, and Semelhante wraps the text in %
				' wildcards for Like, so ab becomes '%ab%'.
				If rsConsulta.Columns(j).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then
					lCondicao = "'%" & Replace(lCondicao, "'", "''") & "%" & "'"
				ElseIf rsConsulta.Columns(j).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then 
					lCondicao = "'" & Replace(lCondicao, "'", "''") & "'"
				ElseIf rsConsulta.Columns(j).DataType.ToString = "System.DateTime" Then 
					If bdAccess Then
						lCondicao = "#" & VB6.Format(CDate(lCondicao), "mm/dd/yyyy") & "#"
					ElseIf bdSqlServer Then
						lCondicao = "'" & VB6.Format(CDate(lCondicao), "dd/MM/yyyy") & "'"
					End If
				ElseIf Not IsNumeric(lCondicao) Then
					Err.Raise(3075)
				Else
					' Invariant culture writes a point as the decimal mark whatever the current
					' culture, so 1,5 read as 1.5 under a decimal-comma culture goes into the SQL
					' as 1.5.
					lCondicao = CDbl(lCondicao).ToString(System.Globalization.CultureInfo.InvariantCulture)
				End If
			End If
		Next 
		rsConsulta.Dispose()
		If Not lAchouCampo Then
			Err.Raise(3075)
		End If
		If cbo_operador.Text = "Diferente" Then
			lOperador = "<>"
		ElseIf cbo_operador.Text = "Igual" Then 
			lOperador = "="
		ElseIf cbo_operador.Text = "Maior" Then 
			lOperador = ">"
		ElseIf cbo_operador.Text = "Maior Igual" Then 
			lOperador = ">="
		ElseIf cbo_operador.Text = "Menor" Then 
			lOperador = "<"
		ElseIf cbo_operador.Text = "Menor Igual" Then 
			lOperador = "<="
		ElseIf cbo_operador.Text = "Semelhante" Then 
			lOperador = "Like"
		End If
		' The condition is converted before this check, so an empty condition on a numeric column
		' raises 3075 before ValidaCampos can show its own message.
		If ValidaCampos Then
			lSQl = ""
			lSQl = lSQl & "SELECT [Mes Ano], [Salario Minimo], [Cesta Basica], [Salario Familia 1],"
			lSQl = lSQl & "       [Salario Familia Acima de], [Salario Familia 2], [Valor Inicial 1],"
			lSQl = lSQl & "       [Valor Final 1], [Percentual 1], [Valor Inicial 2], [Valor Final 2],"
			lSQl = lSQl & "       [Percentual 2], [Valor Inicial 3], [Valor Final 3], [Percentual 3],"
			lSQl = lSQl & "       [Valor Inicial 4], [Valor Final 4], [Percentual 4], [Observacao 1],"
			lSQl = lSQl & "       [Observacao 2], [Observacao 3]"
			lSQl = lSQl & "  FROM Tabela_Folha"
			If cbo_campo.SelectedIndex <> -1 Then
				' The combo text is used as listed, so names with spaces keep their brackets and
				' stay valid SQL.
				lSQl = lSQl & " WHERE Tabela_Folha." & cbo_campo.Text & " " & lOperador & " " & lCondicao
			End If
			lSQl = lSQl & " ORDER BY [Mes Ano]"
			FormaGrid()
			MontaGrid()
		End If
		
		Exit Sub
' Error 3075, whether raised here or reported by the database, gets the fixed message, and any
' other error shows its own text.
Trata_erro: 
		If Err.Number = 3075 Then
			MsgBox("Condição inválida.", MsgBoxStyle.Information, "Erro de Consulta")
		Else
			MsgBox(ErrorToString,  , "Erro de Consulta")
		End If
	End Sub
	
	Private Sub Finaliza()
		
	End Sub
	
	Private Sub FormaGrid()
		
		
	End Sub
	
	Private Sub MarcaCelulas()
		
		gString = ""
		' Leaves gString empty when nothing is bound or the current row is outside the bound rows.
		If dgDados.DataSource Is Nothing OrElse dgDados.CurrentRowIndex < 0 OrElse dgDados.CurrentRowIndex >= Me.BindingContext(dgDados.DataSource, dgDados.DataMember).Count Then
			Exit Sub
		End If
		' Column 0 is [Mes Ano], the first column in the SELECT built by AtualizaGrid.
		If dgDados.Item(dgDados.CurrentRowIndex, 0) <> "" Then
			gString = dgDados.Item(dgDados.CurrentRowIndex, 0) & "|@|"
		End If

	End Sub
	
	Private Sub MontaGrid()
		dgDados.DataSource = TabelaFolha.MontaDS(lSQl)
		' Needs the DataSet from MontaDS to contain a table named Tabela_Folha.
		dgDados.DataMember = "Tabela_Folha"
	End Sub
	
	Private Sub PreencheCampos()
		
		Dim rs As DataTable
		Dim i As Integer
		Dim j As Integer
		Dim x As String
		
		rs = TabelaFolha.MontaDS(lISQL).Tables(0)
		For i = 0 To rs.Columns.Count - 1
			x = rs.Columns(i).ColumnName
			' A name that contains a space is wrapped once in brackets, so "Mes Ano" becomes "[Mes
			' Ano]" and "Ano" stays as it is.
			For j = 1 To Len(x)
				If Mid(x, j, 1) = " " Then
					x = "[" & x & "]"
					Exit For
				End If
			Next 
			cbo_campo.Items.Add(x)
		Next 
		rs.Dispose()
	End Sub
	
	Private Sub PreencheOperador()
		cbo_operador.Items.Clear()
		cbo_operador.Items.Add("Diferente")
		cbo_operador.Items.Add("Igual")
		cbo_operador.Items.Add("Maior")
		cbo_operador.Items.Add("Maior Igual")
		cbo_operador.Items.Add("Menor")
		cbo_operador.Items.Add("Menor Igual")
		cbo_operador.Items.Add("Semelhante")
	End Sub
	
	Private Sub cbo_campo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_campo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Enter moves focus to the next field and is swallowed so it is not typed into the field.
		If KeyAscii = 13 Then
			KeyAscii = 0
			cbo_operador.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub cbo_operador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_operador.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_condicao.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Checks field, operator and condition in that order, focuses the first one that is missing,
	''' and returns True only when all three are filled.
	''' </summary>
	Function ValidaCampos() As Short
		
		Dim FuncValidaCampos As Short
		FuncValidaCampos = False
		If cbo_campo.SelectedIndex = -1 Then
			MsgBox("Informe o campo a ser testado.", MsgBoxStyle.Information, "Atenção!")
			cbo_campo.Focus()
		ElseIf cbo_operador.SelectedIndex = -1 Then 
			MsgBox("Informe o operando a ser testado.", MsgBoxStyle.Information, "Atenção!")
			cbo_operador.Focus()
		ElseIf txt_condicao.Text = "" Then 
			MsgBox("Informe a condição testada.", MsgBoxStyle.Information, "Atenção!")
			txt_condicao.Focus()
		Else
			FuncValidaCampos = True
		End If
		ValidaCampos = FuncValidaCampos
	End Function
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        GravaConfiguracaoConsulta(Me.Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
		AtualizaGrid()
		dgDados.Focus()
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Me.Close()
	End Sub
	
	Private Sub Inicializa()
		
		Dim i As Short
		Dim lPos As String
		Dim lOper As String
		lPos = "[Mes Ano]"
		lOper = "Maior Igual"
		
		txt_condicao.Text = VB6.Format(gDataDef, "yyyymm")
		
		' A saved configuration is loaded into gString, pieces 1 to 3 give field, operator and
		' condition, and gString is then cleared so the constructor's blank value stands.
		If BuscaConfiguracaoConsulta(Me.Name) Then
			lPos = RetiraGString(1)
			lOper = RetiraGString(2)
			txt_condicao.Text = RetiraGString(3)
			gString = ""
		End If
		
		cbo_campo.SelectedIndex = -1
		' Selects each item in turn until the text matches; with no match the last item stays
		' selected.
		For i = 0 To cbo_campo.Items.Count - 1
			cbo_campo.SelectedIndex = i
			If cbo_campo.Text = lPos Then
				Exit For
			End If
		Next 
		cbo_operador.SelectedIndex = -1
		For i = 0 To cbo_operador.Items.Count - 1
			cbo_operador.SelectedIndex = i
			If cbo_operador.Text = lOper Then
				Exit For
			End If
		Next 
		AtualizaGrid()
	End Sub
	
	Private Sub consulta_tabela_folha_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagConsulta = 1
	End Sub
	
	Private Sub consulta_tabela_folha_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub
	
	Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
		' Selects characters 5 and 6, which hold the month when the text is in yyyymm form.
		txt_condicao.SelectionStart = 4
		txt_condicao.SelectionLength = 2
	End Sub
	
	Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter in the condition box saves the choice and searches, the same as clicking OK.
			cmd_ok_Click(cmd_ok, New System.EventArgs())
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
		MarcaCelulas()
		cmd_sair_Click(cmd_sair, New System.EventArgs())
	End Sub
	
	Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
		Dim KeyAscii As Short
		KeyAscii = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			If KeyAscii = 0 Then
				e.Handled = True
			End If
			' Enter on the grid picks the current row and closes the form, the same as a
			' double-click.
			MarcaCelulas()
			cmd_sair_Click(cmd_sair, New System.EventArgs())
		End If
	End Sub
	
	Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
		Dim point As System.Drawing.Point
		Dim hti As System.Windows.Forms.DataGrid.HitTestInfo
		point = New System.Drawing.Point(e.X, e.Y)
		hti = Me.dgDados.HitTest(point)
		If hti.Type = DataGrid.HitTestType.Cell Then
			' Moves the current cell to the clicked cell and highlights its row, so MarcaCelulas
			' reads the row that was clicked.
			dgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column) 
			dgDados.Select(hti.Row)
		End If
	End Sub

	Private Sub consulta_tabela_folha_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		' Form-level key handling is passed to TeclaFuncao along with the OK and exit buttons.
		TeclaFuncao(e, cmd_ok, cmd_sair)
	End Sub
End Class
