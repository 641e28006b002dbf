' A supplier search form: it lists the columns of the Fornecedor table and a fixed set of
' Portuguese operator names, then runs a filtered query into the dgDados grid. The constructor
' does the setup once. Inicializa picks the saved or default field, operator and condition and
' runs the first search. cmd_ok, or Enter in the condition box, saves the choices and calls
' AtualizaGrid, which rebuilds the SQL with the condition quoted to suit the column's type and the
' database flags. Choosing a row puts its first-column value plus "|@|" into the shared gString
' and closes the form.
Option Strict Off
Option Explicit On 
Imports System.Reflection.Assembly
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class consulta_fornecedor
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 on Deactivate; the constructor reads it to decide between a full setup and just
	''' resetting it to 0.
	''' </summary>
	Private lFlagConsulta As Short
	Private lSQl As String
	''' <summary>
	''' Probe query filtered on Empresa = 0, used here only to read column names and data types.
	''' </summary>
	Private lISQL As String
    Dim Fornecedor As New CadastroDLL.cFornecedor

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		CentraForm(Me)
		lISQL = "SELECT * FROM Fornecedor WHERE Empresa = 0"
		PreencheCampos()
		PreencheOperador()
		' Cleared so that closing the form without choosing a row leaves gString empty for the
		' caller.
		gString = ""
		If lFlagConsulta = 0 Then
			FormaGrid()
			Inicializa()
			txt_condicao.Focus()
		Else
			lFlagConsulta = 0
		End If
		AddHandler Me.KeyDown, AddressOf consulta_fornecedor_KeyDown
	End Sub

	Private Sub AtualizaGrid()
		On Error GoTo trataerro
		Dim DS As New DataSet
		Dim Condicao As String
		Dim condicao2 As String
		Dim sCampo As String
		Dim Operador As String
		
		Dim tabela As System.Data.DataTable
		Dim lCont As Integer
		
		sCampo = cbo_campo.Text
		' Removes the brackets PreencheCampos adds to names with spaces, e.g. "[Telefone 2]" (12
		' chars) becomes Mid(s, 2, 10) = "Telefone 2", matching the DataTable column name.
		If Mid(sCampo, 1, 1) = "[" Then
			sCampo = Mid(sCampo, 2, Len(sCampo) - 2)
		End If
		
		condicao2 = txt_condicao.Text
		' Runs the probe query on every search just to find the chosen column's type.
		tabela = CType(Fornecedor.MontaDS( lISQL), DataSet).Tables(0)
		For lCont = 0 To tabela.Columns.Count - 1
			If tabela.Columns(lCont).ColumnName = sCampo Then
				' For text with "Semelhante" the value is wrapped in % wildcards and single quotes
				' are doubled, e.g. O'Brien becomes '%O''Brien%'.
				If tabela.Columns(lCont).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then
					condicao2 = "'%" & Replace(condicao2, "'", "''") & "%" & "'"
				ElseIf tabela.Columns(lCont).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then 
					condicao2 = "'" & Replace(condicao2, "'", "''") & "'"
				ElseIf tabela.Columns(lCont).DataType.ToString = "System.DateTime" Then 
					' CDate parses with the current culture, and text that is not a date raises an
					' error handled at trataerro. The date literal format then depends on the
					' bdAccess / bdSqlServer flags.
					If bdAccess Then
						condicao2 = "#" & VB6.Format(CDate(condicao2), "mm/dd/yyyy") & "#"
					ElseIf bdSqlServer Then 
						condicao2 = "'" & VB6.Format(CDate(condicao2), "dd/MM/yyyy") & "'"
					Else
						condicao2 = "'" & VB6.Format(CDate(condicao2), "yyyy-MM-dd") & "'"
					End If
				ElseIf tabela.Columns(lCont).DataType Is GetType(Boolean) Then
					If CBool(condicao2) Then
						' True is written as -1 for Access and 1 otherwise; false is 0 on all
						' backends.
						condicao2 = If(bdAccess, "-1", "1")
					Else
						condicao2 = "0"
					End If
				Else
					' Any other type is treated as numeric. CDec parses with the current culture,
					' and InvariantCulture writes a dot separator, so "1,5" under a comma-decimal
					' culture becomes 1.5.
					condicao2 = CDec(condicao2).ToString(System.Globalization.CultureInfo.InvariantCulture)
				End If
			End If
		Next lCont
		tabela.Dispose()

    ' If the operator text matches none of these, Operador stays empty and the WHERE clause has no
    ' operator.
    If cbo_operador.Text = "Diferente" Then
      Operador = "<>"
    ElseIf cbo_operador.Text = "Igual" Then
      Operador = "="
    ElseIf cbo_operador.Text = "Maior" Then
      Operador = ">"
    ElseIf cbo_operador.Text = "Maior Igual" Then
      Operador = ">="
    ElseIf cbo_operador.Text = "Menor" Then
      Operador = "<"
    ElseIf cbo_operador.Text = "Menor Igual" Then
      Operador = "<="
    ElseIf cbo_operador.Text = "Semelhante" Then
      Operador = "Like"
    End If

    ' ValidaCampos returns -1 (True) only when field, operator and condition are all filled.
    ' Otherwise it returns 0 and no query runs.
    If ValidaCampos Then
			lSQl = ""
			lSQl = lSQl & "SELECT Codigo, Nome, Endereco, Bairro, Cidade, UF, CEP, Telefone, [Telefone 2], Fax,"
			lSQl = lSQl & "       Vendedor, CGC, [Inscricao Estadual], [Codigo da Conta], [Conta Contabil]" 
			lSQl = lSQl & "  FROM Fornecedor"
			lSQl = lSQl & " WHERE Fornecedor.Empresa = " & CStr(gEmpresa)
			If cbo_campo.SelectedIndex <> - 1 Then
				' The combo text is used as-is, so bracketed names stay valid in the SQL.
				lSQl = lSQl & " AND Fornecedor." & cbo_campo.Text & " " & Operador & " " & condicao2
			End If
			lSQl = lSQl & " ORDER BY Nome"
			FormaGrid()
			MontaGrid()
		End If
		Exit Sub

trataerro: 
		' Error 3075 gets a short "invalid condition" message; any other error shows its own text.
		If Err.Number = 3075 Then
			MsgBox("Condição inválida.", MsgBoxStyle.Information, "Erro de Consulta")
		Else
			MsgBox(ErrorToString(), MsgBoxStyle.Information, "Erro de Consulta")
		End If
	End Sub

	Private Sub Finaliza()
	End Sub

	Private Sub FormaGrid()
	End Sub

	Private Sub MarcaCelulas()
		gString = ""
        ' Only a row whose first column has a numeric value above zero is returned, e.g. "15"
        ' gives gString = "15|@|".
        If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados(dgDados.CurrentRowIndex, 0)) > 0 Then
            gString = dgDados(dgDados.CurrentRowIndex, 0) & "|@|"
        End If
	End Sub

	Private Sub MontaGrid()
		dgDados.DataSource = Fornecedor.MontaDS(lSQl)
		' The grid binds to the "Fornecedor" table inside the DataSet that MontaDS returns.
		dgDados.DataMember = "Fornecedor"
	End Sub
	
	Private Sub PreencheCampos()
		Dim lCol As Integer
		Dim lStr As String
		Dim lCont As Integer
		Dim lTam As Integer
		
		Dim tabela As System.Data.DataTable
		
		tabela = CType(Fornecedor.MontaDS(lISQL), DataSet).Tables(0)

		For lCol = 0 To tabela.Columns.Count - 1
			lStr = tabela.Columns(lCol).ColumnName()
			' Any column name containing a space is wrapped in brackets once, so it can go
			' straight into the SQL.
			For lCont = 1 To Len(lStr)
				If Mid(lStr, lCont, 1) = " " Then
					lStr = "[" & lStr & "]"
					Exit For
				End If
			Next lCont
			cbo_campo.Items.Add((lStr))
		Next lCol
		tabela.Dispose()
	End Sub
	
	Private Sub PreencheOperador()
        cbo_operador.Items.Clear()
        cbo_operador.Items.Add(("Diferente"))
        cbo_operador.Items.Add(("Igual"))
        cbo_operador.Items.Add(("Maior"))
        cbo_operador.Items.Add(("Maior Igual"))
        cbo_operador.Items.Add(("Menor"))
        cbo_operador.Items.Add(("Menor Igual"))
        cbo_operador.Items.Add(("Semelhante"))
	End Sub
	
	Private Sub cbo_campo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_campo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Enter moves focus to the next input and is swallowed so the combo does not handle it.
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
	
	Public Function ValidaCampos() As Short
        If cbo_campo.SelectedIndex = - 1 Then 
            MsgBox("Informe o campo a ser testado.", MsgBoxStyle.Information, "Atenção!")
            cbo_campo.Focus()
        ElseIf cbo_operador.SelectedIndex = - 1 Then 
            MsgBox("Informe o operando a ser testado.", MsgBoxStyle.Information, "Atenção!")
            cbo_operador.Focus()
        ElseIf txt_condicao.Text = "" Then 
            MsgBox("Informe a condição testada.", MsgBoxStyle.Information, "Atenção!")
            txt_condicao.Focus()
        Else 
            Return True
        End If
	End Function
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		' The settings are saved before the query runs, so an invalid condition is saved too.
		GravaConfiguracaoConsulta(Me.Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
		Call AtualizaGrid()
		dgDados.Focus()
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Call Me.Close()
	End Sub
	
	Private Sub Inicializa()
		Dim lContCampo As Short
		Dim lContOperador As Short
		Dim global_Renamed As String
		Dim Operador As String
		
		' Defaults are Nome / Semelhante / "A". Values from BuscaConfiguracaoConsulta replace them
		' when it returns True.
		global_Renamed = "Nome"
		Operador = "Semelhante"
		txt_condicao.Text = "A"
		If BuscaConfiguracaoConsulta(Me.Name) = True Then 
			global_Renamed = RetiraGString(1)
			Operador = RetiraGString(2)
			txt_condicao.Text = RetiraGString(3)
			gString = ""
		End If
		cbo_campo.SelectedIndex =  - 1
		' Each item is selected in turn until the text matches. If none matches, the last item
		' stays selected.
		For lContCampo = 0 To cbo_campo.Items.Count - 1
			cbo_campo.SelectedIndex = lContCampo
			If cbo_campo.Text = global_Renamed Then Exit For
		Next lContCampo
		cbo_operador.SelectedIndex =  - 1
		For lContOperador = 0 To cbo_operador.Items.Count - 1
			cbo_operador.SelectedIndex = lContOperador
			If cbo_operador.Text = Operador Then Exit For
		Next lContOperador
		Call AtualizaGrid()
	End Sub
	
	Private Sub consulta_fornecedor_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		' Sets the flag the constructor reads.
		lFlagConsulta = 1
	End Sub
	
	Private Sub consulta_fornecedor_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Call Finaliza()
	End Sub
	
	Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
		txt_condicao.SelectionStart = 0
		txt_condicao.SelectionLength = Len(txt_condicao.Text)
	End Sub
	
	Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter in the condition box acts as a click on OK.
			cmd_ok_Click(cmd_ok, New System.EventArgs())
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
    Private Sub dgDados_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        MarcaCelulas()
        cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub

    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' KeyAscii was just set to 0, so Enter is always marked handled before the row is
            ' returned.
            If KeyAscii = 0 Then
                e.Handled = True
            End If

            MarcaCelulas()
            cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If
    End Sub

    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim ht As System.Windows.Forms.DataGrid.HitTestInfo
        ht = dgDados.HitTest(New System.Drawing.Point(e.X, e.Y))
        ' Only clicks on a cell move the current cell and highlight the whole row; clicks on
        ' headers or empty space are ignored.
        If ht.Type = DataGrid.HitTestType.Cell Then
            ' Select the row clicked.
            dgDados.CurrentCell = New DataGridCell(ht.Row, ht.Column)

            dgDados.Select(ht.Row)
        End If
    End Sub

    Private Sub consulta_fornecedor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes each form-level key press to TeclaFuncao along with the OK and exit buttons.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
