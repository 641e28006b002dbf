' Lets the user search the Cliente table by choosing a column, a comparison and a value, shows the
' matches in the dgDados grid, and leaves the chosen row's Codigo in the shared gString when a row
' is picked. On Load, PreencheCampos lists the columns of a probe query, PreencheOperador fills
' seven Portuguese operator labels, and Inicializa restores the saved or default criteria and runs
' the first search. AtualizaGrid turns the typed value into a SQL literal that fits the column's
' data type, maps the operator label to SQL, and stores the SELECT in lSQl. MontaGrid then binds
' that query's result to the grid. Pressing Enter moves focus from field to operator to value to
' search, and a double click or Enter in the grid selects a row and closes the form.
Imports sgp_cadastro.sgp_variaveis_globais
Imports Microsoft.VisualBasic.Compatibility

Friend Class consulta_cliente
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero means Load runs the full initialization; Deactivate sets it to 1, and a Load that sees
    ''' 1 only resets it to 0 instead of rebuilding the criteria.
    ''' </summary>
    Private lFlagConsulta As Short
    ''' <summary>
    ''' Probe query whose rows are never used; PreencheCampos and AtualizaGrid read only its column
    ''' names and data types.
    ''' </summary>
    Private lISQL As String
    ''' <summary>
    ''' Search query built by AtualizaGrid and read by MontaGrid, so it must be set before MontaGrid
    ''' runs.
    ''' </summary>
    Private lSQl As String

    ''' <summary>
    ''' Data access object whose MontaDS turns a SQL string into a DataSet; PreencheCampos,
    ''' AtualizaGrid and MontaGrid all query through it.
    ''' </summary>
    Dim Cliente As New CadastroDLL.cCliente

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Attached in code rather than with Handles; the handler passes every form KeyDown to
        ' TeclaFuncao together with the OK and Exit buttons.
        AddHandler MyBase.KeyDown, AddressOf consulta_cliente_KeyDown
    End Sub

    Private Sub consulta_cliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.Arrow

        CentraForm(Me)
        ' Must be assigned before PreencheCampos, which runs the probe query to list the columns.
        lISQL = "SELECT * FROM Cliente WHERE Empresa = 0"

        ' PreencheCampos appends to cbo_campo without clearing it, while PreencheOperador clears
        ' its list first.
        PreencheCampos()
        PreencheOperador()
        ' Cleared so a value left by an earlier form is not read as a selection if the user exits
        ' without choosing a row.
        gString = ""

        If lFlagConsulta = 0 Then
            FormaGrid()
            Inicializa()
            txt_condicao.Focus()
        Else
            lFlagConsulta = 0
        End If
    End Sub
    Private Sub consulta_cliente_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagConsulta = 1
    End Sub
    Private Sub consulta_cliente_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub AtualizaGrid()
        ' Any runtime error below jumps to Erro_Atualiza_Grid, for example when CDate, CBool or
        ' CDec cannot convert the typed value to the column's type. The grid is then left as it
        ' was.
        On Error GoTo Erro_Atualiza_Grid

        Dim SQLString As String
        Dim dtCliente As DataTable
        Dim i As Integer
        Dim DS As DataSet = New DataSet()
        Dim sNomeCampo As String
        Dim sCondicao As String
        Dim sOperador As String

        sNomeCampo = cbo_campo.Text
        ' Bracketed names are stripped so they match DataTable column names, e.g. "[Razao Social]"
        ' has length 14 and Mid(s, 2, 12) gives "Razao Social".
        If Mid(sNomeCampo, 1, 1) = "[" Then sNomeCampo = Mid(sNomeCampo, 2, Len(sNomeCampo) - 2)
        sCondicao = txt_condicao.Text
        ' The probe is queried again on every search only to look up the selected column's data
        ' type.
        dtCliente = Cliente.MontaDS(lISQL).Tables(0)
        ' Only the column whose name matches the selection changes sCondicao; with no match the
        ' typed text is used as it stands.
        For i = 0 To dtCliente.Columns.Count - 1
            If dtCliente.Columns(i).ColumnName = sNomeCampo Then
                If dtCliente.Columns(i).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then
                    ' Semelhante becomes a LIKE with wildcards on both sides, so typing Silva
                    ' gives '%Silva%' and matches the text anywhere in the column.
                    sCondicao = "'" & "%" & Replace(sCondicao, "'", "''") & "%" & "'"
                ElseIf dtCliente.Columns(i).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then
                    ' Other string comparisons are wrapped in single quotes, with embedded single
                    ' quotes doubled, so O'Brien becomes 'O''Brien'.
                    sCondicao = "'" & Replace(sCondicao, "'", "''") & "'"
                ElseIf dtCliente.Columns(i).DataType.ToString = "System.DateTime" Then
                    If bdAccess = True Then
                        ' Access date literals use # delimiters with month first; CDate parses the
                        ' typed text under the current culture before it is reformatted.
                        sCondicao = "#" & VB6.Format(CDate(sCondicao), "mm/dd/yyyy") & "#"
                    ElseIf bdSqlServer = True Then
                        ' For SQL Server the date is sent as a quoted day/month/year string.
                        sCondicao = "'" & VB6.Format(CDate(sCondicao), "dd/MM/yyyy") & "'"
                    Else
                        ' With neither database flag set, the date text is quoted as typed,
                        ' without conversion.
                        sCondicao = "'" & Replace(sCondicao, "'", "''") & "'"
                    End If
                Else
                    Select Case dtCliente.Columns(i).DataType.ToString
                        Case "System.Boolean"
                            If bdSqlServer = True Then
                                ' SQL Server gets 1 or 0; CBool accepts True/False or a number, so
                                ' "0" gives "0" and "5" gives "1".
                                sCondicao = If(CBool(sCondicao), "1", "0")
                            Else
                                sCondicao = If(CBool(sCondicao), "True", "False")
                            End If
                        Case "System.Byte", "System.SByte", "System.Int16", "System.Int32", "System.Int64", _
                             "System.UInt16", "System.UInt32", "System.UInt64", "System.Single", "System.Double", "System.Decimal"
                            ' CDec parses under the current culture and the invariant culture
                            ' writes it back, so under a comma-decimal culture "1,5" reaches the
                            ' SQL as 1.5.
                            sCondicao = CDec(sCondicao).ToString(System.Globalization.CultureInfo.InvariantCulture)
                        Case Else
                            ' Any other column type is compared as a quoted string with embedded
                            ' quotes doubled.
                            sCondicao = "'" & Replace(sCondicao, "'", "''") & "'"
                    End Select
                End If
            End If
        Next
        dtCliente.Dispose()

        ' Maps each combo label to its SQL operator; Semelhante becomes Like, which pairs with the
        ' %-wrapped literal built above.
        If cbo_operador.Text = "Diferente" Then
            sOperador = "<>"
        ElseIf cbo_operador.Text = "Igual" Then
            sOperador = "="
        ElseIf cbo_operador.Text = "Maior" Then
            sOperador = ">"
        ElseIf cbo_operador.Text = "Maior Igual" Then
            sOperador = ">="
        ElseIf cbo_operador.Text = "Menor" Then
            sOperador = "<"
        ElseIf cbo_operador.Text = "Menor Igual" Then
            sOperador = "<="
        ElseIf cbo_operador.Text = "Semelhante" Then
            sOperador = "Like"
        End If

        ' ValidaCampos returns a Short, where True is stored as -1, which If treats as true.
        If ValidaCampos() Then

            lSQl = ""
            lSQl = lSQl & "SELECT Codigo, [Razao Social], Endereco, Bairro, Cidade, UF, CEP, Telefone, CGC,"
            lSQl = lSQl & "       [Inscricao Estadual], CPF, Identidade, [Orgao Emissor], [Codigo do Vencimento],"
            lSQl = lSQl & "       [Codigo do Convenio], Empresa, Inativo, [Imprime Duplicata], Email, [Forma de Pagamento]"
            lSQl = lSQl & "  FROM Cliente"
            If cbo_campo.SelectedIndex <> -1 Then
                ' cbo_campo.Text keeps its brackets here, so a name with a space stays valid SQL,
                ' e.g. WHERE Cliente.[Razao Social] Like '%A%'.
                lSQl = lSQl & " WHERE Cliente." & cbo_campo.Text & " " & sOperador & " " & sCondicao
            End If
            lSQl = lSQl & " ORDER BY [Razao Social]"

            FormaGrid()
            MontaGrid()
        End If

        Exit Sub

