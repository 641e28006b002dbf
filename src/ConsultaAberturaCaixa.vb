Imports CadastroDLL
Imports Microsoft.VisualBasic.Compatibility
''' <summary>
''' Query form that lists cash-register openings (AberturaCaixa rows) for the current company. The
''' user picks a column, an operator and a value, the form turns them into an extra SQL AND clause,
''' and it rebinds the grid. Choosing a row packs some of its fields into the global gString for the
''' caller and closes the form.
''' </summary>
Public Class ConsultaAberturaCaixa
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Movement-type filter read from the caller's parameters. 0 adds no filter, a positive value
    ''' keeps only that type, and a negative value excludes its absolute value (for example -3 adds
    ''' "&lt;&gt; 3").
    ''' </summary>
    Dim lTipoMovimento As Short = 0

    ''' <summary>
    ''' Query pieces that MontaGrid joins in this order: lSQLcampo (SELECT/FROM), lSQLcondicao
    ''' (fixed WHERE), lSQLcondicao2 (the user's filter) and lSQLordem (ORDER BY).
    ''' </summary>
    Dim lSQLcampo As String
    Dim lSQLcondicao As String
    Dim lSQLcondicao2 As String
    Dim lSQLordem As String
    ''' <summary>
    ''' Only the column list and column data types of this query's result are used, by
    ''' PreencheCampos and AtualizaGrid, never its rows.
    ''' </summary>
    Dim lSQLinicial As String
    ''' <summary>
    ''' Late-bound object set to cAberturaCaixa in InicializaVariaveis; its MontaDS runs a SQL
    ''' string and returns a DataSet.
    ''' </summary>
    Dim TabelaCadastro As Object

  
    Private lNomeEntidade As String 'Utilizando com o nome da tabela do BD
    Private lNomeClasse As String   'Utilizado com nome da Classe (Usado para Gravar a Configuração do usuario logado)


    ''' <summary>
    ''' The order of steps matters. lTipoMovimento must be read before InicializaVariaveis builds
    ''' lSQLcondicao from it, and both combos must be filled before Inicializa selects their
    ''' defaults and runs the first query.
    ''' </summary>
    Private Sub ConsultaAberturaCaixa_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)

        GravaAuditoria(eAuditoria.Acesso, Me.Name, eAuditoriaAcoes.Consulta, "")

        If Not (RetiraGString(eParamChamada.Chamada) = "") Then
            ' The parameter text is implicitly converted to Short, so non-numeric text raises an
            ' error here.
            lTipoMovimento = RetiraGString(eParamChamada.Chamada)
        End If

        InicializaVariaveis()
        PreencheCampos()
        PreencheOperador()

        ' Cleared so that closing the form without choosing a row hands back an empty gString.
        gString = "" 'Inicializando a Variavel Global

        Inicializa()

        dtgDados.Focus()
    End Sub

    Private Sub ConsultaAberturaCaixa_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Converts txtCondicao into a SQL literal that matches the chosen column's data type, maps the
    ''' operator text to SQL, stores the result in lSQLcondicao2 and rebinds the grid. Conversion or
    ''' query errors are caught and shown in a message box.
    ''' </summary>
    Private Sub AtualizaGrid()
        Dim lCont As Integer
        Dim lcampo As String
        Dim lcondicao As String
        Dim loperador As String

        Dim rsTemp As New DataSet

        Try
            lcampo = cboCampo.Text
            If Mid(lcampo, 1, 1) = "[" Then
                ' Strips the brackets that PreencheCampos added so the text can match
                ' DataColumn.ColumnName; for example "[Data da Abertura]" becomes "Data da
                ' Abertura".
                lcampo = Mid(lcampo, 2, Len(lcampo) - 2) 'tira os Colchetes
            End If
            lcondicao = txtCondicao.Text

            ' The schema query runs again on every refresh. If no column matches the chosen name,
            ' lcondicao stays as the raw typed text.
            Dim tabela As System.Data.DataTable = TabelaCadastro.MontaDS(lSQLinicial).Tables(0)
            For lCont = 0 To tabela.Columns.Count - 1
                If tabela.Columns(lCont).ColumnName = lcampo Then
                    If tabela.Columns(lCont).DataType.ToString = "System.String" And cboOperador.Text = "Semelhante" Then
                        ' For "Semelhante" the value gets % wildcards and its single quotes are
                        ' doubled; for example O'Neil becomes '%O''Neil%'.
                        lcondicao = "'%" & Replace(lcondicao, "'", "''") & "%" & "'"
                    ElseIf tabela.Columns(lCont).DataType.ToString = "System.String" And cboOperador.Text <> "Semelhante" Then
                        lcondicao = "'" & Replace(lcondicao, "'", "''") & "'"
                    ElseIf tabela.Columns(lCont).DataType.ToString = "System.DateTime" Then
                        If bdAccess Then
                            ' Access date literal, written month-first between # signs whatever
                            ' the local date format is.
                            lcondicao = "#" & VB6.Format(CDate(lcondicao), "mm/dd/yyyy") & "#"
                        ElseIf bdSqlServer Then
                            ' For SQL Server the date is written as a quoted short date in the
                            ' current culture.
                            lcondicao = "'" & CDate(lcondicao).ToShortDateString & "'"
                        End If
                    ElseIf tabela.Columns(lCont).DataType.ToString = "System.Boolean" Then
                        lcondicao = CStr(CBool(lcondicao))
                    Else
                        ' Any other type is parsed as a decimal in the current culture and written
                        ' with the invariant culture. Under a comma-decimal culture, for example,
                        ' "1,5" becomes "1.5". Non-numeric text throws and reaches the Catch.
                        lcondicao = CDec(lcondicao).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If
                End If
            Next
            tabela.Dispose()

            If cboOperador.Text = "Diferente" Then
                loperador = "<>"
            ElseIf cboOperador.Text = "Igual" Then
                loperador = "="
            ElseIf cboOperador.Text = "Maior" Then
                loperador = ">"
            ElseIf cboOperador.Text = "Maior Igual" Then
                loperador = ">="
            ElseIf cboOperador.Text = "Menor" Then
                loperador = "<"
            ElseIf cboOperador.Text = "Menor Igual" Then
                loperador = "<="
            ElseIf cboOperador.Text = "Semelhante" Then
                loperador = "Like"
            End If

            ' When a field is missing, the grid is not rebuilt and lSQLcondicao2 keeps its
            ' previous filter.
            If ValidaCampos() Then
                If (cboCampo.SelectedIndex <> -1) Then
                    ' Uses cboCampo.Text with its brackets kept, so column names that contain
                    ' spaces stay valid SQL, e.g. " AND AberturaCaixa.[Numero da Ilha] = 2".
                    lSQLcondicao2 = " AND " & lNomeEntidade & "." & cboCampo.Text & " " & loperador & " " & lcondicao
                End If
                MontaGrid()
            End If
        Catch ex As Exception
            If Err.Number = 3075 Then 'Condição não é do mesmo tipo do campo
                MessageBox.Show("Condição inválida.", "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ErrorToString(), "Erro de Consulta", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Records the exit in the audit log; called from the Closed handler.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(eAuditoria.Acesso, Me.Name, eAuditoriaAcoes.Saiu, "")

    End Sub

    ''' <summary>
    ''' Sets the starting criteria, which default to the opening date being on or after today. Saved
    ''' user settings override these defaults, and a date passed in from another screen overrides
    ''' both and forces "Igual". The method then selects the matching combo items and runs the first
    ''' query.
    ''' </summary>
    Private Sub Inicializa()
        Dim ii As Short
        Dim ColPadrao As String = "[Data da Abertura]"
        Dim operPadrao As String = "Maior Igual"

        'Condição inicial é a data atual
        txtCondicao.Text = Now.Date.ToShortDateString

        If BuscaConfiguracaoConsulta(lNomeClasse) Then
            ColPadrao = RetiraGString(eTipoGravaConsulta.NomeCol)
            operPadrao = RetiraGString(eTipoGravaConsulta.Oper)
            txtCondicao.Text = RetiraGString(eTipoGravaConsulta.Valor)
            ' Cleared again after the saved settings are read, so the form opens with no selection
            ' in gString.
            gString = "" 'Inicializando a Variavel Global
        End If
        'Verifica se Entrou passando a data de uma tela
        If gStringChamada <> "" Then
            ColPadrao = "[Data da Abertura]"
            operPadrao = "Igual"
            ' Takes the first field of gStringChamada and then clears it, so the next opening does
            ' not reuse it.
            txtCondicao.Text = RetiraString(1, gStringChamada)
            gStringChamada = ""
        End If

        'Carrega o COMBO CAMPOS
        cboCampo.SelectedIndex = -1
        ' Steps SelectedIndex through every item until the text matches. If nothing matches, the
        ' last item remains selected rather than none.
        For ii = 0 To cboCampo.Items.Count - 1
            cboCampo.SelectedIndex = ii
            If cboCampo.Text = ColPadrao Then
                Exit For
            End If
        Next

        'Carrega o COMBO OPERADORES
        cboOperador.SelectedIndex = -1
        For ii = 0 To cboOperador.Items.Count - 1
            cboOperador.SelectedIndex = ii
            If cboOperador.Text = operPadrao Then
                Exit For
            End If
        Next


        AtualizaGrid()
    End Sub

    ''' <summary>
    ''' Builds the fixed SQL pieces from lTipoMovimento and gEmpresa. lNomeClasse, the form name, is
    ''' the key under which the user's query settings are saved and loaded.
    ''' </summary>
    Private Sub InicializaVariaveis()
        Me.Text = "Consulta Abertura de Caixa"
        TabelaCadastro = New CadastroDLL.cAberturaCaixa

        lNomeEntidade = "AberturaCaixa"
        lNomeClasse = Me.Name

        lSQLinicial = "SELECT * FROM " & lNomeEntidade & " WHERE Empresa = 0"

        ' Column names that contain spaces need square brackets. The three tables are joined
        ' through the WHERE conditions added further down.
        lSQLcampo = "SELECT AberturaCaixa.[Data da Abertura], AberturaCaixa.[Hora da Abertura], AberturaCaixa.Periodo,"
        lSQLcampo = lSQLcampo & "       AberturaCaixa.[Tipo do Movimento], TipoMovimentoCaixa.Nome AS NomeTipoMov, AberturaCaixa.[Numero da Ilha],"
        lSQLcampo = lSQLcampo & "       AberturaCaixa.[Codigo do Funcionario], Funcionario.Nome, AberturaCaixa.[Data do Fechamento],"
        lSQLcampo = lSQLcampo & "       AberturaCaixa.[Hora do Fechamento], AberturaCaixa.[Tipo de Caixa], AberturaCaixa.[Fechado pelo Nivel],"
        lSQLcampo = lSQLcampo & "       AberturaCaixa.[Data da Conferencia], AberturaCaixa.[Conferido pelo Nivel]"
        lSQLcampo = lSQLcampo & "  FROM AberturaCaixa, Funcionario, TipoMovimentoCaixa"

        lSQLcondicao = " WHERE AberturaCaixa.Empresa = " & gEmpresa
        If (lTipoMovimento > 0) Then
            lSQLcondicao = lSQLcondicao & " AND AberturaCaixa.[Tipo do Movimento] = " & lTipoMovimento
        ElseIf (lTipoMovimento < 0) Then
            lSQLcondicao = lSQLcondicao & " AND AberturaCaixa.[Tipo do Movimento] <> " & CType(-lTipoMovimento, String)
        End If
        ' Funcionario is also restricted to the current company, so the join on the employee code
        ' matches only that company's employee.
        lSQLcondicao = lSQLcondicao & "  AND Funcionario.Empresa = " & gEmpresa
        lSQLcondicao = lSQLcondicao & "  AND Funcionario.Codigo = AberturaCaixa.[Codigo do Funcionario]"
        lSQLcondicao = lSQLcondicao & "  AND TipoMovimentoCaixa.Codigo = AberturaCaixa.[Tipo do Movimento]"

        lSQLordem = " ORDER BY AberturaCaixa.[Data da Abertura], AberturaCaixa.Periodo, AberturaCaixa.[Numero da Ilha], AberturaCaixa.[Hora da Abertura]"
    End Sub

    ''' <summary>
    ''' Packs the current row's grid columns 0, 1, 2, 4, 11 and 8 into gString, each followed by
    ''' "|@|". Given the column order set in MontaGrid, these are opening date, period, movement
    ''' type, island number, employee code and cash type. Reordering the columns in MontaGrid
    ''' changes what is returned here.
    ''' </summary>
    Private Sub MarcaCelulas()
        'coloca na variavel global o registro posicionado

        gString = "" 'Inicializando a Variavel Global
        If (dtgDados.CurrentRowIndex <> -1) Then
            ' Val reads only the leading digits of the first cell's text, so a filled row passes
            ' while an empty cell yields 0 and leaves gString empty.
            If Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) > 0 Then

                gString = dtgDados.Item(dtgDados.CurrentRowIndex, 0) & "|@|"
                gString = gString + (dtgDados.Item(dtgDados.CurrentRowIndex, 1) & "|@|")
                gString = gString + (dtgDados.Item(dtgDados.CurrentRowIndex, 2) & "|@|")
                gString = gString + (dtgDados.Item(dtgDados.CurrentRowIndex, 4) & "|@|")
                gString = gString + (dtgDados.Item(dtgDados.CurrentRowIndex, 11) & "|@|")
                gString = gString + (dtgDados.Item(dtgDados.CurrentRowIndex, 8) & "|@|")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a table style whose column order sets the indices that MarcaCelulas reads, then binds
    ''' the joined query result. The style and DataMember both use lNomeEntidade, so MontaDS must
    ''' return a table with that name for the layout to apply.
    ''' </summary>
    Private Sub MontaGrid()
        Dim TableStyle As New DataGridTableStyle
        TableStyle.MappingName = lNomeEntidade


        Dim TextCol As DataGridTextBoxColumn

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Data da Abertura"
            .HeaderText = "Dt.Abert."
            .Width = 70
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Periodo"
            .HeaderText = "Período"
            .Width = 50
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Tipo do Movimento"
            .HeaderText = "Tipo Mov."
            .Width = 50
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "NomeTipoMov"
            .HeaderText = "Tipo do Movimento"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Numero da Ilha"
            .HeaderText = "Ilha"
            .Width = 30
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Data do Fechamento"
            .HeaderText = "Dt.Fech."
            .Width = 70
            .Format = "dd/MM/yyyy"
            ' Openings that are not yet closed have no closing date, so nulls are shown as blank
            ' instead of the grid's default null text.
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Hora do Fechamento"
            .HeaderText = "Hr.Fech."
            .Width = 60
            .Format = "HH:mm:ss"
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Fechado pelo Nivel"
            .HeaderText = "Fechado pelo Nível"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Tipo de Caixa"
            .HeaderText = "Tp.Cx."
            .Width = 40
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Data da Conferencia"
            .HeaderText = "Dt.Conf."
            .Width = 70
            .Format = "dd/MM/yyyy"
            .NullText = ""
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Conferido pelo Nivel"
            .HeaderText = "Conferido pelo Nível"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Codigo do Funcionario"
            .HeaderText = "Cod.Func."
            .Width = 60
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            ' This is Funcionario.Nome; the movement-type name is aliased NomeTipoMov so the two
            ' Nome columns don't collide.
            .MappingName = "Nome"
            .HeaderText = "Nome do Funcionário"
            .Width = 150
            .Alignment = HorizontalAlignment.Left
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Hora da Abertura"
            .HeaderText = "Hr.Abert."
            .Width = 60
            .Format = "HH:mm:ss"
            .Alignment = HorizontalAlignment.Center
        End With
        TableStyle.GridColumnStyles.Add(TextCol)

        'Aqui mostra os dados na Grid
        With dtgDados
            .TableStyles.Clear()
            .TableStyles.Add(TableStyle)
            ' Full query: SELECT/FROM, company and join conditions, the optional user filter, then
            ' ORDER BY.
            .DataSource = TabelaCadastro.MontaDS(lSQLcampo & lSQLcondicao & lSQLcondicao2 & lSQLordem)
            .DataMember = lNomeEntidade
        End With
    End Sub

    ''' <summary>
    ''' Fills the field combo with the schema's column names and brackets any name that contains a
    ''' space so that AtualizaGrid can paste it into SQL. For example, "Periodo" stays as it is and
    ''' "Numero da Ilha" becomes "[Numero da Ilha]"; the scan stops at the first space.
    ''' </summary>
    Private Sub PreencheCampos()
        Dim Tabela As System.Data.DataTable
        Dim ilIndex As Integer
        Dim lStr As String

        Dim lPos As Integer
        Dim lTamanho As Integer

        Tabela = TabelaCadastro.MontaDS(lSQLinicial).Tables(0)
        For ilIndex = 0 To Tabela.Columns.Count - 1
            lStr = Tabela.Columns(ilIndex).ColumnName
            lTamanho = Len(lStr)
            For lPos = 1 To lTamanho
                If Mid(lStr, lPos, 1) = " " Then
                    lStr = "[" & lStr & "]"
                    Exit For
                End If
            Next lPos
            cboCampo.Items.Add(lStr)
        Next

        Tabela.Dispose()

    End Sub

    Private Sub PreencheOperador()
        ' AtualizaGrid and Inicializa compare against these exact texts, so renaming an item here
        ' requires the same change in both.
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
    ''' Returns 0 after showing a message and focusing the first missing control. Otherwise it
    ''' returns True converted to Short (-1), which the caller's If treats as true.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = 0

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
            ValidaCampos = True
        End If

    End Function

    ''' <summary>
    ''' Opens the entry screen in insert mode, passing the mode and any movement-type filter through
    ''' gString. If gString is not empty after the dialog closes, this form closes too and hands
    ''' that value on to its caller.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        Dim tela As New MovimentoAberturaCaixa

        gString = "Incluir|@|CriaRegistroConsulta|@|"
        If lTipoMovimento <> 0 Then
            gString = gString & lTipoMovimento & "|@|"

        End If
        'Abre Tela para inclusão
        tela.ShowDialog()

        If Len(gString) > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' Audits the query and saves the current column, operator and value as this user's
        ' defaults for the next time the form opens.
        GravaAuditoria(eAuditoria.Acesso, Me.Name, eAuditoriaAcoes.FoiConsulta, "Campo:" & cboCampo.Text & " Ope:" & cboOperador.Text & " Cond:" & txtCondicao.Text)

        'Grava as informações dos campos
        GravaConfiguracaoConsulta(lNomeClasse, cboCampo.Text, cboOperador.Text, txtCondicao.Text)

        AtualizaGrid()
        dtgDados.Focus()
    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter moves focus along the chain field → operator → value → OK and is swallowed so the
    ''' combo does not act on it.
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
        txtCondicao.SelectAll()
    End Sub

    Private Sub txtCondicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCondicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk_Click(btnOk, New System.EventArgs())
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a row selects it and closes the form, the same as pressing Enter on the
    ''' grid.
    ''' </summary>
    Private Sub dtgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.DoubleClick
        MarcaCelulas()
        btnSair_Click(btnSair, New System.EventArgs())
    End Sub

    Private Sub dtgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgDados.KeyPress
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
    ''' Shows the pressed key, moves focus back to the grid on Enter, passes the key code to
    ''' ValidaValor and suppresses the key if the code is then 0.
    ''' </summary>
    Private Sub dtgDados_Periodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
       
        Dim KeyAscii As Short = Asc(e.KeyChar)
       

        MessageBox.Show("Encerrante Tecla Pressionada =" & e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.dtgDados.Focus()
        End If

        ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Checks for Enter here, before the grid handles the key itself. When the grid has focus and a
    ''' current row, that row is selected and the form closes. Base processing still runs
    ''' afterwards.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If msg.WParam.ToInt32 = CInt(Keys.Enter) Then
            If dtgDados.ContainsFocus Then
                If dtgDados.CurrentRowIndex <> -1 Then
                    MarcaCelulas()
                    btnSair_Click(btnSair, New System.EventArgs())
                End If
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' A click on a cell makes that cell current and highlights its whole row, so MarcaCelulas
    ''' reads the clicked row.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtgDados.MouseUp
        Dim hti As DataGrid.HitTestInfo
        hti = dtgDados.HitTest(New Point(e.X, e.Y))
        If hti.Type = DataGrid.HitTestType.Cell Then
            dtgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            dtgDados.Select(hti.Row)
        End If
    End Sub


    ''' <summary>
    ''' Hands function-key shortcuts to TeclaFuncao along with the OK and exit buttons.
    ''' </summary>
    Private Sub ConsultaAberturaCaixa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
