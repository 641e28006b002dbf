' Runs a lookup window over employee records. The user picks one field, one comparison and a
' value, and the window shows the matching rows of the current company in a grid. On construction
' it reads the table's columns to fill the field list, restores the last saved criteria and runs a
' first search. AtualizaGrid turns the typed value into an SQL literal that suits the column's
' type and the active database. It then builds the query that MontaGrid binds to the grid. Picking
' a row by double click or Enter puts its first-column value into the shared gString and closes
' the window.
Option Strict Off
Option Explicit On
Imports CadastroDLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class consulta_funcionario
	Inherits System.Windows.Forms.Form
 
	''' <summary>
	''' Set to 1 when the form is deactivated; the constructor runs the grid setup and first search
	''' only while it is 0.
	''' </summary>
	Dim lFlagConsulta As Short
	''' <summary>
	''' Last filter query built by AtualizaGrid and bound by MontaGrid.
	''' </summary>
	Dim lSQl As String
	''' <summary>
	''' Used here only to read column names and types, never to show rows.
	''' </summary>
	Dim lISQL As String
	Dim Funcionario As New cFuncionario

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		CentraForm(Me)
		lISQL = "SELECT * FROM Funcionario WHERE Empresa = 0"
		PreencheCampos()
		PreencheOperador()
		' Cleared so that closing without a pick leaves no stale selection in the shared string.
		gString = ""
		If lFlagConsulta = 0 Then
			FormaGrid()
			Inicializa()
			txt_condicao.Focus()
		Else
			lFlagConsulta = 0
		End If
	End Sub
	
	Private Sub AtualizaGrid()
	Dim Result As Object
	Dim tabela As Data.DataTable
	Dim i As Integer
	
	On Error GoTo TrataErro
		
		Dim ds As New DataSet
		Dim Campo As String
		Dim Condicao As String
		
		Dim Operador As String
		Campo = cbo_campo.Text
		' Fields whose names contain spaces are listed in brackets, so the brackets are stripped
		' before comparing with the DataTable column names, e.g. "[Data de Nascimento]" becomes
		' "Data de Nascimento".
		If Mid(Campo, 1, 1) = "[" Then
			Campo = Mid(Campo, 2, Len(Campo) - 2)
		End If

		Condicao = txt_condicao.Text
		
		' The schema is fetched so the value can be formatted by the chosen column's data type.
		tabela = Funcionario.MontaDS(lISQL).Tables(0)
		
		With tabela
			For i = 0 To .Columns.Count - 1
				If tabela.Columns(i).ColumnName = Campo Then
					If CStr(.Columns(i).DataType.ToString) = "System.String" And cbo_operador.Text = "Semelhante" Then
						' A like match gets wildcards on both sides and doubled quotes, e.g.
						' O'Neil becomes '%O''Neil%'.
						Condicao = "'%" & Replace(Condicao, "'", "''") & "%" & "'"
					ElseIf CStr(.Columns(i).DataType.ToString) = "System.String" And cbo_operador.Text <> "Semelhante" Then 
						Condicao = "'" & Replace(Condicao, "'", "''") & "'"
                    ElseIf CStr(.Columns(i).DataType.ToString) = "System.DateTime" Then
                        If bdAccess Then
                            ' Access needs #mm/dd/yyyy# while SQL Server gets a quoted dd/MM/yyyy
                            ' string; if neither flag is set the text passes unchanged. A value
                            ' CDate cannot read goes to TrataErro.
                            Condicao = "#" & VB6.Format(CDate(Condicao), "mm/dd/yyyy") & "#"
                        ElseIf bdSqlServer Then
                            Condicao = "'" & VB6.Format(CDate(Condicao), "dd/MM/yyyy") & "'"
                        End If
                    ElseIf CStr(.Columns(i).DataType.ToString) = "System.Boolean" Then
                        If bdSqlServer Then
                            Condicao = IIf(CBool(Condicao), "1", "0")
                        Else
                            Condicao = IIf(CBool(Condicao), "True", "False")
                        End If
                    Else
                        ' Any other type is treated as numeric; non-numeric text raises 3075,
                        ' which the handler reports as an invalid condition.
                        If Not IsNumeric(Condicao) Then
                            Err.Raise(3075)
                        End If
                        ' Written with the invariant culture so a comma-decimal entry such as
                        ' "1,5" reaches SQL as 1.5.
                        Condicao = CDec(Condicao).ToString(System.Globalization.CultureInfo.InvariantCulture)
					End If							
				End If
			Next 
		End With 
		tabela.Dispose()
		tabela = Nothing
		
		
		' Maps the operator labels filled by PreencheOperador to SQL operators; the labels must
		' match exactly.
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
		
		' ValidaCampos returns -1 when all three inputs are filled and 0 otherwise.
		If ValidaCampos <> 0 Then
			
			lSQl = ""
            lSQl = lSQl & "SELECT Codigo, Nome, Endereco, Bairro, Cidade, UF, CEP, CPF, Identidade, [Orgao Emissor],"
            lSQl = lSQl & "       Telefone, Cargo, Situacao, PIS, [Carteira de Trabalho], [Serie da Carteira de Trabalho],"
            lSQl = lSQl & "       CNH, [Titulo de Eleitor], [Numero da Reservista], Sexo, [Grau de Instrucao],"
            lSQl = lSQl & "       [Data de Nascimento], [Data de Admissao], [Data de Demissao], [Estado Civil], Dependente"
            lSQl = lSQl & "  FROM Funcionario"
            lSQl = lSQl & " WHERE Empresa = " & gEmpresa
			
			If cbo_campo.SelectedIndex <> - 1 Then
                ' The combo text keeps its brackets here so spaced column names stay valid in SQL;
                ' Condicao is already a formatted literal.
                lSQl = lSQl & " AND Funcionario." & cbo_campo.Text & " " & Operador & " " & Condicao
			End If
			
            lSQl = lSQl & " ORDER BY Nome"
			FormaGrid()
			
			
			MontaGrid()
			
			
		End If
        Exit Sub