Erro_Atualiza_Grid:
        ' Error number 3075 gets a fixed "invalid condition" message; every other error shows the
        ' runtime's own message text.
        If Err.Number = 3075 Then
            MsgBox("Condição inválida.", vbExclamation + vbOKOnly, "Erro de Consulta")
        Else
            MsgBox(ErrorToString(), vbExclamation + vbOKOnly, "Erro de Consulta")
        End If

    End Sub

    Private Sub Finaliza()
    End Sub

    Private Sub FormaGrid()

    End Sub

    Private Sub Inicializa()
        Dim lCont As Short
        Dim lConfCampo, lConfOperador, lConfExpressao As String

        ' The defaults search for names containing A with Semelhante, used when no saved
        ' configuration exists.
        lConfCampo = "[Razao Social]"
        lConfOperador = "Semelhante"

        txt_condicao.Text = "A"

        ' A saved configuration for this form's name supplies the field, operator and value in the
        ' same order that cmd_ok_Click passes them to GravaConfiguracaoConsulta.
        If BuscaConfiguracaoConsulta(Me.Name) Then
            lConfCampo = RetiraGString(1)
            lConfOperador = RetiraGString(2)
            lConfExpressao = RetiraGString(3)
            txt_condicao.Text = lConfExpressao
            ' Cleared so the configuration text left in gString is not later read as a row
            ' selection.
            gString = ""
        End If

        ' Each item is selected in turn until its text matches; if none matches, the loop ends
        ' with the last item selected, or -1 when the list is empty.
        cbo_campo.SelectedIndex = -1
        For lCont = 0 To cbo_campo.Items.Count - 1
            cbo_campo.SelectedIndex = lCont
            If cbo_campo.Text = lConfCampo Then Exit For
        Next

        ' Same scan for the operator, so a saved label must match one of PreencheOperador's labels
        ' exactly.
        cbo_operador.SelectedIndex = -1
        For lCont = 0 To cbo_operador.Items.Count - 1
            cbo_operador.SelectedIndex = lCont
            If cbo_operador.Text = lConfOperador Then Exit For
        Next

        ' The first search runs at once with the restored or default criteria.
        AtualizaGrid()

    End Sub

    Private Sub MarcaCelulas()
        gString = ""
        ' Stores the first cell of the current row (Codigo) followed by the |@| separator, e.g. 42
        ' becomes "42|@|". With no current row, or a code that Val reads as zero or less, gString
        ' stays empty.
        If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados(dgDados.CurrentRowIndex, 0)) > 0 Then gString = dgDados(dgDados.CurrentRowIndex, 0) & "|@|"
    End Sub

    Private Sub MontaGrid()
        'Começando nova seção
        Dim style As DataGridTableStyle
        Dim col As DataGridTextBoxColumn

        style = New DataGridTableStyle
        ' Must equal the table name passed to SetDataBinding, or the column widths and headers
        ' below are not applied.
        style.MappingName = "Cliente"

        col = New DataGridTextBoxColumn
        With col

            ' Mapping names use the raw column names without brackets, matching the DataSet
            ' columns returned for lSQl.
            .MappingName = "Codigo"
            .HeaderText = "Código."
            .Width = 50
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right

        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col

            .MappingName = "Razao Social"
            .HeaderText = "Razão Social"
            .Width = 250
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left

        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Endereco"
            .HeaderText = "Endereço"
            .Width = 250
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Bairro"
            .HeaderText = "Bairro"
            .Width = 250
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Cidade"
            .HeaderText = "Cidade"
            .Width = 200
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "UF"
            .HeaderText = "UF"
            .Width = 20
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "CEP"
            .HeaderText = "CEP"
            .Width = 60
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Telefone"
            .HeaderText = "Telefone"
            .Width = 80
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "CGC"
            .HeaderText = "CNPJ"
            .Width = 120
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Inscricao Estadual"
            .HeaderText = "Inscrição Estadual"
            .Width = 120
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)


        col = New DataGridTextBoxColumn
        With col
            .MappingName = "CPF"
            .HeaderText = "CPF"
            .Width = 100
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Identidade"
            .HeaderText = "Identidade"
            .Width = 100
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Orgao Emissor"
            .HeaderText = "Orgão Emissor"
            .Width = 65
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Codigo do Vencimento"
            .HeaderText = "Código do Vencimento"
            .Width = 65
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Codigo do Convenio"
            .HeaderText = "Código do Convênio"
            .Width = 65
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Empresa"
            .HeaderText = "Empresa"
            .Width = 65
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Inativo"
            .HeaderText = "Inativo"
            .Width = 65
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Imprime Duplicata"
            .HeaderText = "Imprime Duplicata"
            .Width = 65
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)


        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Email"
            .HeaderText = "Email"
            .Width = 200
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        col = New DataGridTextBoxColumn
        With col
            .MappingName = "Forma de Pagamento"
            .HeaderText = "Forma de Pagamento"
            .Width = 200
            .Alignment = System.Windows.Forms.HorizontalAlignment.Left
        End With
        style.GridColumnStyles.Add(col)

        Try
            With Me.dgDados
                ' Existing styles are cleared first because the collection rejects a second style
                ' with the same mapping name, which would happen on every search after the first.
                .TableStyles.Clear()
                .TableStyles.Add(style)
                ' Errors here are shown in their own message box instead of reaching
                ' AtualizaGrid's error handler.
                .SetDataBinding(Cliente.MontaDS(lSQl), "Cliente")
            End With
        Catch
            MessageBox.Show(ErrorToString(), "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencheCampos()
        Dim dtCliente As DataTable
        Dim sNome As String
        Dim i, j As Integer

        dtCliente = Cliente.MontaDS(lISQL).Tables(0)

        For i = 0 To dtCliente.Columns.Count - 1
            sNome = dtCliente.Columns(i).ColumnName
            ' A column name containing a space is bracketed, e.g. Razao Social becomes [Razao
            ' Social], so it can go straight into SQL; AtualizaGrid strips the brackets back off
            ' when matching types.
            For j = 1 To Len(sNome)
                If Mid(sNome, j, 1) = " " Then
                    sNome = "[" & sNome & "]"
                    Exit For
                End If
            Next
            cbo_campo.Items.Add(sNome)
        Next

        dtCliente.Dispose()
    End Sub

    Private Sub PreencheOperador()
        ' Cleared first so each call leaves exactly seven labels; AtualizaGrid and Inicializa
        ' compare against this exact text.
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
    ''' Checks field, operator and value in that order, warns about and focuses the first one
    ''' missing, and returns True only when all three are filled.
    ''' </summary>
    Public Function ValidaCampos() As Short
        Dim ValidaCampos_Ret As Short

        ValidaCampos_Ret = False

        If cbo_campo.SelectedIndex = -1 Then
            MessageBox.Show("Informe o campo a ser testado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_campo.Focus()
        ElseIf cbo_operador.SelectedIndex = -1 Then
            MessageBox.Show("Informe o operando a ser testado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_operador.Focus()
        ElseIf txt_condicao.Text = "" Then
            MessageBox.Show("Informe a condição a ser testada.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_condicao.Focus()
        Else
            ValidaCampos_Ret = True
        End If

        ValidaCampos = ValidaCampos_Ret
    End Function

    Private Sub cbo_campo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_campo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves on to the operator combo; marking the key handled keeps the control from
        ' processing it further.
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
        ' Enter moves on to the condition text box, with the key marked handled.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_condicao.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' The criteria are saved before searching, so the next opening restores them even if this
        ' search fails.
        GravaConfiguracaoConsulta(Me.Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
        AtualizaGrid()
        dgDados.Focus()


    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
        ' Selecting all the text lets new typing replace the previous condition.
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

    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        ' Records the current row's code in gString and then closes the form.
        MarcaCelulas()

        Call cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub

    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter in the grid does the same as a double click: record the current row and close.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If KeyAscii = 0 Then e.Handled = True
            MarcaCelulas()

            Call cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If
    End Sub

    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim hti As DataGrid.HitTestInfo
        Dim DataGridPoint As Object

        ' Popula a variável de ponto com os dados da variável ponto original
        DataGridPoint = New Point(e.X, e.Y)

        ' Cria uma instância do Hit test
        hti = dgDados.HitTest(DataGridPoint)


        ' A click on any cell makes it current and highlights its whole row, so MarcaCelulas later
        ' reads the clicked row.
        If hti.Type = DataGrid.HitTestType.Cell Then
            ' Se for uma célula
            dgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            dgDados.Select(hti.Row)
        End If
    End Sub

    Private Sub consulta_cliente_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
