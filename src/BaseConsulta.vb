Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Public Class BaseConsulta
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 by Deactivate; Load runs Inicializa only while it is 0, and otherwise just resets
    ''' it to 0, so a Load that follows a deactivation skips the default query once.
    ''' </summary>
    Private lFlagConsulta As Short

    'Variavel utilizadas para montar a string
    Public lSQLcampo As String
    ''' <summary>
    ''' Fixed WHERE clause with the joins and company filter; lSQLcondicao2 starts with " AND ", so
    ''' this field must already contain the WHERE.
    ''' </summary>
    Public lSQLcondicao As String
    ''' <summary>
    ''' User filter built by AtualizaGrid and appended after lSQLcondicao in MontaGrid; it keeps its
    ''' last value until a later search with a selected field replaces it.
    ''' </summary>
    Public lSQLcondicao2 As String
    Public lSQLordem As String
    ''' <summary>
    ''' Read only for its column names and data types, by PreencheCampos to fill cboCampo and by
    ''' AtualizaGrid to choose how the typed value is quoted.
    ''' </summary>
    Public lSQLinicial As String
    ''' <summary>
    ''' Late bound as Object, so whatever InicializaVariaveis assigns must expose MontaDS(sql)
    ''' returning a DataSet whose Tables(0) can be read.
    ''' </summary>
    Public TabelaCadastro As Object
    Public lNomeEntidade As String
    Public lNomeClasse As String
    ' ..................................................................
    ' BaseConsulta em SOL
    ' ..................................................................

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        ' The field, operator and text are saved under lNomeClasse before the search runs, even if
        ' ValidaCampos then rejects them, and Inicializa reads them back through
        ' BuscaConfiguracaoConsulta.
        GravaConfiguracaoConsulta(lNomeClasse, cboCampo.Text, cboOperador.Text, txtCondicao.Text)
        AtualizaGrid()

        dtgDados.Focus()

    End Sub


    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
        Return
    End Sub

    Private Sub dtgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.DoubleClick
        ' With no current row gString is emptied; otherwise MarcaCelulas fills it. The form then
        ' closes, and gString holds the result.
        If dtgDados.CurrentRowIndex < 0 Then gString = "" Else MarcaCelulas()
        btnSair_Click(btnSair, New System.EventArgs())

    End Sub

    Private Sub dtgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgDados.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Enter in the grid acts like a double click; e.Handled is set so the key itself is not
        ' passed on.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If KeyAscii = 0 Then
                e.Handled = True
            End If
            If dtgDados.CurrentRowIndex < 0 Then gString = "" Else MarcaCelulas()
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    Private Sub BaseConsulta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        ' Order matters: InicializaVariaveis sets TabelaCadastro and lSQLinicial, which
        ' PreencheCampos needs, and both combos must be filled before Inicializa selects items in
        ' them by text.
        CentraForm(Me)
        InicializaVariaveis()
        PreencheCampos()
        PreencheOperador()

        gString = ""

        If lFlagConsulta = 0 Then
            Inicializa()
            txtCondicao.Focus()
        Else
            lFlagConsulta = 0
        End If


    End Sub

    Private Sub BaseConsulta_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        lFlagConsulta = 1


    End Sub

    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgDados.MouseUp

        Dim gHitTestInfo As System.Windows.Forms.DataGrid.HitTestInfo
        gHitTestInfo = dtgDados.HitTest(New System.Drawing.Point(e.X, e.Y))

        ' Only a click on a data cell moves the current cell there and selects that whole row;
        ' clicks on headers or empty space are ignored.
        If gHitTestInfo.Type = System.Windows.Forms.DataGrid.HitTestType.Cell Then
            Me.dtgDados.CurrentCell = New System.Windows.Forms.DataGridCell(gHitTestInfo.Row, gHitTestInfo.Column)
            Me.dtgDados.Select(gHitTestInfo.Row)
        End If

    End Sub

    Private Sub AtualizaGrid()

        Dim i As Integer
        Dim sSQL As String
        Dim sCampo As String
        Dim sComparador As String
        Dim rsDados As New DataSet

        Try

            sCampo = cboCampo.Text
            ' Names with spaces are listed in brackets, so "[Tipo de Movimento]" (length 20)
            ' becomes Mid(s, 2, 18), "Tipo de Movimento", to match DataColumn.ColumnName.
            If Mid(sCampo, 1, 1) = "[" Then
                sCampo = Mid(sCampo, 2, Len(sCampo) - 2)
            End If
            sSQL = txtCondicao.Text
            Dim dtDados As DataTable

            dtDados = TabelaCadastro.MontaDS(lSQLinicial).Tables(0)
            ' If no column matches the field name, sSQL is left as the raw typed text.
            For i = 0 To dtDados.Columns.Count - 1
                If dtDados.Columns(i).ColumnName = sCampo Then
                    If dtDados.Columns(i).DataType.ToString = "System.String" And cboOperador.Text = "Semelhante" Then
                        ' Semelhante on text wraps the value in % wildcards and doubles single
                        ' quotes, so O'Neil becomes '%O''Neil%'.
                        sSQL = "'%" & Replace(sSQL, "'", "''") & "%" & "'"
                    ElseIf dtDados.Columns(i).DataType.ToString = "System.String" And cboOperador.Text <> "Semelhante" Then
                        sSQL = "'" & Replace(sSQL, "'", "''") & "'"
                    ElseIf dtDados.Columns(i).DataType.ToString = "System.DateTime" Then
                        ' Dates go out as #mm/dd/yyyy# when bdAccess is set and as 'dd/MM/yyyy'
                        ' when bdSqlServer is set; with neither flag set, the text stays as typed.
                        If bdAccess Then
                            sSQL = "#" & VB6.Format(CDate(sSQL), "mm/dd/yyyy") & "#"
                        ElseIf bdSqlServer Then
                            sSQL = "'" & VB6.Format(CDate(sSQL), "dd/MM/yyyy") & "'"
                        End If
                    ElseIf dtDados.Columns(i).DataType.ToString = "System.Boolean" Then
                        If bdSqlServer Then
                            ' Booleans become 1/0 under bdSqlServer and True/False otherwise; the
                            ' typed text must be something CBool accepts.
                            sSQL = IIf(CBool(sSQL), "1", "0")
                        Else
                            sSQL = IIf(CBool(sSQL), "True", "False")
                        End If
                    Else
                        ' Every other type is read with CDec in the current culture and written
                        ' with the invariant culture, so 12,5 typed under a comma-decimal culture
                        ' is sent as 12.5.
                        sSQL = CDec(sSQL).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If

                End If
            Next
            dtDados.Dispose()

            ' Each operator text from PreencheOperador maps to one SQL comparator; a text outside
            ' that list leaves sComparador empty.
            If cboOperador.Text = "Diferente" Then
                sComparador = "<>"
            ElseIf cboOperador.Text = "Igual" Then
                sComparador = "="
            ElseIf cboOperador.Text = "Maior" Then
                sComparador = ">"
            ElseIf cboOperador.Text = "Maior Igual" Then
                sComparador = ">="
            ElseIf cboOperador.Text = "Menor" Then
                sComparador = "<"
            ElseIf cboOperador.Text = "Menor Igual" Then
                sComparador = "<="
            ElseIf cboOperador.Text = "Semelhante" Then
                sComparador = "Like"
            End If

            ' ValidaCampos returns a Short; True stored in it is -1, which is nonzero, so this
            ' test passes.
            If ValidaCampos() Then

                If cboCampo.SelectedIndex <> -1 Then
                    ' cboCampo.Text is used with its brackets, for example " AND
                    ' Movimento_Vale_Abastecimento_Recebido.Numero = 15".
                    lSQLcondicao2 = " AND " & lNomeEntidade & "." & cboCampo.Text & " " & sComparador & " " & sSQL
                End If

                MontaGrid()

            End If

        Catch

            ' Errors from CDate, CDec or CBool on bad input also land here, so the grid keeps its
            ' previous contents and only a message is shown.
            If Err.Number = 3075 Then
                MessageBox.Show("Condição inválida.", "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(VB.ErrorToString(), "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End Try

    End Sub

    Private Sub Finaliza()


    End Sub

    Private Sub Inicializa()

        Dim iIndex As Short
        Dim sCampo As String
        Dim sOperador As String

        ' Defaults used when no saved configuration exists for lNomeClasse.
        sCampo = "Nome"
        sOperador = "Semelhante"
        txtCondicao.Text = "A"

        If BuscaConfiguracaoConsulta(lNomeClasse) Then
            ' Pieces 1 to 3 come back in the same order GravaConfiguracaoConsulta received them:
            ' field, operator, condition.
            sCampo = RetiraGString(1)
            sOperador = RetiraGString(2)
            txtCondicao.Text = RetiraGString(3)
            gString = ""
        End If

        cboCampo.SelectedIndex = -1
        ' Each item is selected in turn until its text matches; if none matches, the last item
        ' stays selected.
        For iIndex = 0 To cboCampo.Items.Count - 1
            cboCampo.SelectedIndex = iIndex
            If cboCampo.Text = sCampo Then
                Exit For
            End If
        Next

        cboOperador.SelectedIndex = -1
        For iIndex = 0 To cboOperador.Items.Count - 1
            cboOperador.SelectedIndex = iIndex
            If cboOperador.Text = sOperador Then
                Exit For
            End If
        Next

        AtualizaGrid()

    End Sub

    ''' <summary>
    ''' Overridable: a derived form replaces these values to point the same search screen at another
    ''' entity; lNomeClasse = Me.Name keys the saved search per form.
    ''' </summary>
    Public Overridable Sub InicializaVariaveis()
        ' ..................................................................
        ' Inicializa variaveis
        ' ..................................................................
        Me.Text = "Consulta BaseConsulta"

        TabelaCadastro = New CadastroDLL.cMovValeAbastecimentoRecebido()

        lNomeEntidade = "Movimento_Vale_Abastecimento_Recebido"
        lNomeClasse = Me.Name

        lSQLinicial = "SELECT * FROM " & lNomeEntidade & " WHERE Empresa = 0"

        lSQLcampo = "SELECT Movimento_Vale_Abastecimento_Recebido.Data, Movimento_Vale_Abastecimento_Recebido.Periodo, Movimento_Vale_Abastecimento_Recebido.[Tipo de Movimento]," & _
                    "       Movimento_Vale_Abastecimento_Recebido.Numero, Cliente.[Razao Social], Movimento_Vale_Abastecimento_Recebido.Valor, Funcionario.Nome," & _
                    "       Movimento_Vale_Abastecimento_Recebido.[Data do Recebimento], Movimento_Vale_Abastecimento_Recebido.[Periodo do Recebimento]," & _
                    "       Movimento_Vale_Abastecimento_Recebido.[Tipo de Movimento do Recebimento]" & _
                    "  FROM Movimento_Vale_Abastecimento_Recebido, Cliente, Funcionario"

        lSQLcondicao = " WHERE Cliente.Codigo = Movimento_Vale_Abastecimento_Recebido.[Codigo do Cliente]"
        ' gEmpresa is concatenated into the SQL text as a string.
        lSQLcondicao = lSQLcondicao & "   AND Funcionario.Empresa = " & CStr(gEmpresa)
        lSQLcondicao = lSQLcondicao & "   AND Funcionario.Codigo = Movimento_Vale_Abastecimento_Recebido.[Codigo do Funcionario]"

        ' Rows come back ordered by receipt date, then number.
        lSQLordem = " ORDER BY [Data do Recebimento], Numero"

    End Sub

    Public Overridable Sub MarcaCelulas()

        gString = ""

        ' With the default lSQLcampo, column 7 is [Data do Recebimento] and column 3 is Numero;
        ' gString gets both, each followed by "|@|", only when Val of column 7 is positive.
        If Val(dtgDados.Item(dtgDados.CurrentRowIndex, 7)) > 0 Then
            gString = CStr(dtgDados.Item(dtgDados.CurrentRowIndex, 7) & "|@|")
            gString = gString & dtgDados.Item(dtgDados.CurrentRowIndex, 3) & "|@|"
        End If

    End Sub

    Private Sub MontaGrid()

        dtgDados.DataSource = TabelaCadastro.MontaDS(lSQLcampo & lSQLcondicao & lSQLcondicao2 & lSQLordem)
        ' DataMember must name a table inside the DataSet returned by MontaDS, and lNomeEntidade
        ' is used as that name.
        dtgDados.DataMember = lNomeEntidade

    End Sub

    Private Sub PreencheCampos()

        Dim dtConsulta As DataTable
        Dim i As Integer
        Dim iPos As Integer
        Dim sCampo As String

        dtConsulta = TabelaCadastro.MontaDS(lSQLinicial).Tables(0)

        For i = 0 To dtConsulta.Columns.Count - 1

            sCampo = dtConsulta.Columns(i).ColumnName

            ' A name containing a space is wrapped in brackets, so "Data do Recebimento" is listed
            ' as "[Data do Recebimento]"; AtualizaGrid strips them again before comparing column
            ' names.
            For iPos = 1 To Len(sCampo)
                If Mid(sCampo, iPos, 1) = " " Then
                    sCampo = "[" & sCampo & "]"
                    Exit For
                End If
            Next

            cboCampo.Items.Add(sCampo)

        Next
        dtConsulta.Dispose()

    End Sub

    Private Sub PreencheOperador()
        ' ..................................................................
        ' Preenche cbo Operador
        ' ..................................................................

        cboOperador.Items.Clear()
        ' These exact texts are compared in AtualizaGrid and used as the default in Inicializa, so
        ' a renamed entry must be renamed there too.
        cboOperador.Items.Add("Diferente")
        cboOperador.Items.Add("Igual")
        cboOperador.Items.Add("Maior")
        cboOperador.Items.Add("Maior Igual")
        cboOperador.Items.Add("Menor")
        cboOperador.Items.Add("Menor Igual")
        cboOperador.Items.Add("Semelhante")

    End Sub

    Public Function ValidaCampos() As Short

        Dim bRetorno As Short

        ' False stored in a Short is 0, and True in the Else branch is -1.
        bRetorno = False

        If cboCampo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um campo a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCampo.Focus()
        ElseIf cboOperador.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um operador a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboOperador.Focus()
        ElseIf txtCondicao.Text = "" Then
            MessageBox.Show("Informe a condição a ser testada.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCondicao.Focus()
        Else
            bRetorno = True
        End If

        ValidaCampos = bRetorno

    End Function

    Private Sub cboCampo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboCampo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Enter moves focus on to the operator combo and is marked handled so it goes no further.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboOperador.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cboOperador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboOperador.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter moves focus on to the condition box.
            txtCondicao.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtCondicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCondicao.Enter

        ' Selecting the whole text on entry lets the next keystroke replace the previous
        ' condition.
        txtCondicao.SelectAll()

    End Sub

    Private Sub txtCondicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCondicao.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter in the condition box runs the same save-and-search path as the OK button.
            btnOk_Click(btnOk, New System.EventArgs())
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub BaseConsulta_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

    Private Sub BaseConsulta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes the key event and the OK and exit buttons to TeclaFuncao.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
