Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class consulta_dependente
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 whenever the form loses focus; the constructor reads it to decide whether to build
    ''' the grid and run the first query.
    ''' </summary>
    Private lFlagConsulta As Short	
	Private lSQl As String
	Private lISQL As String

	''' <summary>
	''' Every query on this form goes through this object's MontaDS, both the column lookup on lISQL
	''' and the grid listing on lSQl.
	''' </summary>
	Private Dependente As New CadastroDLL.cDependente
	
    Public Sub New()
        MyBase.New()
        Call InitializeComponent()
        Cursor.Current = Cursors.Arrow
        CentraForm(Me)
        ' The result of this query is read only for its column names and types, which fill
        ' cbo_campo and decide how AtualizaGrid quotes the condition; its rows are never shown.
        lISQL = "SELECT * FROM Dependente WHERE Empresa = 0"
        ' The field list must be filled before Inicializa, which searches cbo_campo's items for
        ' the saved or default field.
        Call PreencheCampos()
        Call PreencheOperador()
        ' Cleared so a caller never reads a stale selection; MarcaCelulas refills it only when a
        ' row is picked.
        gString = ""
        If (lFlagConsulta = 0) Then
            Call FormaGrid()
            Call Inicializa()
            txt_condicao.Focus()
        Else
            lFlagConsulta = 0
        End If
        AddHandler MyBase.KeyDown, AddressOf consulta_dependente_KeyDown
    End Sub
	''' <summary>
	''' Builds the filtered query from the field, operator and condition. It quotes the condition by
	''' the field's column type, adds the fixed joins to Funcionario and Grau_Dependencia for the
	''' current company, sorts by name and rebinds the grid. Errors from the type check or a bad
	''' date end in TrataErro as a message box.
	''' </summary>
	Private Sub AtualizaGrid()
        On Error GoTo TrataErro
        Dim rResultado As DataTable
        Dim lDescTeste As String
        Dim i As Integer
        Dim rDataSet As DataSet = New DataSet
		Dim lCampo As String
		Dim lCondicao As String
		
		lCampo = cbo_campo.Text
		' Names with spaces were bracketed by PreencheCampos; stripping them, e.g. "[Data de
		' Nascimento]" to "Data de Nascimento", lets the name match ColumnName below.
		If (Mid(lCampo, 1, 1) = "[") Then
			lCampo = Mid(lCampo, 2, Len(lCampo) - 2)
		End If
		lCondicao = txt_condicao.Text
        rResultado = Dependente.MontaDS(lISQL).Tables(0)
        For i = 0 To rResultado.Columns.Count - 1
            If (rResultado.Columns.Item(i).ColumnName = lCampo) Then
                ' Text with "Semelhante" becomes a Like pattern with doubled quotes, e.g. D'Ana
                ' becomes '%D''Ana%'; other text operators get plain quotes, e.g. 'D''Ana'.
                If (rResultado.Columns.Item(i).DataType.ToString = "System.String") And (cbo_operador.Text = "Semelhante") Then
                    lCondicao = "'%" + Replace(lCondicao, "'", "''") + "%" + "'"
                ElseIf (rResultado.Columns.Item(i).DataType.ToString = "System.String") And (cbo_operador.Text <> "Semelhante") Then
                    lCondicao = "'" + Replace(lCondicao, "'", "''") + "'"

                ElseIf (rResultado.Columns.Item(i).DataType.ToString = "System.DateTime") Then
                    ' Access takes dates as #mm/dd/yyyy#, SQL Server as a quoted dd/MM/yyyy
                    ' string. A condition CDate cannot read raises an error handled by the generic
                    ' branch of TrataErro.
                    If (bdAccess) Then
                        lCondicao = "#" + VB6.Format(CDate(lCondicao), "mm/dd/yyyy") + "#"
                    ElseIf (bdSqlServer) Then
                        lCondicao = "'" + VB6.Format(CDate(lCondicao), "dd/MM/yyyy") + "'"
                    End If
                ElseIf (lCondicao Like "*[!0-9A-Za-z.+-]*") Then
                    Err.Raise(3075)
                End If
            End If
        Next
        rResultado.Dispose()
        If (cbo_operador.Text = "Diferente") Then
            lDescTeste = "<>"
        ElseIf (cbo_operador.Text = "Igual") Then
            lDescTeste = "="
        ElseIf (cbo_operador.Text = "Maior") Then
            lDescTeste = ">"
        ElseIf (cbo_operador.Text = "Maior Igual") Then
            lDescTeste = ">="
        ElseIf (cbo_operador.Text = "Menor") Then
            lDescTeste = "<"
        ElseIf (cbo_operador.Text = "Menor Igual") Then
            lDescTeste = "<="
        ElseIf (cbo_operador.Text = "Semelhante") Then
            lDescTeste = "Like"
        End If
        ' Runs the query only when field, operator and condition are all given; otherwise
        ' ValidaCampos has already shown a message and moved focus.
        If (ValidaCampos()) Then
            lSQl = "" _
            & "SELECT Dependente.[Codigo do Dependente], Dependente.Nome," _
            & "       Dependente.[Codigo do Funcionario], Funcionario.Nome As NomeFuncionario," _
            & "       Dependente.[Data de Nascimento], Grau_Dependencia.Nome As NomeGrauDependencia," _
            & "       Dependente.Invalido" _
            & "  FROM Dependente, Funcionario, Grau_Dependencia" _
            & " WHERE Funcionario.Empresa = " & CStr(gEmpresa) _
            & "   AND Funcionario.Codigo = Dependente.[Codigo do Funcionario]" _
            & "   AND Grau_Dependencia.Codigo = Dependente.[Grau de Dependencia]"
            If (cbo_campo.SelectedIndex <> -1) Then
                lSQl = lSQl _
                    & " AND Dependente." + cbo_campo.Text + " " + lDescTeste + " " + lCondicao
            End If
            lSQl = lSQl _
            & " ORDER BY Dependente.Nome"
            Call FormaGrid()
            Call MontaGrid()
        End If
        ' Leaves before the handler so a successful run shows no message.
        Exit Sub
