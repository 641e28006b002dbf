' A lookup form that filters the Tabela_Provento_Desconto records by one column, a comparison
' operator and a typed value, shows the matches in a grid, and passes the chosen row's code back
' through gString. The constructor builds the column list from the schema of a sample query
' (lISQL) and fills the operator list. It then applies either defaults or the values returned by
' BuscaConfiguracaoConsulta, and runs a first search. AtualizaGrid turns the typed value into a
' SQL literal that fits the column's data type and builds lSQl, which MontaGrid binds to the grid.
' Choosing a row by double-click or Enter stores "code|@|" in gString and closes the form.
Option Strict Off
Option Explicit On
Imports CadastroDLL
Imports System.Globalization
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class consulta_tabela_provento_desconto
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set to 1 when the form is deactivated; the constructor only runs the initial search while it
	''' is 0.
	''' </summary>
	Private lFlagConsulta As Short
    ''' <summary>
    ''' lSQl holds the listing query that AtualizaGrid builds and MontaGrid runs; lISQL is used only
    ''' to read column names and types.
    ''' </summary>
    Dim lSQl As String
    Dim lISQL As String

    'Objetos usados
    Dim TabelaProventoDesconto As New cTabelaProventoDesconto
	
	
	
	Private Sub AtualizaGrid()
		
		On Error GoTo TrataErro

        Dim lDS As New DataSet
		Dim lOperador As String
        Dim lCampo As String
        Dim lCondicao As String
        Dim lNumericos As Boolean
        Dim lExemplo As DataTable
        Dim i As Integer

        ' PreencheCampos shows names that contain spaces in brackets, so the brackets are stripped
        ' here to compare with ColumnName, e.g. "[Base para Calculo]" becomes "Base para Calculo".
        lCampo = cbo_campo.Text
        If Mid(lCampo, 1, 1) = "[" Then
            lCampo = Mid(lCampo, 2, (Len(lCampo) - 2))
        End If
        lCondicao = txt_condicao.Text

        lExemplo = TabelaProventoDesconto.MontaDS(lISQL).Tables(0)

        For i = 0 To lExemplo.Columns.Count - 1

            If lExemplo.Columns(i).ColumnName = lCampo Then

                ' For text, single quotes are doubled; "Semelhante" also wraps the value in % for
                ' a substring match, e.g. O'Brien becomes '%O''Brien%'.
                If lExemplo.Columns(i).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then
                    lCondicao = "'%" & Replace(lCondicao, "'", "''") & "%" & "'"
                ElseIf lExemplo.Columns(i).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then
                    lCondicao = "'" & Replace(lCondicao, "'", "''") & "'"
                ElseIf lExemplo.Columns(i).DataType.ToString = "System.DateTime" Then
                    ' Access takes dates as #mm/dd/yyyy# and SQL Server as quoted dd/MM/yyyy; if
                    ' neither flag is set, the text is left unchanged.
                    If bdAccess Then
                        lCondicao = "#" & VB6.Format(CDate(lCondicao), "mm/dd/yyyy") & "#"
                    ElseIf (bdSqlServer) Then
                        lCondicao = "'" & VB6.Format(CDate(lCondicao), "dd/MM/yyyy") & "'"
                    End If
                ElseIf lExemplo.Columns(i).DataType.ToString = "System.Boolean" Then
                    ' The text is read with CBool, then written as 1/0 for SQL Server and as
                    ' True/False otherwise.
                    If bdSqlServer Then
                        lCondicao = IIf(CBool(lCondicao), "1", "0")
                    Else
                        lCondicao = IIf(CBool(lCondicao), "True", "False")
                    End If
                Else
                    ' Any other type is treated as a number and parsed with the invariant culture,
                    ' so "1.5" works, while "1,5" or an empty value raises an error that goes to
                    ' TrataErro.
                    lCondicao = Decimal.Parse(Trim(lCondicao), NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
                End If

            End If

        Next

        lExemplo.Dispose()

        ' Maps the Portuguese operator labels to SQL operators; with no label selected lOperador
        ' stays unset, but ValidaCampos then stops the query.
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

		' ValidaCampos returns -1 when all inputs are present and 0 otherwise, so any non-zero
		' result counts as true here.
		If ValidaCampos() Then
            lSQl = ""
            lSQl = lSQl & "SELECT Codigo, Nome, Percentual, Valor, Fracao, [Provento ou Desconto], Automatico,"
            lSQl = lSQl & "       [Base para Calculo]"
            lSQl = lSQl & "  FROM Tabela_Provento_Desconto"
            If cbo_campo.SelectedIndex <> -1 Then
                ' The column text keeps its brackets, so names that contain spaces stay valid
                ' identifiers in the WHERE clause.
                lSQl = lSQl & " WHERE Tabela_Provento_Desconto." & cbo_campo.Text & " " & lOperador & " " & lCondicao
            End If
            lSQl = lSQl & " ORDER BY Nome"

			FormaGrid()
			
			MontaGrid()
		End If
		
		Exit Sub
TrataErro: 
		
		' Error 3075 gets a fixed "invalid condition" message; every other error shows its own
		' text.
		If Err.Number = 3075 Then 
			MsgBox("Condição inválida.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Consulta")
		Else
			MsgBox(ErrorToString(), MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Consulta")
		End If
		
	End Sub
	
	Private Sub Finaliza()
		
	End Sub
	
	Private Sub FormaGrid()
		
	End Sub
	
	Private Sub MarcaCelulas()
		
		gString = ""
		' Only rows whose first column reads as a positive number are picked, e.g. code 12 gives
		' "12|@|"; otherwise gString stays empty.
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
			gString = dgDados.Item(dgDados.CurrentRowIndex, 0) & "|@|"
		End If
		
	End Sub
	
	Private Sub MontaGrid()

        Dim lDS As DataSet

        lDS = TabelaProventoDesconto.MontaDS(lSQl)
        dgDados.DataSource = lDS
        ' DataMember picks the table inside the returned DataSet that the grid displays.
        dgDados.DataMember = "Tabela_Provento_Desconto"

    End Sub

    Private Sub PreencheCampos()

        Dim i As Integer
        Dim j As Integer
        Dim lTexto As String
        Dim lExemplo As DataTable

        lExemplo = TabelaProventoDesconto.MontaDS(lISQL).Tables(0)

        For i = 0 To lExemplo.Columns.Count - 1
            lTexto = lExemplo.Columns(i).ColumnName
            ' A column name that contains a space is bracketed once, so it can be used as is in
            ' the WHERE clause.
            For j = 1 To Len(lTexto)
                If Mid(lTexto, j, 1) = " " Then
                    lTexto = "[" & lTexto & "]"
                    Exit For
                End If
            Next
            cbo_campo.Items.Add(lTexto)
        Next

        lExemplo.Dispose()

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
		
		' Enter moves focus to the operator box and is marked handled, so the key produces no
		' character.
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
	''' Checks field, operator and condition in that order, then reports and focuses the first one
	''' that is missing.
	''' </summary>
	Function ValidaCampos() As Short
		
		ValidaCampos = 0
		
		If cbo_campo.SelectedIndex = -1 Then 
			MsgBox("Informe o campo a ser testado.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
			cbo_campo.Focus()
		ElseIf cbo_operador.SelectedIndex = -1 Then 
			MsgBox("Informe o operando a ser testado.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
			cbo_operador.Focus()
		ElseIf txt_condicao.Text = "" Then 
			MsgBox("Informe a condição testada.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
			txt_condicao.Focus()
		Else
			' Assigning True to the Short result stores -1.
			ValidaCampos = True
		End If
		
	End Function
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		
        ' The filter is saved before the search runs, so it is kept even if the query fails.
        GravaConfiguracaoConsulta(Me.Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
		
		AtualizaGrid()
		
		dgDados.Focus()
		
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub Inicializa()
		
		Dim i As Short
		Dim lCampo As String
		Dim lOperador As String
		
		' Defaults used when BuscaConfiguracaoConsulta returns false: column Nome, operator
		' Semelhante, value "A".
		lCampo = "Nome"
		lOperador = "Semelhante"
		txt_condicao.Text = "A"
		If BuscaConfiguracaoConsulta(Me.Name) Then
			lCampo = RetiraGString(1)
			lOperador = RetiraGString(2)
			txt_condicao.Text = RetiraGString(3)
			' gString carried the saved values and is cleared so it is empty for the row choice.
			gString = ""
		End If
		
		cbo_campo.SelectedIndex = -1
		' Selects each item in turn until one matches; if none matches, the last item stays
		' selected.
		For i = 0 To cbo_campo.Items.Count - 1
			cbo_campo.SelectedIndex = i
			If cbo_campo.Text = lCampo Then
				Exit For
			End If
		Next 
		
		cbo_operador.SelectedIndex = -1
		For i = 0 To cbo_operador.Items.Count - 1
			cbo_operador.SelectedIndex = i
			If cbo_operador.Text = lOperador Then
				Exit For
			End If
		Next 
		
		AtualizaGrid()
		
	End Sub
	
	
	Private Sub consulta_tabela_provento_desconto_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		
		lFlagConsulta = 1
		
	End Sub
	
	Private Sub consulta_tabela_provento_desconto_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
		Finaliza()
		
	End Sub
	
	Private Sub consulta_tabela_provento_desconto_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
	End Sub
	
	Public Sub New()
		MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
		Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)
        ' Codigo = 0 filters the rows; the query is used only for its columns.
        lISQL = "SELECT * FROM Tabela_Provento_Desconto WHERE Codigo = 0"
		PreencheCampos()
        PreencheOperador()
		gString = ""
		If lFlagConsulta = 0 Then
            FormaGrid()
            Inicializa()
			txt_condicao.Focus()
		Else
			lFlagConsulta = 0
		End If
	End Sub
	
	Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
		
		' Selects all the text on entry so that typing replaces the previous condition.
		txt_condicao.SelectionStart = 0
		txt_condicao.SelectionLength = Len(txt_condicao.Text)
		
	End Sub
	
	Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter in the condition box runs the search the same way the OK button does.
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
		
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		' Enter on the grid picks the current row and closes the form, the same as a double-click.
		If KeyAscii = 13 Then
			KeyAscii = 0
			If KeyAscii = 0 Then
				e.Handled = True
			End If
			
			MarcaCelulas()
			
			cmd_sair_Click(cmd_sair, New System.EventArgs())
		End If
		
	End Sub
	
	Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
		
		Dim ht As DataGrid.HitTestInfo = Me.dgDados.HitTest(New Point(e.X, e.Y))
		' A click on a cell makes that row current and selects it, so MarcaCelulas reads the
		' clicked row.
		If ht.Type = DataGrid.HitTestType.Cell Then
			dgDados.CurrentCell = New DataGridCell(ht.Row, ht.Column)
			dgDados.Select(ht.Row)
		End If
		
	End Sub
End Class
