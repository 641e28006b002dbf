Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Windows.Forms
Friend Class ConsultaBaixaCheque
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' When zero, Load sets up the search defaults and runs the first query; when nonzero, Load
	''' skips that setup and only resets the flag to zero, so the next load initializes normally.
	''' </summary>
	Private lFlagConsulta As Short
	''' <summary>
	''' SQL text built by AtualizaGrid and bound by MontaGrid. If validation fails it is not
	''' rebuilt, so MontaGrid binds again whatever query it held before.
	''' </summary>
	Private lSQl As String
	''' <summary>
	''' Query used only for the column names and data types of Baixa_Cheque. PreencheCampos fills
	''' the field list from it, and AtualizaGrid uses it to choose how to format the condition.
	''' </summary>
	Private lISQL As String
	
	''' <summary>
	''' Data access object whose MontaDS turns a SQL string into a DataSet. The grid binding expects
	''' that DataSet to hold a table named Baixa_Cheque.
	''' </summary>
	Private MovimentoBaixaCheque As New CadastroDLL.cMovimentoBaixaCheque

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KeyDown is wired by hand here, while the other events use Handles clauses, so function
        ' keys on the form reach TeclaFuncao.
        AddHandler MyBase.KeyDown, AddressOf ConsultaBaixaCheque_KeyDown
    End Sub
	
    Private Sub ConsultaBaixaCheque_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub ConsultaBaixaCheque_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.Arrow
        CentraForm(Me)
        ' The schema query must be set before PreencheCampos, which reads it immediately.
        lISQL = "SELECT * FROM Baixa_Cheque WHERE Empresa = 0"
        PreencheCampos()
        PreencheOperador()
        ' gString carries the picked row out of the form, so it is cleared on load. If the user
        ' leaves without picking a row, it stays empty.
        gString = ""
        If lFlagConsulta = 0 Then
            Inicializa()
            MontaGrid()
            txt_condicao.Focus()
        Else
            lFlagConsulta = 0
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lSQl from the field, operator and condition controls, then rebinds the grid. The
    ''' Finally block calls MontaGrid even if building the query throws.
    ''' </summary>
    Private Sub AtualizaGrid()
        Dim I As Integer
        Dim lDs As New DataSet
        Dim lCpo As String
        Dim lCondicao As String
        Dim lOperador As String
        Try
            lCpo = cbo_campo.Text
            ' Names with spaces are listed in brackets, so the brackets are removed to match
            ' DataColumn.ColumnName. For example, "[Data de Emissao]" becomes "Data de Emissao".
            If Mid(lCpo, 1, 1) = "[" Then
                lCpo = Mid(lCpo, 2, Len(lCpo) - 2)
            End If
            lCondicao = txt_condicao.Text
            ' Formats the condition text to match the chosen column's type. Strings go through
            ' preparaTexto, with % wildcards added for "Semelhante". Dates get the literal form of
            ' the active database. Other non-numeric text also goes through preparaTexto, and
            ' numbers are left as typed.
            With MovimentoBaixaCheque.MontaDS(lISQL).Tables(0)
                For I = 0 To .Columns.Count - 1
                    If .Columns(I).ColumnName = lCpo Then
                        If .Columns(I).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then
                            lCondicao = preparaTexto("%" & lCondicao & "%")
                        ElseIf .Columns(I).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then
                            lCondicao = preparaTexto(lCondicao)
                        ElseIf .Columns(I).DataType.ToString = "System.DateTime" Then
                            ' CDate throws on text that is not a date. The Catch then shows the
                            ' error and the grid is rebound with the previous query.
                            If bdAccess Then
                                lCondicao = "#" & VB6.Format(CDate(lCondicao), "mm/dd/yyyy") & "#"
                            ElseIf bdSqlServer Then
                                lCondicao = "'" & VB6.Format(CDate(lCondicao), "dd/MM/yyyy") & "'"
                            End If
                        ElseIf Not IsNumeric(lCondicao) Then
                            lCondicao = preparaTexto(lCondicao)
                        End If
                    End If
                Next
                ' The DataTable from the schema query is disposed here, because only its column
                ' metadata was needed.
                .Dispose()
                ' Maps the Portuguese operator names offered by PreencheOperador to SQL operators.
                ' The strings must match those items exactly, or lOperador stays unset.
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
                ' ValidaCampos returns 0 after showing a message when a control is empty. Only a
                ' nonzero result rebuilds lSQl.
                If ValidaCampos() Then
                    lSQl = ""
                    lSQl = lSQl & "SELECT Emitente, Valor, [Data de Emissao], [Data do Vencimento], [Numero da Conta], [Numero do Cheque],"
                    lSQl = lSQl & "       Telefone, Agencia, [Banco Agencia], [Codigo do Vendedor], [CPF CNPJ], [Data da Custodia],"
                    lSQl = lSQl & "       Periodo, [Tipo do Movimento], [Ordem da Digitacao], Empresa, [Codigo de Barra 1],"
                    lSQl = lSQl & "       [Codigo de Barra 2], [Codigo de Barra 3], [Numero do Movimento do Caixa], [Numero da Ilha]"
                    lSQl = lSQl & "  FROM Baixa_Cheque"
                    ' Every query is limited to the current company in gEmpresa.
                    lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
                    If cbo_campo.SelectedIndex <> -1 Then
                        ' The field is taken from cbo_campo.Text with its brackets kept, so spaced
                        ' names stay valid SQL identifiers. For example, Valor, Maior and 150 give
                        ' " AND Valor > 150".
                        lSQl = lSQl & " AND " & cbo_campo.Text & " " & lOperador & " " & lCondicao
                    End If
                    lSQl = lSQl & " ORDER BY Emitente"
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro: AtualizaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            MontaGrid()
        End Try
    End Sub

    Private Sub Finaliza()
    End Sub

    ''' <summary>
    ''' Chooses the starting field, operator and condition, and then runs the first search. The
    ''' built-in defaults are "Nome", "Semelhante" and "A". A configuration saved under this form's
    ''' name replaces them, read as pieces 1 to 3 through RetiraGString.
    ''' </summary>
    Private Sub Inicializa()
        Dim i As Short
        Dim gTabela As String = "Nome"
        Dim gOperador As String = "Semelhante"
        txt_condicao.Text = "A"
        If BuscaConfiguracaoConsulta(Me.Name) Then
            gTabela = RetiraGString(1)
            gOperador = RetiraGString(2)
            txt_condicao.Text = RetiraGString(3)
            ' RetiraGString reads from the shared gString, so it is cleared once the saved values
            ' are taken out.
            gString = ""
        End If
        cbo_campo.SelectedIndex = -1
        ' Each item is selected in turn until its text matches. If no item matches, the loop ends
        ' with the last item selected. For example, the field list has no "Nome" column, so it
        ' then ends on the last column name.
        For i = 0 To cbo_campo.Items.Count - 1
            cbo_campo.SelectedIndex = i
            If cbo_campo.Text = gTabela Then Exit For
        Next
        cbo_operador.SelectedIndex = -1
        For i = 0 To cbo_operador.Items.Count - 1
            cbo_operador.SelectedIndex = i
            If cbo_operador.Text = gOperador Then Exit For
        Next
        ' The grid is filled only after both combos and the condition are set, because
        ' AtualizaGrid reads all three.
        AtualizaGrid()
    End Sub

    ''' <summary>
    ''' Puts the current row into gString as three values, each ending in "|@|". In the column order
    ''' set up by MontaGrid, they are Data de Emissão, Número da Conta and Número do Cheque.
    ''' </summary>
    Private Sub MarcaCelulas()
        gString = ""
        ' gString stays empty when no row is current or when the Data de Emissão cell is not a
        ' valid date.
        If dgDados.CurrentRowIndex >= 0 AndAlso IsDate(dgDados.Item(dgDados.CurrentRowIndex, 2)) Then
            gString = dgDados.Item(dgDados.CurrentRowIndex, 2) & "|@|"
            gString = gString & (dgDados.Item(dgDados.CurrentRowIndex, 4) & "|@|")
            gString = gString & (dgDados.Item(dgDados.CurrentRowIndex, 5) & "|@|")
        End If
    End Sub

    ''' <summary>
    ''' Builds a table style with a fixed column order and widths, then binds the grid to the result
    ''' of lSQl. MarcaCelulas reads cells by position, so reordering these columns changes what it
    ''' returns.
    ''' </summary>
    Private Sub MontaGrid()
        Dim TableStyle As New DataGridTableStyle
        ' The style applies only to a table with this mapping name, which must equal the data
        ' member passed to SetDataBinding.
        TableStyle.MappingName = "Baixa_Cheque"
        Dim Coluna As New DataGridTextBoxColumn

        With Coluna
            ' Column mapping names are the plain database names with their spaces, without
            ' brackets, and must match the columns selected in AtualizaGrid.
            .MappingName = "Emitente"
            .HeaderText = "Emitente"
            .Width = 250
            .Alignment = HorizontalAlignment.Left
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Valor"
            .HeaderText = "Valor"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Data de Emissao"
            .HeaderText = "Data de Emissão"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Data do Vencimento"
            .HeaderText = "Data do Vencimento"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Numero da Conta"
            .HeaderText = "Número da Conta"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Numero do Cheque"
            .HeaderText = "Número do Cheque"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Telefone"
            .HeaderText = "Telefone"
            .Width = 80
            .Alignment = HorizontalAlignment.Left
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Agencia"
            .HeaderText = "Agência"
            .Width = 50
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Banco Agencia"
            .HeaderText = "Banco/Agência"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Codigo do Vendedor"
            .HeaderText = "Codigo do Vendedor"
            .Width = 50
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "CPF CNPJ"
            .HeaderText = "CPF CNPJ"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Data da Custodia"
            .HeaderText = "Data da Custódia"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Periodo"
            .HeaderText = "Período"
            .Width = 40
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Tipo do Movimento"
            .HeaderText = "Tipo do Movimento"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Ordem da Digitacao"
            .HeaderText = "Ordem da Digitacao"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Empresa"
            .HeaderText = "Empresa"
            .Width = 40
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Codigo de Barra 1"
            .HeaderText = "Codigo de Barra 1"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Codigo de Barra 2"
            .HeaderText = "Codigo de Barra 2"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Codigo de Barra 3"
            .HeaderText = "Codigo de Barra 3"
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Numero do Movimento do Caixa"
            .HeaderText = "Número do Movimento do Caixa"
            .Width = 40
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Coluna = New DataGridTextBoxColumn
        With Coluna
            .MappingName = "Numero da Ilha"
            .HeaderText = "Número da Ilha"
            .Width = 40
            .Alignment = HorizontalAlignment.Right
        End With
        TableStyle.GridColumnStyles.Add(Coluna)

        Try
            With dgDados
                ' Existing styles are cleared first, so repeated calls keep a single style for the
                ' Baixa_Cheque mapping.
                .TableStyles.Clear()
                .TableStyles.Add(TableStyle)
                .SetDataBinding(MovimentoBaixaCheque.MontaDS(lSQl), "Baixa_Cheque")
            End With
        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds every column of Baixa_Cheque to the field list. Any name containing a space is wrapped
    ''' in brackets so it can go straight into SQL. For example, "Valor" stays as is and "Numero da
    ''' Ilha" becomes "[Numero da Ilha]".
    ''' </summary>
    Private Sub PreencheCampos()
        With MovimentoBaixaCheque.MontaDS(lISQL).Tables(0)
            Dim i As Integer
            Dim j As Integer
            Dim S As String
            For i = 0 To .Columns.Count - 1
                S = .Columns(i).ColumnName
                For j = 1 To Len(S)
                    ' One space is enough to bracket the name, so the scan stops at the first
                    ' space found.
                    If Mid(S, j, 1) = " " Then
                        S = "[" & S & "]"
                        Exit For
                    End If
                Next
                cbo_campo.Items.Add(S)
            Next
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' The list is cleared before adding, so repeated calls do not duplicate the operators. These
    ''' texts must stay in step with the mapping in AtualizaGrid.
    ''' </summary>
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
    ''' Checks field, operator and condition in that order, warning about and focusing only the
    ''' first missing one. It returns True on success, which as a Short is -1, and 0 otherwise.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = 0
        If cbo_campo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o campo a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_campo.Focus()
            Exit Function
        End If
        If cbo_operador.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o operando a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_operador.Focus()
            Exit Function
        End If
        If txt_condicao.Text = "" Then
            MessageBox.Show("Informe a condição testada.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_condicao.Focus()
            Exit Function
        End If
        ValidaCampos = True
    End Function

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' The choices are saved before searching, so Inicializa restores them the next time the
        ' form opens, even if this search fails.
        GravaConfiguracaoConsulta(Me.Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
        AtualizaGrid()
        ' For this field, focus stays on the condition box so the next value can be entered at
        ' once. Otherwise focus moves to the results.
        If cbo_campo.Text = "[Codigo de Barra]" Then
            txt_condicao.Focus()
        Else
            dgDados.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cbo_campo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_campo.KeyPress
        ' The three KeyPress handlers turn Enter into a focus chain from field to operator to
        ' condition, with Enter in the condition box running the search. Setting KeyAscii to 0
        ' marks the key handled, so the control does not also process Enter.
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

    Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
        ' Selecting all the text on entry means the first keystroke replaces the previous
        ' condition.
        txt_condicao.SelectionStart = 0
        txt_condicao.SelectionLength = Len(txt_condicao.Text)
    End Sub

    Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok_Click(cmd_ok, New System.EventArgs())
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row records it in gString and closes the form. Pressing Enter in the grid
    ''' does the same.
    ''' </summary>
    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        MarcaCelulas()
        cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub

    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If KeyAscii = 0 Then
                e.Handled = True
            End If
            MarcaCelulas()
            cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' A click on any cell makes that cell current and selects the whole row. This keeps
    ''' CurrentRowIndex, which MarcaCelulas reads, on the row the user clicked.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim hti As DataGrid.HitTestInfo
        With e
            hti = dgDados.HitTest(New Point(.X, .Y))
        End With
        If hti.Type = System.Windows.Forms.DataGrid.HitTestType.Cell Then
            dgDados.CurrentCell = New System.Windows.Forms.DataGridCell(hti.Row, hti.Column)
            dgDados.Select(hti.Row)
        End If
    End Sub

    Private Sub ConsultaBaixaCheque_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Form-level key events are passed to TeclaFuncao along with the search and exit buttons.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