TrataErro:
		If Err.Number = 3075 Then
			MsgBox("Condição inválida.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Consulta")
		Else
			MsgBox(ErrorToString(), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Consulta")
		End If
	End Sub
	
	Private Sub Finaliza()

    End Sub
    Private Sub FormaGrid()

    End Sub
	
	''' <summary>
	''' Stores the picked row in gString as column 2, the employee code, then column 0, the
	''' dependent code, each followed by "|@|", e.g. "15|@|3|@|". AndAlso skips the cell read when
	''' no row is current, and rows whose code is not above zero leave gString empty.
	''' </summary>
	Private Sub MarcaCelulas()
        gString = ""
        If dgDados.CurrentRowIndex >= 0 AndAlso (Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0) Then
            gString = dgDados.Item(dgDados.CurrentRowIndex, 2) & "|@|"
            gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 0) & "|@|"
        End If
		
	End Sub
	
	Private Sub MontaGrid()
	
	
	
        ' The grid shows the table named "Dependente" inside the returned DataSet.
        dgDados.DataSource = Dependente.MontaDS(lSQl)
		dgDados.DataMember = "Dependente"
		
	End Sub
	
	''' <summary>
	''' Fills cbo_campo with every column name of the lISQL result, bracketing names that contain a
	''' space, e.g. "[Codigo do Funcionario]", so the item can go straight into the WHERE clause.
	''' </summary>
	Private Sub PreencheCampos()
        Dim i As Integer
		Dim lTeste As Integer
		Dim lNome_Campo As String
        Dim rResultado As DataTable
		
		rResultado = Dependente.MontaDS(lISQL).Tables(0)
		
        For i = 0 To rResultado.Columns.Count - 1
			lNome_Campo = rResultado.Columns.Item(i).ColumnName
			For lTeste = 1 To Len(lNome_Campo)
				If Mid(lNome_Campo, lTeste, 1) = " " Then
					lNome_Campo = "[" & lNome_Campo & "]"
					Exit For
				End If
			Next 
            cbo_campo.Items.Add(lNome_Campo)
        Next
        rResultado.Dispose()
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
	''' Enter moves focus on to the operator; zeroing the key and setting Handled stops the combo
	''' from processing it.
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
	''' Returns False (0) or True (-1) as a Short; callers only test it in an If.
	''' </summary>
	Public Function ValidaCampos() As Short
		ValidaCampos = False
		
		If cbo_campo.SelectedIndex = -1 Then
			MsgBox("Informe o campo a ser testado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			cbo_campo.Focus()
			Exit Function
		End If
		
		If cbo_operador.SelectedIndex = -1 Then
			MsgBox("Informe o operando a ser testado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			cbo_operador.Focus()
			Exit Function
		End If
		
		If txt_condicao.Text = "" Then
			MsgBox("Informe a condição testada.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
			txt_condicao.Focus()
			Exit Function
		End If
		
		ValidaCampos = True
		
	End Function
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		' Saves field, operator and condition in the order Inicializa reads them back as positions
		' 1, 2 and 3 of gString.
		GravaConfiguracaoConsulta((Me.Name), cbo_campo.Text, cbo_operador.Text, txt_condicao.Text) '1, 2 e 3
		AtualizaGrid()
		dgDados.Focus()
	End Sub
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		Me.Close()
	End Sub
    ''' <summary>
    ''' Defaults to Nome, Semelhante and "A" unless a saved setting exists, then selects matching
    ''' items and runs the first query.
    ''' </summary>
    Private Sub Inicializa()
        Dim lIndice As Short
        Dim lCampo As String
        Dim lOperador As String

        lCampo = "Nome"
        lOperador = "Semelhante"

        txt_condicao.Text = "A"

        If (BuscaConfiguracaoConsulta(Me.Name)) Then
            lCampo = RetiraGString(1)
            lOperador = RetiraGString(2)
            txt_condicao.Text = RetiraGString(3)
            gString = ""
        End If

        cbo_campo.SelectedIndex = -1
        ' Selects each item in turn until the text matches; when nothing matches, the last item
        ' remains selected.
        For lIndice = 0 To cbo_campo.Items.Count - 1
            cbo_campo.SelectedIndex = lIndice
            If (cbo_campo.Text = lCampo) Then
                Exit For
            End If
        Next

        cbo_operador.SelectedIndex = -1
        For lIndice = 0 To cbo_operador.Items.Count - 1
            cbo_operador.SelectedIndex = lIndice
            If (cbo_operador.Text = lOperador) Then
                Exit For
            End If
        Next

        AtualizaGrid()

    End Sub
    Private Sub consulta_dependente_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagConsulta = 1
    End Sub
	Private Sub consulta_dependente_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
		
	End Sub
	
    Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
        ' Selecting the whole text lets the user type a new condition over the old one.
        txt_condicao.SelectionStart = 0
        txt_condicao.SelectionLength = Len(txt_condicao.Text)
    End Sub

    Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter in the condition runs the same save-and-query path as the OK button.
            Call cmd_ok_Click(cmd_ok, New System.EventArgs())
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        Call MarcaCelulas()
        ' Double-click picks the current row into gString and closes the form, as Enter does in
        ' dgDados_KeyPress.
        Call cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub
    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If (KeyAscii = 13) Then
            KeyAscii = 0
            If KeyAscii = 0 Then
                e.Handled = True
            End If
            Call MarcaCelulas()
            Call cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If

    End Sub
    ''' <summary>
    ''' Turns a click on a cell into the current cell and selects its whole row, so CurrentRowIndex
    ''' used by MarcaCelulas is the row clicked.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim lHit As System.Windows.Forms.DataGrid.HitTestInfo
		Dim lPoint As Object
		Dim lCell As System.Windows.Forms.DataGridCell
		lPoint = New Point(e.X, e.Y)
		lHit = dgDados.HitTest(lPoint)
        If lHit.Type = DataGrid.HitTestType.Cell Then
            lCell = New DataGridCell(lHit.Row, lHit.Column)
            dgDados.CurrentCell = lCell
            dgDados.Select(lHit.Row)
        End If
    End Sub

    ''' <summary>
    ''' Wired by AddHandler in the constructor; TeclaFuncao gets the OK and exit buttons along with
    ''' the key event.
    ''' </summary>
    Private Sub consulta_dependente_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
