' Shows a search form that lists conveniado clients next to their convênio's name and returns the
' chosen one to the caller. The constructor fills the field combo from the columns of
' Cliente_Conveniado and fills the operator combo. It then restores the last saved search and runs
' it. AtualizaGrid turns the field, operator and condition into a WHERE clause in lSQl, and
' MontaGrid binds the result to dgDados. Double-clicking a row, or pressing Enter on it, has
' MarcaCelulas write that row's codes into the global gString, and then the form closes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL
Partial Friend Class consulta_cliente_conveniado
	Inherits System.Windows.Forms.Form
    ' CLASSE USADA PARA FAZER CONSULTA DOS CLIENTES.

	'variável de controle para chamada do form
	Dim lFlagConsulta As Short
	''' <summary>
	''' This query asks for convênio code 0. It is only run to read the column names and data types
	''' of Cliente_Conveniado, never to show rows.
	''' </summary>
	Dim lISQL As String ' SQL inicial
	''' <summary>
	''' Rebuilt by AtualizaGrid on every valid search, then run and bound to the grid by MontaGrid.
	''' </summary>
	Dim lSQl As String ' SQL Final - definidos pelo usuário
	Dim ClienteConveniado As New cClienteConveniado
	
	''' <summary>
	''' Formats the condition text according to the selected column's data type, maps the operator
	''' label to SQL, builds lSQl and refreshes the grid. Each validation failure shows a message
	''' and leaves the grid unchanged.
	''' </summary>
	Private Sub AtualizaGrid()
		'atualiza o grid em função da condição do usuário
		Dim I As Integer
		Dim oDs As New DataSet
		Dim oDt As DataTable
		Dim cCampo As String
		Dim cCondicao As String
		Dim cOperador As String
		
		'Aplicar condição para montar o grid conforme solicitado pelo usuário
		cCampo = cbo_campo.Text
		' Names with spaces are listed in brackets, so "[Codigo do Convenio]" is cut to "Codigo do
		' Convenio" to match the schema's ColumnName.
		If VB.Mid(cCampo, 1, 1) = "[" Then
			cCampo = VB.Mid(cCampo, 2, Len(cCampo) - 2)
		End If
		cCondicao = txt_condicao.Text
		
		'pegando estrutura original, sem condição
		oDt = ClienteConveniado.MontaDS(lISQL).Tables(0)
		
		'montando Lsql
		
		'testando se campo precisa de aspas ou de hashes na condicao
		For I = 0 To oDt.Columns.Count - 1
			' Only the matching column changes the condition. If no column matches, the user's
			' text is used as typed.
			If oDt.Columns(I).ColumnName = cCampo Then
				If oDt.Columns(I).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then
					' Single quotes are doubled, so Ana becomes '%Ana%' and D'Ávila becomes
					' 'D''Ávila'.
					cCondicao = "'%" & Replace(cCondicao, "'", "''") & "%" & "'"
				ElseIf oDt.Columns(I).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then 
					cCondicao = "'" & Replace(cCondicao, "'", "''") & "'"
				ElseIf oDt.Columns(I).DataType.ToString = "System.DateTime" Then 
					If Not IsDate(cCondicao) Then
						MsgBox("Informe uma data válida.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
						txt_condicao.Focus()
						oDt.Dispose()
						Exit Sub
					End If
					If bdAccess Then
                        ' Access takes month-first dates between hashes, while SQL Server gets a
                        ' day-first string. Text that is not a date was rejected above.
                        cCondicao = "#" & VB6.Format(CDate(cCondicao), "mm/dd/yyyy") & "#"
                    ElseIf bdSqlServer Then
                        cCondicao = "'" & VB6.Format(CDate(cCondicao), "dd/MM/yyyy") & "'"
                    End If
				ElseIf oDt.Columns(I).DataType.ToString = "System.Boolean" Then 
					' CInt of a Boolean gives -1 for True and 0 for False, so "True" becomes "-1".
					cCondicao = CStr(CInt(CBool(cCondicao)))
				Else
					' Every other type is treated as a number and parsed with the invariant
					' culture, so the decimal separator is a dot. Text like "1,5" or "abc" is rejected.
					Dim nValor As Decimal
					If Not Decimal.TryParse(cCondicao, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, nValor) Then
						MsgBox("Informe um número válido.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
						txt_condicao.Focus()
						oDt.Dispose()
						Exit Sub
					End If
					' The number is written back with a dot separator, so "1.50" stays "1.50" in
					' the SQL.
					cCondicao = nValor.ToString(System.Globalization.CultureInfo.InvariantCulture)
				End If
			End If
		Next I
		oDt.Dispose()
		
		' The labels come from PreencheOperador. "Semelhante" becomes Like, which pairs with the %
		' wildcards added above for text columns.
		Select Case cbo_operador.Text
			Case "Diferente"
				cOperador = "<>"
			Case "Igual"
				cOperador = "="
			Case "Maior"
				cOperador = ">"
			Case "Maior Igual"
				cOperador = ">="
			Case "Menor"
				cOperador = "<"
			Case "Menor Igual"
				cOperador = "<="
			Case "Semelhante"
				cOperador = "Like"
		End Select
		
		' Conversion runs before this check, so a bad date or number is reported even when another
		' field is also missing.
		If ValidaCampos Then
			lSQl = ""
			lSQl = lSQl & "SELECT Cliente_Conveniado.[Codigo do Convenio], Convenio.Nome as Nome,"
			lSQl = lSQl & "       Cliente_Conveniado.[Codigo do Conveniado], Cliente_Conveniado.Nome As NomeConveniado"
			lSQl = lSQl & "  FROM Cliente_Conveniado, Convenio"
			lSQl = lSQl & " WHERE Convenio.Codigo = Cliente_Conveniado.[Codigo do Convenio]"
			
			If cbo_campo.SelectedIndex <> -1 Then
				' Uses the combo text with its brackets, giving for example "AND
				' Cliente_Conveniado.[Codigo do Convenio] = 5".
				lSQl = lSQl & "   AND Cliente_Conveniado." & cbo_campo.Text & " " & cOperador & " " & cCondicao
			End If
			
			lSQl = lSQl & " ORDER BY Cliente_Conveniado.Nome"
			FormaGrid()
			MontaGrid()
		End If
		
	End Sub
	
	Private Sub Finaliza()
	End Sub
	
	
	Private Sub FormaGrid()
		'LAYOUT DO GRID
	End Sub

	''' <summary>
	''' Reads the current row only when the first column holds a positive number, so an empty grid
	''' or a blank row leaves gString empty.
	''' </summary>
	Private Sub MarcaCelulas()
		'****************************************************************
		'insere no campo gstring a string do item selecionado no grid
		'marcação do item
		'você deverá especificar o caracter utilizado para separação de
		'cada campo marcado para retornar ao ponto de chamada (form anterior).
		'****************************************************************
		
		'limpando o campo com a marcação anterior
		gString = ""
		
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
			' Following the SELECT in AtualizaGrid, columns 0 and 2 are the convênio code and the
			' conveniado code, each followed by the "|@|" separator.
			gString = dgDados.Item(dgDados.CurrentRowIndex, 0) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 2) & "|@|"
		End If
	End Sub
	
	Private Sub MontaGrid()
        ' The grid binds to the table named Cliente_Conveniado inside the DataSet returned for
        ' lSQl.
        dgDados.DataSource = ClienteConveniado.MontaDS(lSQl)
        dgDados.DataMember = "Cliente_Conveniado"
	End Sub
	
	''' <summary>
	''' Adds one combo item per column of the schema query, in column order, so the field combo
	''' always matches the table.
	''' </summary>
	Private Sub PreencheCampos()
		Dim I As Integer
		Dim J As Integer
		Dim oDt As DataTable
        Dim cString As String
		
		oDt = ClienteConveniado.MontaDS(lISQL).Tables(0)
		
        For I = 0 To oDt.Columns.Count - 1
            cString = oDt.Columns(I).ColumnName

            ' A column name with at least one space is wrapped once in brackets, so "Codigo do
            ' Convenio" becomes "[Codigo do Convenio]" and can go straight into the SQL.
            For J = 1 To Len(cString)
                If Mid(cString, J, 1) = " " Then
                    cString = "[" & cString & "]"
                    Exit For
                End If
            Next J

			cbo_campo.Items.Add(cString)
        Next I

		
		oDt.Dispose()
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
	''' Enter moves focus to the operator combo and is marked handled so the combo does not process
	''' it.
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
	''' Returns a Short, so True comes back as -1 and False as 0. Only the first missing item is
	''' reported, checked in the order field, operator, condition.
	''' </summary>
	Public Function ValidaCampos() As Short
		ValidaCampos = False
		If cbo_campo.SelectedIndex = -1 Then
			MsgBox("Informe o campo a ser testado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
			cbo_campo.Focus()
		ElseIf cbo_operador.SelectedIndex = -1 Then 
			MsgBox("Informe o operando a ser testado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
			cbo_operador.Focus()
		ElseIf txt_condicao.Text = "" Then 
			MsgBox("Informe a condição testada.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
			txt_condicao.Focus()
		Else
			ValidaCampos = True
		End If
	End Function
	
	''' <summary>
	''' The search is saved before it runs, so even one rejected by AtualizaGrid becomes the next
	''' default. Inicializa reads the field, operator and condition back by position 1 to 3.
	''' </summary>
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		'grava configuração da consulta
		GravaConfiguracaoConsulta(Me.Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
		
		AtualizaGrid()
		dgDados.Focus()
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click

		Me.Close()
	End Sub
	
	''' <summary>
	''' Starts from the defaults Nome, Semelhante and "A", unless a saved search exists.
	''' </summary>
	Private Sub Inicializa()
		'inicialização para pesquisas
		Dim I As Short
		Dim cCampo As String
		Dim cOperador As String
		
		'inicializa com valores default
		cCampo = "Nome"
		cOperador = "Semelhante"
		txt_condicao.Text = "A"
		
		'verifica se existe uma config gravada
		If BuscaConfiguracaoConsulta(Me.Name) Then
			'pega valores da ultima consulta feita.
			cCampo = RetiraGString(1)
			cOperador = RetiraGString(2)
			txt_condicao.Text = RetiraGString(3)
			
			'limpa a global
			gString = ""
		End If
		
		'Seta o combo campo
		cbo_campo.SelectedIndex = -1
		' Selects each item in turn until its text matches. If none matches, the last item stays
		' selected; with no items the index stays -1.
		For I = 0 To cbo_campo.Items.Count - 1
			cbo_campo.SelectedIndex = I
			If cbo_campo.Text = cCampo Then
				Exit For
			End If
		Next 
		
		'Seta Operador
		cbo_operador.SelectedIndex = -1
		For I = 0 To cbo_operador.Items.Count - 1
			cbo_operador.SelectedIndex = I
			If cbo_operador.Text = cOperador Then
				Exit For
			End If
		Next 
		
		AtualizaGrid()
	End Sub
	
	''' <summary>
	''' This flag is read only in the constructor.
	''' </summary>
	Private Sub consulta_cliente_conveniado_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagConsulta = 1
	End Sub
	
	Private Sub consulta_cliente_conveniado_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub
	
	''' <summary>
	''' Selects the whole condition so that typing replaces it.
	''' </summary>
	Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
		txt_condicao.SelectionStart = 0
		txt_condicao.SelectionLength = Len(txt_condicao.Text)
	End Sub
	
	Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter in the condition box runs the search just as the OK button does.
			cmd_ok_Click(cmd_ok, New System.EventArgs())
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' lISQL must be set before PreencheCampos, and both combos must be filled before Inicializa
	''' searches them for the saved values.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		CentraForm(Me)
		
		'sql inicial
		lISQL = "SELECT * FROM Cliente_Conveniado WHERE [Codigo do Convenio] = 0"
		
		'Preenche vetores
		Call PreencheCampos()
        Call PreencheOperador()

        gString = ""

        ' A new instance starts with the flag at zero, so this branch runs the first search here.
        If lFlagConsulta = False Then
            Call FormaGrid()
            Call Inicializa()
            txt_condicao.Focus()
        Else
            lFlagConsulta = False
        End If
        ' The form's KeyDown goes to TeclaFuncao along with the OK and exit buttons.
        AddHandler MyBase.KeyDown, AddressOf consulta_cliente_conveniado_KeyDown
    End Sub

    ''' <summary>
    ''' Marks the current row into gString, then closes the form so the caller can read it.
    ''' </summary>
    Private Sub dgDados_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        MarcaCelulas()
        cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub

    Private Sub dgDados_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0

            If KeyAscii = 0 Then
                e.Handled = True
            End If
            MarcaCelulas()
            ' The choice is returned the same way as with a double click.
            cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' A click on a cell makes that cell current and selects its whole row, so MarcaCelulas reads
    ''' the row that was clicked.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim hti As DataGrid.HitTestInfo
        Dim pt = New Point(e.X, e.Y)

        hti = dgDados.HitTest(pt)
        If hti.Type = DataGrid.HitTestType.Cell Then
            dgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            dgDados.Select(hti.Row)
        End If
    End Sub

    Private Sub consulta_cliente_conveniado_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