TrataErro: 
        ' 3075 comes from the numeric check above; any other error shows its own message text.
        If Err.Number = 3075 Then
            MsgBox("Condição inválida.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Consulta")
        Else
            MsgBox(ErrorToString(), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Consulta")
        End If
        Exit Sub
    End Sub
	
	Private Sub Finaliza()
	
	End Sub
	
	Private Sub FormaGrid()
		
	End Sub
	
	''' <summary>
	''' gString gets the current row's first column plus "|@|" only when that value is a positive
	''' number; otherwise it stays empty.
	''' </summary>
	Private Sub MarcaCelulas()
	
		gString = ""
		
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados(dgDados.CurrentRowIndex, 0)) > 0 Then gString = dgDados(dgDados.CurrentRowIndex, 0) & "|@|"
	End Sub
	
	Private Sub MontaGrid()
		
		' The grid binds to the table named "Funcionario" inside the returned DataSet.
		dgDados.DataSource = Funcionario.MontaDS(lSQl)
        dgDados.DataMember = "Funcionario"
	End Sub
	
	''' <summary>
	''' Fills the field list from the schema, wrapping any name that contains a space in brackets,
	''' e.g. "Orgao Emissor" becomes "[Orgao Emissor]".
	''' </summary>
	Private Sub PreencheCampos()
		Dim objProduto As Object
		Dim i, iLen, y As Integer
		Dim Linha As String
        Dim tabela As Data.DataTable

        tabela = Funcionario.MontaDS(lISQL).Tables(0)
		With tabela
			For i = 0 To .Columns.Count - 1
				Linha = .Columns(i).ColumnName
				For y = 1 To Len(Linha)
					If Mid(Linha, y, 1) = " " Then
						Linha = "[" & Linha & "]"
						Exit For
					End If
				Next 
				cbo_campo.Items.Add(Linha)
			Next 
        End With 
        tabela.Dispose()
        tabela = Nothing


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
	
    ''' <summary>
    ''' Enter moves focus on to the operator list and is swallowed so the combo does not handle it.
    ''' </summary>
    Private Sub cbo_campo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_campo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cbo_operador.Focus()
		End If
		If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        Exit Sub
		
	End Sub
	
    ''' <summary>
    ''' Enter moves focus on to the condition box.
    ''' </summary>
    Private Sub cbo_operador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_operador.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txt_condicao.Focus()
		End If
		If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        Exit Sub
		
	End Sub
	
	Public Function ValidaCampos() As Short
		
		ValidaCampos = 0
		If cbo_campo.SelectedIndex = -1 Then
			MsgBox("Informe o campo a ser testado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			cbo_campo.Focus()
		ElseIf cbo_operador.SelectedIndex = -1 Then 
			MsgBox("Informe o operando a ser testado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			cbo_operador.Focus()
		ElseIf txt_condicao.Text = "" Then 
			MsgBox("Informe a condição testada.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			txt_condicao.Focus()
		Else
			ValidaCampos = - 1
		End If
		
	End Function
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		
		' The criteria are saved before searching, so Inicializa can restore them the next time
		' the form opens.
		GravaConfiguracaoConsulta(Me.Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
		AtualizaGrid()
        dgDados.Focus()
    End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Defaults to Nome, Semelhante and "A", replaced by pieces 1 to 3 of gString when a saved
	''' configuration is found.
	''' </summary>
	Private Sub Inicializa()
		Dim i As Short
		Dim Campo, Operador As String
		Campo = "Nome"
		Operador = "Semelhante"
		
		txt_condicao.Text = "A"
		
		'if pergunta usuário sobre arquivo default ****************************************
		If BuscaConfiguracaoConsulta(Me.Name) Then
			Campo = RetiraGString(1)
			Operador = RetiraGString(2)
			txt_condicao.Text = RetiraGString(3)
			' Cleared so the restored criteria are not mistaken for a picked record.
			gString = ""
		End If
		'**************************************************************************************
		
		
		cbo_campo.SelectedIndex = - 1
		' Selects each item in turn until the text matches; if none matches, the last item stays
		' selected.
		For i = 0 To cbo_campo.Items.Count - 1
			cbo_campo.SelectedIndex = i
			If cbo_campo.Text = Campo Then Exit For
		Next 
		
		
		cbo_operador.SelectedIndex = - 1
		For i = 0 To cbo_operador.Items.Count - 1
			cbo_operador.SelectedIndex = i
			If cbo_operador.Text = Operador Then Exit For
		Next 
		
		' Runs the first search with the restored or default criteria.
		AtualizaGrid()
	End Sub
	
    Private Sub consulta_funcionario_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagConsulta = 1
	End Sub
	
	Private Sub consulta_funcionario_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Call Finaliza()
	End Sub
	
    Private Sub consulta_funcionario_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    End Sub
	
	Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
		' Selecting the whole text on entry lets a new value replace the old one by typing.
		txt_condicao.SelectionStart = 0
		txt_condicao.SelectionLength = Len(txt_condicao.Text)
	End Sub
	
    Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter in the condition box runs the search just as the OK button does.
			Call cmd_ok_Click(cmd_ok, New System.EventArgs())
		End If
		If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
        Exit Sub
		
	End Sub
	
    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        ' The selection is stored before the form closes so the caller can read gString.
        MarcaCelulas()
        cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub

    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        If keyAscii = 13 Then
            keyAscii = 0
            ' Marks Enter as handled so the grid does not also act on it before the form closes.
            If keyAscii = 0 Then e.Handled = True
            MarcaCelulas()
            cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If

    End Sub

    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        ' A click on a cell makes it current and selects its whole row, so MarcaCelulas reads the
        ' row that was clicked.
        Dim ht As DataGrid.HitTestInfo = dgDados.HitTest(New Point(e.X, e.Y))
        If (ht.Type = DataGrid.HitTestType.Cell) Then
            dgDados.CurrentCell = New DataGridCell(ht.Row, ht.Column)
            dgDados.Select(ht.Row)
        End If
    End Sub
End Class
