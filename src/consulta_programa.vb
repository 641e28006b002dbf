' Lets the user search the Programa table by picking a column, a comparison and a value, lists the
' matching rows in a grid, and hands the chosen row back through the shared gString. On load, a
' query that returns no rows (Codigo = 0) is used only to read the table's column names and types.
' Those names fill the field list, and the operator list is fixed. Inicializa then restores the
' saved or default criteria and runs the first search. Each OK saves the criteria and has
' AtualizaGrid rebuild lSQl and rebind the grid. A double-click or Enter on a row stores that row
' in gString and closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient

Friend Class consulta_programa
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Set to 1 by Deactivate; while it is nonzero, Load skips initialization and resets it to 0.
    ''' </summary>
    Dim lFlagConsulta As Short
    ''' <summary>
    ''' Full query bound to the grid; MontaGrid reads it, so AtualizaGrid must assign it first.
    ''' </summary>
    Private lSQl As String
    ''' <summary>
    ''' Schema-only query assigned in Load; PreencheCampos and AtualizaGrid read its column list, so
    ''' it must be set before either runs.
    ''' </summary>
    Private lISQL As String

    Dim Programa As New CadastroDLL.cPrograma
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' Routes form-level keys to TeclaFuncao together with the OK and Exit buttons.
		AddHandler MyBase.KeyDown, AddressOf consulta_programa_KeyDown
	End Sub
	
	''' <summary>
	''' Turns the typed condition into a literal suited to the selected column's type, maps the
	''' operator to SQL, and rebinds the grid only when ValidaCampos passes.
	''' </summary>
	Private Sub AtualizaGrid()

		On Error GoTo Error_Handler
		
		Dim mDataTable As DataTable
		Dim mColuna As Short
        Dim lDS As DataSet = New DataSet

		Dim lScript As String
        Dim lCondicao As String
        Dim lCampo As String
        Dim mComparador As String
		
		
		lCampo = Me.cbo_campo.Text
		' Strips the brackets added by PreencheCampos so the name can match ColumnName, e.g.
		' "[Nome para Menu]" (16 chars) becomes Mid from 2 for 14 chars, "Nome para Menu".
		If Mid(lCampo, 1, 1) = "[" Then
			lCampo = Mid(lCampo, 2, Len(lCampo) - 2)
		End If
		
        lCondicao = txt_condicao.Text
		
        mDataTable = Programa.MontaDS(lISQL).Tables(0)

        ''atribui coluna a coluna a expressão do campo a ser comparado
        For mColuna = 0 To mDataTable.Columns.Count - 1
            If mDataTable.Columns(mColuna).ColumnName = lCampo Then

                ' Text with Semelhante becomes a Like pattern with embedded quotes doubled, e.g.
                ' O'Neil becomes '%O''Neil%'.
                If mDataTable.Columns(mColuna).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then

                    lCondicao = "'%" & Replace(lCondicao, "'", "''") & "%" & "'"

                ElseIf mDataTable.Columns(mColuna).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then
                    lCondicao = "'" & Replace(lCondicao, "'", "''") & "'"
                ElseIf mDataTable.Columns(mColuna).DataType.ToString = "System.DateTime" Then

                    ' The date literal depends on the backend flag: #month/day/year# for Access,
                    ' quoted day/month/year for SQL Server. If neither flag is set, the text stays
                    ' as typed. A value CDate can't read jumps to Error_Handler.
                    If bdAccess Then
                        lCondicao = "#" & VB6.Format(CDate(lCondicao), "mm/dd/yyyy") & "#"
                    ElseIf bdSqlServer Then
                        lCondicao = "'" & VB6.Format(CDate(lCondicao), "dd/MM/yyyy") & "'"

                    End If

                Else
                    ' All other column types go through LiteralNumerico. If no column matches
                    ' lCampo, the condition is used exactly as typed.
                    lCondicao = LiteralNumerico(lCondicao, mDataTable.Columns(mColuna).DataType)
                End If
                Exit For
            End If
        Next
        mDataTable.Dispose()


        If cbo_operador.Text = "Diferente" Then
            mComparador = "<>"
        ElseIf cbo_operador.Text = "Igual" Then
            mComparador = "="
        ElseIf cbo_operador.Text = "Maior" Then
            mComparador = ">"
        ElseIf cbo_operador.Text = "Maior Igual" Then
            mComparador = ">="
        ElseIf cbo_operador.Text = "Menor" Then
            mComparador = "<"
        ElseIf cbo_operador.Text = "Menor Igual" Then
            mComparador = "<="
        ElseIf cbo_operador.Text = "Semelhante" Then
            mComparador = "Like"
        End If

        ' Validation runs only after the literal is built, so a bad date or number reaches
        ' Error_Handler before any missing-field message. A zero result leaves the grid unchanged.
        If ValidaCampos() Then
            lSQl = ""

            lSQl = lSQl & "SELECT [Nome para Menu], Observacao, [Nome Interno], [Nome no Disco], Configuravel,"
            lSQl = lSQl & "       Codigo, Tipo"
            lSQl = lSQl & "  FROM Programa"

            If cbo_campo.SelectedIndex <> -1 Then
                ' cbo_campo.Text keeps its brackets here, so column names with spaces stay valid
                ' in the WHERE clause.
                Me.lSQl = lSQl & " WHERE Programa." & cbo_campo.Text & " " & mComparador & " " & lCondicao
            End If
            lSQl &= " ORDER BY [Nome para Menu], [Nome Interno]"

            Call FormaGrid()
            Call MontaGrid()

        End If

        Exit Sub

