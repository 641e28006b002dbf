Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Globalization
''' <summary>
''' Search form for Movimento_Nota_Abastecimento records. The user picks a column, a comparison and
''' a value; the form builds a SQL query joined to Cliente and Produto and shows the result in
''' dgDados. Choosing a row leaves its key fields in gString and closes the form.
''' </summary>
Friend Class consulta_nota_abastecimento
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 by the Deactivate handler. At construction it still holds its default 0, so the
    ''' constructor takes the Inicializa branch.
    ''' </summary>
    Dim lFlagConsulta As Short      'Flag Usado para Controlar o Problema de Retorno da Consulta
    ''' <summary>
    ''' The full grid query. AtualizaGrid builds it and MontaGrid reads it, so AtualizaGrid must set
    ''' it before MontaGrid runs.
    ''' </summary>
    Dim lSQl As String              'SQL para a Consulta
    ''' <summary>
    ''' Used only to read the column list and column types of Movimento_Nota_Abastecimento, for
    ''' PreencheCampos and for the value formatting in AtualizaGrid.
    ''' </summary>
    Dim lISQL As String             'SQL para Carga dos Dados para a Pesquisa
    ''' <summary>
    ''' One data-access object for the whole form. MontaDS returns a DataSet for any SQL text it is
    ''' given.
    ''' </summary>
    Dim MovNotaAbastecimento As New CadastroDLL.cMovimentoNotaAbastecimento

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Set the cursor to the arrow
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

		'Center the form
		CentraForm(Me)

		'Inicializa Variaveis p/ Carrega da Combo
		'1)  Inicializa SQL
		lISQL = "SELECT * FROM Movimento_Nota_Abastecimento WHERE Empresa = 0"

		'Preenche as opções.
		PreencheCampos()
		' Both combos must be filled before Inicializa, because Inicializa finds its field and
		' operator by walking their items.
		PreencheOperador()

		'Init the Retorno Search Form
		If Me.lFlagConsulta = 0 Then
			Inicializa()
			Me.txtCondicao.Focus()
		Else
			Me.lFlagConsulta = 0
		End If

		' Attached here rather than with Handles. Each key-down is passed to TeclaFuncao together
		' with the OK and exit buttons.
		AddHandler MyBase.KeyDown, AddressOf consulta_nota_abastecimento_KeyDown
	End Sub

	Private Sub consulta_nota_abastecimento_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		Me.lFlagConsulta = 1
	End Sub

	Private Sub consulta_nota_abastecimento_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub

	''' <summary>
	''' Turns the three inputs into a WHERE clause and reloads the grid. A value that cannot be
	''' converted raises an exception here, before ValidaCampos runs, and is reported by the Catch
	''' block.
	''' </summary>
	Private Sub AtualizaGrid()
		Dim Ix As Integer

		Dim lDS As New DataSet
		Dim lColuna As String
		Dim lVariavel As String
		Dim lValorPesquisa As String
		Dim lOperador As String
		Dim lDT As DataTable

		Try

			'Get Column Name
			lColuna = cboCampo.Text
			' Bracketed names come from PreencheCampos. For example, "[Data do Abastecimento]"
			' becomes "Data do Abastecimento" so it matches DataColumn.ColumnName. The bracketed
			' text is still used later in the WHERE clause.
			If Mid(lColuna, 1, 1) = "[" Then
				lColuna = Mid(lColuna, 2, Len(lColuna) - 2)
			End If

			'Get Condition
			lValorPesquisa = txtCondicao.Text

			'Set Variable Type from a temporary DataSet
			lDT = MovNotaAbastecimento.MontaDS(lISQL).Tables(0)
			' Looks up the chosen column's .NET type to decide how to quote the value. If no
			' column matches, the text is used exactly as typed.
			For Ix = 0 To lDT.Columns.Count - 1
				If lDT.Columns(Ix).ColumnName = lColuna Then
					If lDT.Columns(Ix).DataType.ToString = "System.String" And cboOperador.Text = "Semelhante" Then
						' Like search wraps the value in wildcards and doubles single quotes. For
						' example, O'Brien becomes '%O''Brien%'.
						lValorPesquisa = "'%" & Replace(lValorPesquisa, "'", "''") & "%" & "'"
					ElseIf lDT.Columns(Ix).DataType.ToString = "System.String" And cboOperador.Text <> "Semelhante" Then 
						lValorPesquisa = "'" & Replace(lValorPesquisa, "'", "''") & "'"
					ElseIf lDT.Columns(Ix).DataType.ToString = "System.DateTime" Then
                        ' CDate parses the text using the current culture. If neither database
                        ' flag is set, the date text stays unquoted.
                        If bdAccess = True Then
                            lValorPesquisa = "#" & VB6.Format(CDate(lValorPesquisa), "mm/dd/yyyy") & "#"
                        ElseIf bdSqlServer = True Then
                            lValorPesquisa = "'" & VB6.Format(CDate(lValorPesquisa), "dd/MM/yyyy") & "'"
                        End If
                    ElseIf EhTipoNumerico(lDT.Columns(Ix).DataType) Then
                        ' Normalizes numbers to invariant form, so " 12.5 " becomes 12.5.
                        ' NumberStyles.Float does not accept a thousands separator, so "1,5"
                        ' throws.
                        lValorPesquisa = Decimal.Parse(Trim(lValorPesquisa), NumberStyles.Float, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
                    End If
                End If
            Next

            lDT.Dispose()

            'Get Operador
            If cboOperador.Text = "Diferente" Then
                lOperador = "<>"
            ElseIf cboOperador.Text = "Igual" Then
                lOperador = "="
            ElseIf cboOperador.Text = "Maior" Then
                lOperador = ">"
            ElseIf cboOperador.Text = "Maior Igual" Then
                lOperador = ">="
            ElseIf cboOperador.Text = "Menor" Then
                lOperador = "<"
            ElseIf cboOperador.Text = "Menor Igual" Then
                lOperador = "<="
            ElseIf cboOperador.Text = "Semelhante" Then
                lOperador = "Like"
			End If

			' ValidaCampos returns -1 for valid input and 0 otherwise, and If treats -1 as True.
			If ValidaCampos() Then

				Me.lSQl = ""
				lSQl = lSQl & "Select Movimento_Nota_Abastecimento.[Data do Abastecimento], Movimento_Nota_Abastecimento.Periodo,"
				lSQl = lSQl & "       Movimento_Nota_Abastecimento.[Tipo do Movimento], Movimento_Nota_Abastecimento.[Codigo do Cliente],"
				lSQl = lSQl & "       Cliente.[Razao Social], Produto.Nome, Movimento_Nota_Abastecimento.[Valor Total],"
				lSQl = lSQl & "       Movimento_Nota_Abastecimento.[Numero da Nota], Movimento_Nota_Abastecimento.[Codigo do Produto2],"
				lSQl = lSQl & "       Movimento_Nota_Abastecimento.Ordem"
				lSQl = lSQl & "  FROM Movimento_Nota_Abastecimento, Cliente, Produto"
				' The Cliente and Produto rows are joined through the WHERE clause. A movement
				' without a matching client or product is left out.
				lSQl = lSQl & " WHERE Movimento_Nota_Abastecimento.Empresa = " & gEmpresa
				lSQl = lSQl & "   AND Cliente.Codigo = Movimento_Nota_Abastecimento.[Codigo do Cliente]"
				lSQl = lSQl & "   AND Produto.Codigo = Movimento_Nota_Abastecimento.[Codigo do Produto2]"
				If cboCampo.SelectedIndex = -1 Then
				Else
				    Me.lSQl = lSQl & " AND Movimento_Nota_Abastecimento." & cboCampo.Text & " " & lOperador & " " & lValorPesquisa
                End If
                ' The sort keys are the same fields that MarcaCelulas passes back (date, period,
                ' note number, product), so rows appear in key order.
                lSQl = lSQl & " ORDER BY [Data do Abastecimento], Periodo, [Numero da Nota], [Codigo do Produto2]"

				MontaGrid()

			End If

		Catch exc As Exception
			' One specific error number gets a short "invalid condition" message. Any other error
			' shows the error text from the Err object.
			If Err.Number = 3075 Then
				MessageBox.Show("Condição inválida.", "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
				MessageBox.Show(ErrorToString(), "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		End Try
	End Sub

	Private Sub Finaliza()

	End Sub

	''' <summary>
	''' Compares exact type identity against the built-in numeric types. Any other type, such as
	''' String or DateTime, returns False.
	''' </summary>
	Private Function EhTipoNumerico(ByVal pTipo As System.Type) As Boolean
		Return pTipo Is GetType(Byte) OrElse pTipo Is GetType(SByte) _
			OrElse pTipo Is GetType(Short) OrElse pTipo Is GetType(UShort) _
			OrElse pTipo Is GetType(Integer) OrElse pTipo Is GetType(UInteger) _
			OrElse pTipo Is GetType(Long) OrElse pTipo Is GetType(ULong) _
			OrElse pTipo Is GetType(Single) OrElse pTipo Is GetType(Double) _
			OrElse pTipo Is GetType(Decimal)
	End Function

	''' <summary>
	''' Chooses the starting filter and runs the first search. The default is Data do Abastecimento
	''' &gt;= 01/01/1900. A gString whose first part is "Numero" overrides it, and otherwise a saved
	''' configuration for this form does. gString is cleared after it is read.
	''' </summary>
	Private Sub Inicializa()
		Dim Ix As Short


		Dim lCampo As String
		Dim lOperador As String

		lCampo = "[Data do Abastecimento]"
		lOperador = "Maior Igual"
		txtCondicao.Text = "01/01/1900"

		If RetiraGString(1) = "Numero" Then
			lCampo = "Numero"
			lOperador = "Igual"
			txtCondicao.Text = RetiraGString(2)
			gString = ""
		Else
			If BuscaConfiguracaoConsulta((Me.Name)) = True Then
				lCampo = RetiraGString(1)
				lOperador = RetiraGString(2)
				txtCondicao.Text = RetiraGString(3)
				gString = ""
			End If
		End If

		cboCampo.SelectedIndex = -1
        ' Selects each item in turn until the text matches. If nothing matches, the last item
        ' stays selected. An empty combo stays at -1, which ValidaCampos then rejects.
        For Ix = 0 To cboCampo.Items.Count - 1
            cboCampo.SelectedIndex = Ix
            If cboCampo.Text = lCampo Then
                Exit For
			End If
		Next Ix

		cboOperador.SelectedIndex = -1
        For Ix = 0 To cboOperador.Items.Count - 1
            cboOperador.SelectedIndex = Ix
            If cboOperador.Text = lOperador Then
                Exit For
			End If
		Next Ix

		AtualizaGrid()

	End Sub

	''' <summary>
	''' Builds a "|@|"-separated result from the current row. The cell indexes follow the column
	''' order added in MontaGrid: 0 date, 1 period, 7 note number, 3 client, 8 product, 9 order.
	''' Reordering the columns there changes what is returned. With no row selected, or when Val of
	''' the first cell is not positive, gString stays empty.
	''' </summary>
	Private Sub MarcaCelulas()
		gString = ""
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
			gString = dgDados.Item(dgDados.CurrentRowIndex, 0) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 1) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 7) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 3) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 8) & "|@|"
			gString = gString & dgDados.Item(dgDados.CurrentRowIndex, 9) & "|@|"
		End If
	End Sub

	''' <summary>
	''' Column MappingNames must equal the column names in the SELECT, and the table style's
	''' MappingName must equal the data member passed to SetDataBinding. Otherwise the style is not
	''' applied.
	''' </summary>
	Private Sub MontaGrid()
		Dim ts As New DataGridTableStyle
		Dim tc As DataGridTextBoxColumn
		Dim dg As DataGrid

		'Create a TableStyle Object for each ROW value
		ts.MappingName = "Movimento_Nota_Abastecimento"

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Data do Abastecimento"
			.HeaderText = "Data Abast."
			.Width = 80
			.Format = "dd/MM/yyyy"
			.Alignment = HorizontalAlignment.Center
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Periodo"
			.HeaderText = "Per."
			.Width = 30
			.Alignment = HorizontalAlignment.Center
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Tipo do Movimento"
			.HeaderText = "T.Mov."
			.Width = 30
			.Alignment = HorizontalAlignment.Center
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Codigo do Cliente"
			.HeaderText = "C.Cli."
			.Width = 30
			.Alignment = HorizontalAlignment.Right
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Razao Social"
			.HeaderText = "Razão Social"
			.Width = 180
			.Alignment = HorizontalAlignment.Left
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Nome"
			.HeaderText = "Produto"
			.Width = 150
			.Alignment = HorizontalAlignment.Left
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Valor Total"
			.HeaderText = "Valor Total"
			.Width = 80
			.Format = "n"
			.Alignment = HorizontalAlignment.Right
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Numero da Nota"
			.HeaderText = "Num.Nota."
			.Width = 80
			.Alignment = HorizontalAlignment.Left
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Codigo do Produto2"
			.HeaderText = "Cod.Prod."
			.Width = 80
			.Alignment = HorizontalAlignment.Left
		End With
		ts.GridColumnStyles.Add(tc)

		'TextBoxColumn @ tsData
		tc = New DataGridTextBoxColumn
		With tc
			.MappingName = "Ordem"
			.HeaderText = "Ord."
			.Width = 30
			.Alignment = HorizontalAlignment.Center
		End With
        ts.GridColumnStyles.Add(tc)

        Try
            dg = dgDados
            'Ok, set the dgData together
            dg.TableStyles.Clear()
            dg.TableStyles.Add(ts)
            ' Runs the query in lSQl again on every refresh; the previous binding is replaced.
            dg.SetDataBinding(MovNotaAbastecimento.MontaDS(Me.lSQl), "Movimento_Nota_Abastecimento")
            dg = Nothing

        Catch
            MessageBox.Show(ErrorToString(), "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

	End Sub

	''' <summary>
	''' Each column name that contains a space is wrapped in brackets so it can go straight into
	''' SQL. For example, Periodo stays as it is, while Numero da Nota becomes [Numero da Nota].
	''' </summary>
	Private Sub PreencheCampos()
		Dim Ix As Integer
		Dim Iy As Integer
		Dim lValor As String

        'Get Selected Columns
        Dim lDT As DataTable = MovNotaAbastecimento.MontaDS(lISQL).Tables(0)
        For Ix = 0 To lDT.Columns.Count - 1
            lValor = lDT.Columns(Ix).ColumnName

            For Iy = 1 To Len(lValor)
                If Mid(lValor, Iy, 1) = " " Then
                    lValor = "[" & lValor & "]"
                    Exit For
                End If
            Next Iy

            Me.cboCampo.Items.Add(lValor)
        Next

        lDT.Dispose()

	End Sub

	''' <summary>
	''' These captions must match the literals compared in AtualizaGrid and any operator saved
	''' through GravaConfiguracaoConsulta. A caption with no match leaves the operator unset.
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
	''' Checks the inputs in a fixed order (field, operator, value). It shows a message and focuses
	''' the first missing input.
	''' </summary>
	Public Function ValidaCampos() As Short

		ValidaCampos = 0
		If cboCampo.SelectedIndex = -1 Then
			MessageBox.Show("Informe o campo a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboCampo.Focus()
			Exit Function
		ElseIf cboOperador.SelectedIndex = -1 Then
			MessageBox.Show("Informe o operando a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboOperador.Focus()
			Exit Function
		ElseIf txtCondicao.Text = "" Then
			MessageBox.Show("Informe a condição testada.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtCondicao.Focus()
			Exit Function
		End If

		ValidaCampos = -1

	End Function

	''' <summary>
	''' Saves the current filter under the form name before searching. Inicializa can then restore
	''' it the next time the form opens.
	''' </summary>
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnOk.Click
		'Setar o ultimo Selecionado
		sgp_variaveis_globais.GravaConfiguracaoConsulta(Me.Name, cboCampo.Text, cboOperador.Text, txtCondicao.Text)

		AtualizaGrid()

		dgDados.Focus()
	End Sub

	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click

		Me.Close()

	End Sub

    ''' <summary>
    ''' Enter moves focus forward and is marked handled so the key is not processed further. The
    ''' chain is field, operator, value, OK.
    ''' </summary>
    Private Sub cboCampo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboCampo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboOperador.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cboOperador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboOperador.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCondicao.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtCondicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCondicao.Enter
        txtCondicao.SelectionStart = 0
        txtCondicao.SelectionLength = Len(txtCondicao.Text)
    End Sub

    ''' <summary>
    ''' Enter in the value box runs the same path as clicking OK: save, search, then focus the grid.
    ''' </summary>
    Private Sub txtCondicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCondicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk_Click(BtnOk, New System.EventArgs())
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Selecting a row fills gString first and then closes the form. The order matters, because
    ''' closing first would lose the row.
    ''' </summary>
    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick

        MarcaCelulas()
        btnSair_Click(btnSair, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Enter on the grid returns the current row, just like a double-click.
    ''' </summary>
    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0

            If KeyAscii = 0 Then
                e.Handled = True
            End If
            MarcaCelulas()
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Moves the current cell to the clicked cell and highlights its row. CurrentRowIndex then
    ''' refers to the clicked row when MarcaCelulas reads it.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp

        Dim ptClickLocale As New Point(e.X, e.Y)
        Dim objHitTestInfo As DataGrid.HitTestInfo = dgDados.HitTest(ptClickLocale)

        If objHitTestInfo.Type = DataGrid.HitTestType.Cell Then
            dgDados.CurrentCell = New DataGridCell(objHitTestInfo.Row, objHitTestInfo.Column)
            dgDados.Select(objHitTestInfo.Row)
        End If

    End Sub

    Private Sub consulta_nota_abastecimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, BtnOk, btnSair)
    End Sub
End Class