' Error 3075 gets a fixed invalid-condition message, and other errors show their own text; in both
' cases the grid keeps its previous rows.
Error_Handler:

        If Err.Number = 3075 Then
            MsgBox("Condição inválida.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Consulta")
        Else
            MsgBox(ErrorToString(), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Consulta")
        End If
		
	End Sub
	
	
	''' <summary>
	''' Boolean columns accept true or false in any case and return True or False. Anything else,
	''' including Boolean text that fails, is parsed as an invariant-culture decimal: "1e3" returns
	''' "1000", while "1,5" throws, because Float does not allow thousands separators.
	''' </summary>
	Private Function LiteralNumerico(ByVal pValor As String, ByVal pTipo As System.Type) As String
		If pTipo Is GetType(Boolean) Then
			Dim lLogico As Boolean
			If Boolean.TryParse(pValor.Trim(), lLogico) Then Return lLogico.ToString()
		End If
		Return Decimal.Parse(pValor.Trim(), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
	End Function
	
	
	Private Sub Finaliza()
	End Sub
	
	
	Private Sub FormaGrid()
		
	End Sub
	
	
	''' <summary>
	''' Clears gString, then sets it to the current row's fourth column (index 3, [Nome no Disco] in
	''' lSQl's select order) followed by "|@|". With no current row, or an empty or null value,
	''' gString stays empty.
	''' </summary>
	Private Sub MarcaCelulas()
		gString = ""
		If dgDados.CurrentRowIndex < 0 Then Exit Sub
		If Not IsDBNull(dgDados.Item(dgDados.CurrentRowIndex, 3)) AndAlso dgDados.Item(dgDados.CurrentRowIndex, 3) <> "" Then
            gString = dgDados.Item(dgDados.CurrentRowIndex, 3) & "|@|"
        End If
		Exit Sub
		
	End Sub
	
	
	Private Sub MontaGrid()

        ' The binding expects a table named Programa in the returned set; source and member are
        ' set together, since Mono's grid drops its columns when they are set one after the other.
        dgDados.SetDataBinding(Programa.MontaDS(lSQl), "Programa")


    End Sub
	
	
	Private Sub PreencheCampos()

		Dim mBanco As Integer
        Dim mCaractere As Integer
		Dim mCampo As String
        Dim mDataTable As DataTable

        ' Only the column metadata of the schema query is used; no rows are needed.
        mDataTable = Programa.MontaDS(lISQL).Tables(0)


        For mBanco = 0 To mDataTable.Columns.Count - 1

            mCampo = mDataTable.Columns(mBanco).ColumnName

            ''se existir espaco no nome do campo entao coloca entre colchetes
            For mCaractere = 1 To Len(mCampo)
                If Mid(mCampo, mCaractere, 1) = " " Then
                    mCampo = "[" & mCampo & "]"
                    Exit For
                End If

            Next

            Me.cbo_campo.Items.Add(mCampo)
        Next
        mDataTable.Dispose()

    End Sub
	
	
	Private Sub PreencheOperador()

        Me.cbo_operador.Items.Clear()
        Me.cbo_operador.Items.Add("Diferente")
        Me.cbo_operador.Items.Add("Igual")
        Me.cbo_operador.Items.Add("Maior")
        Me.cbo_operador.Items.Add("Maior Igual")
        Me.cbo_operador.Items.Add("Menor")
        Me.cbo_operador.Items.Add("Menor Igual")
        Me.cbo_operador.Items.Add("Semelhante")


    End Sub
	
	
	Private Sub cbo_campo_KeyPress( _
			ByVal eventSender As System.Object, _
			ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) _
			Handles cbo_campo.KeyPress
		
		
		' Enter moves focus to the operator list; setting KeyAscii to 0 marks the key handled so
		' the combo doesn't process it.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cbo_operador.Focus()
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub cbo_operador_KeyPress( _
			ByVal eventSender As System.Object, _
			ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) _
			Handles cbo_operador.KeyPress
		
		
		' Enter moves on to the condition box.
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
	''' Returns -1 (True) only when field, operator and condition are all filled, and 0 otherwise.
	''' The first missing input gets a message and the focus.
	''' </summary>
	Public Function ValidaCampos() As Short
		
		ValidaCampos = 0
		
		If Me.cbo_campo.SelectedIndex = -1 Then
			MsgBox("Informe o campo a ser testado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			Me.cbo_campo.Focus()
			Exit Function
		End If
		
		If Me.cbo_operador.SelectedIndex = -1 Then
			MsgBox("Informe o operando a ser testado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			Me.cbo_operador.Focus()
			Exit Function
		End If
		
		If Me.txt_condicao.Text = "" Then
			MsgBox("Informe a condição testada.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			Me.txt_condicao.Focus()
			Exit Function
		End If
		
		ValidaCampos = -1
		
	End Function
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		' Criteria are saved before the search runs, so even ones that fail validation are
		' restored on the next opening.
		GravaConfiguracaoConsulta(Me.Name, Me.cbo_campo.Text, Me.cbo_operador.Text, Me.txt_condicao.Text)
		AtualizaGrid()
		dgDados.Focus()
	End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Me.Close()
	End Sub
	
	
	Private Sub Inicializa()
		
		Dim lShortIncremento As Short
		
		Dim lTipoConsulta As String
		Dim lOperador As String
		
		' Defaults used when no saved configuration exists.
		lTipoConsulta = "[Nome para Menu]"
		lOperador = "Semelhante"
		
		Me.txt_condicao.Text = "A"
		
        If BuscaConfiguracaoConsulta(Me.Name) Then
            lTipoConsulta = RetiraGString(1)
            lOperador = RetiraGString(2)
            Me.txt_condicao.Text = RetiraGString(3)
            gString = ""
        End If
		
		Me.cbo_campo.SelectedIndex = -1
		' Selects each index in turn until the text matches; if nothing matches, the loop ends
		' with the last item selected.
		For lShortIncremento = 0 To Me.cbo_campo.Items.Count - 1
			Me.cbo_campo.SelectedIndex = lShortIncremento
			If Me.cbo_campo.Text = lTipoConsulta Then Exit For
		Next lShortIncremento
		
		Me.cbo_operador.SelectedIndex = -1
		For lShortIncremento = 0 To Me.cbo_operador.Items.Count - 1
			Me.cbo_operador.SelectedIndex = lShortIncremento
			If Me.cbo_operador.Text = lOperador Then Exit For
		Next lShortIncremento
		
		' Runs the initial search with the restored criteria.
		AtualizaGrid()
		
	End Sub
	
	Private Sub consulta_programa_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		' Marks that the form lost activation, so the next Load pass skips reinitializing and
		' keeps the current criteria.
		lFlagConsulta = 1
		Exit Sub
	End Sub
	
	Private Sub consulta_programa_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Call Finaliza()
	End Sub
	
	Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
		Me.txt_condicao.SelectionStart = 0
		Me.txt_condicao.SelectionLength = Len(Me.txt_condicao.Text)
		
	End Sub
	
	Private Sub txt_condicao_KeyPress( _
			ByVal eventSender As System.Object, _
			ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) _
			Handles txt_condicao.KeyPress
		
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter in the condition box runs the same save-and-search path as the OK button.
			cmd_ok_Click(cmd_ok, New System.EventArgs())
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
		' The selected row is placed in gString before the form closes, so the caller reads it
		' afterwards.
		Call MarcaCelulas()
		cmd_sair_Click(cmd_sair, New System.EventArgs())
	End Sub
	
	Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
		Dim Key As Short = Asc(e.KeyChar)

		' Enter on the grid is consumed and selects the current row just like a double-click.
		If Key = 13 Then
			Key = 0
			If Key = 0 Then
				e.Handled = True
			End If
			Call MarcaCelulas()
			cmd_sair_Click(cmd_sair, New System.EventArgs())
		End If
    End Sub
	
	''' <summary>
	''' A click on a cell makes it current and highlights its row, so MarcaCelulas reads the row the
	''' user clicked.
	''' </summary>
	Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim ht As DataGrid.HitTestInfo
        Dim pt As Object
		
		' pt is declared as Object and works here only because Option Strict is Off, which lets
		' HitTest be called late bound.
		pt = New Point(e.X, e.Y)
		ht = dgDados.HitTest(pt)
		
		If (ht.Type = DataGrid.HitTestType.Cell) Then
			dgDados.CurrentCell = New DataGridCell(ht.Row, ht.Column)
			dgDados.Select(ht.Row)
		End If
	End Sub
	
	
	Private Sub consulta_programa_Load( _
			ByVal eventSender As System.Object, _
			ByVal eventArgs As System.EventArgs) _
			Handles MyBase.Load
        Cursor.Current = Cursors.Arrow
        sgp_variaveis_globais.CentraForm(Me)

        ' Codigo = 0 makes this a metadata-only query for the field list and the type checks.
        lISQL = "SELECT * FROM Programa WHERE Codigo = 0"

        PreencheCampos()
        PreencheOperador()

        gString = ""

        ' Full setup and the first search run only when no deactivation has been flagged.
        If lFlagConsulta = 0 Then
            FormaGrid()
            Call Inicializa()
            txt_condicao.Focus()
        Else
            lFlagConsulta = 0
        End If
		
	End Sub

    Private Sub consulta_programa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
