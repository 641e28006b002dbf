Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class consulta_conversao_medicao
    Inherits System.Windows.Forms.Form
    'Essa flag indica que o Form já foi carregado e em seguida desativado.
    Dim lFlagConsulta As Short
    'Variável para controle do SQL básico
    Dim lSQl As String
    ''' <summary>
    ''' Holds a query whose result is used only for its column names and data types, never for its
    ''' rows; PreencheCampos and AtualizaGrid both read it through MontaDS.
    ''' </summary>
    Dim lISQL As String
    Dim ConversaoMedicaoCombustivel As New CadastroDLL.cConvMedicaoComb

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)

        lISQL = "SELECT * FROM Conversao_Medicao_Combustivel WHERE Medida = 0"

        ' Both combos must be filled before Inicializa runs, because Inicializa picks the saved
        ' field and operator by scanning their items.
        Call PreencheCampos()
        Call PreencheOperador()

        gString = ""

        ' Deactivate sets the flag to 1. While it is still 0, the saved or default criteria are
        ' loaded and the first query runs; otherwise the flag is only reset.
        If lFlagConsulta = 0 Then
            Call FormaGrid()
            Call Inicializa()
            txt_condicao.Focus()
        Else
            lFlagConsulta = 0
        End If

        ' Key presses on the form are passed to TeclaFuncao together with the OK and exit buttons.
        AddHandler Me.KeyDown, AddressOf consulta_conversao_medicao_KeyDown
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause from field, operator and condition, quoting the condition by the
    ''' column's data type, then rebinds the grid. Any runtime error, including a failed CDate, is
    ''' caught at Erro and shown in a message box.
    ''' </summary>
    Private Sub AtualizaGrid()

        On Error GoTo Erro

        Dim dtScheme As DataTable
        Dim intCont As Integer
        Dim DS As New DataSet
        Dim wCondicao As String
        Dim wCampo As String
        Dim wOperador As String

        wCampo = cbo_campo.Text

        ' PreencheCampos wraps names containing spaces in brackets, so they are stripped here to
        ' match the schema's ColumnName, e.g. "[Medicao tanque 10]" (19 chars) becomes Mid from 2
        ' for 17 = "Medicao tanque 10".
        If (Mid(wCampo, 1, 1) = "[") Then
            wCampo = Mid(wCampo, 2, Len(wCampo) - 2)
        End If

        wCondicao = txt_condicao.Text

        dtScheme = ConversaoMedicaoCombustivel.MontaDS(lISQL).Tables(0)

        For intCont = 0 To dtScheme.Columns.Count - 1
            If dtScheme.Columns(intCont).ColumnName = wCampo Then

                ' For string columns, quotes are doubled and Semelhante adds wildcards, so abc
                ' becomes '%abc%'; with other operators it becomes 'abc'.
                If dtScheme.Columns(intCont).DataType.ToString = "System.String" And cbo_operador.Text = "Semelhante" Then
                    wCondicao = "'%" & Replace(wCondicao, "'", "''") & "%" & "'"
                ElseIf dtScheme.Columns(intCont).DataType.ToString = "System.String" And cbo_operador.Text <> "Semelhante" Then
                    wCondicao = "'" & Replace(wCondicao, "'", "''") & "'"
                ElseIf dtScheme.Columns(intCont).DataType.ToString = "System.DateTime" Then
                    ' Access gets #mm/dd/yyyy# and SQL Server gets 'dd/MM/yyyy'. If neither flag
                    ' is set, the text goes into the SQL as typed.
                    If bdAccess = True Then
                        wCondicao = "#" & VB6.Format(CDate(wCondicao), "mm/dd/yyyy") & "#"
                    ElseIf bdSqlServer = True Then
                        wCondicao = "'" & VB6.Format(CDate(wCondicao), "dd/MM/yyyy") & "'"
                    End If
                ElseIf Not IsNumeric(wCondicao) Then
                    Err.Raise(3075)
                End If

            End If
        Next intCont

        dtScheme.Dispose()

        ' Maps the operator caption to SQL; these captions must stay identical to those added in
        ' PreencheOperador.
        If cbo_operador.Text = "Diferente" Then
            wOperador = "<>"
        ElseIf cbo_operador.Text = "Igual" Then
            wOperador = "="
        ElseIf cbo_operador.Text = "Maior" Then
            wOperador = ">"
        ElseIf cbo_operador.Text = "Maior Igual" Then
            wOperador = ">="
        ElseIf cbo_operador.Text = "Menor" Then
            wOperador = "<"
        ElseIf cbo_operador.Text = "Menor Igual" Then
            wOperador = "<="
        ElseIf cbo_operador.Text = "Semelhante" Then
            wOperador = "Like"
        End If

        ' ValidaCampos returns a Short, so True here compares against -1. If validation fails, the
        ' mapped values are discarded and the grid is left unchanged.
        If ValidaCampos = True Then
            lSQl = ""
            lSQl = lSQl & "SELECT Medida, [Medicao tanque 10], [Medicao tanque 15], [Medicao tanque 20],"
            lSQl = lSQl & "       [Medicao tanque 30]"
            lSQl = lSQl & "  FROM Conversao_Medicao_Combustivel"
            If cbo_campo.SelectedIndex <> -1 Then
                ' cbo_campo.Text keeps its brackets here so that names with spaces are valid SQL,
                ' e.g. " WHERE Conversao_Medicao_Combustivel.Medida >= 0".
                lSQl = lSQl & " WHERE Conversao_Medicao_Combustivel." & cbo_campo.Text & " " & wOperador & " " & wCondicao
            End If
            lSQl = lSQl & " ORDER BY Medida"

            Call FormaGrid()

            Call MontaGrid()

        End If

        Exit Sub
Erro:

        If Err.Number = 3075 Then
            MsgBox("Condição inválida.", 64, "Erro de Consulta")
        Else
            MsgBox(ErrorToString(), 64, "Erro de Consulta")
        End If

    End Sub

    Private Sub Finaliza()
    End Sub


    Private Sub FormaGrid()
    End Sub

    ''' <summary>
    ''' Puts the first-column value of the current grid row into gString as "value|@|", e.g. 12
    ''' gives "12|@|". An unbound grid, an invalid row, a null value or a value that is not above
    ''' zero leaves gString empty.
    ''' </summary>
    Private Sub MarcaCelulas()
        gString = ""
        If dgDados.DataSource Is Nothing Then Exit Sub
        Dim lLinha As Integer = dgDados.CurrentRowIndex()
        ' The row index is checked against the bound list's count, so positions outside the loaded
        ' rows are ignored.
        If lLinha < 0 OrElse lLinha >= dgDados.BindingContext(dgDados.DataSource, dgDados.DataMember).Count Then Exit Sub
        Dim lValor As Object = dgDados.Item(lLinha, 0)
        If lValor Is Nothing OrElse IsDBNull(lValor) Then Exit Sub
        ' Val returns 0 for non-numeric text, so such values never produce a selection.
        If Val(lValor) > 0 Then
            gString = lValor & "|@|"
        End If
    End Sub

    Private Sub MontaGrid()
        ' DataMember must match the table name inside the DataSet returned by MontaDS, or the grid
        ' shows no rows.
        dgDados.DataSource = ConversaoMedicaoCombustivel.MontaDS(lSQl)
        dgDados.DataMember = "Conversao_Medicao_Combustivel"
    End Sub

    Private Sub PreencheCampos()
        Dim dtScheme As DataTable
        Dim intCont As Integer
        Dim intCont2 As Integer
        Dim Campo As String

        dtScheme = ConversaoMedicaoCombustivel.MontaDS(lISQL).Tables(0)

        For intCont = 0 To dtScheme.Columns.Count - 1
            Campo = dtScheme.Columns.Item(intCont).ColumnName

            ' A single space anywhere makes the whole name bracketed, e.g. Medicao tanque 20
            ' becomes [Medicao tanque 20]; Medida stays as is.
            For intCont2 = 1 To Len(Campo)
                If Mid(Campo, intCont2, 1) = " " Then
                    Campo = "[" & Campo & "]"
                    Exit For
                End If
            Next intCont2
            cbo_campo.Items.Add(Campo)
        Next intCont

        dtScheme.Dispose()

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
    ''' Enter moves focus to the operator combo. Setting KeyAscii to 0 marks the key handled so the
    ''' character is not processed.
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
    ''' Checks field, operator and non-empty condition in that order. It stops at the first gap,
    ''' shows a message and focuses that control.
    ''' </summary>
    Public Function ValidaCampos() As Short

        ValidaCampos = False

        If cbo_campo.SelectedIndex = -1 Then
            MsgBox("Informe o campo a ser testado.", 64, "Atenção!")
            cbo_campo.Focus()
            Exit Function
        End If

        If cbo_operador.SelectedIndex = -1 Then
            MsgBox("Informe o operando a ser testado.", 64, "Atenção!")
            cbo_operador.Focus()
            Exit Function
        End If

        If txt_condicao.Text = "" Then
            MsgBox("Informe a condição testada.", 64, "Atenção!")
            txt_condicao.Focus()
            Exit Function
        End If

        ValidaCampos = True
    End Function

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click

        ' The criteria are saved under the form name before the query runs, so Inicializa can
        ' restore them on the next opening even if this query fails.
        Call GravaConfiguracaoConsulta((Me.Name), cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)

        Call AtualizaGrid()

        dgDados.Focus()

    End Sub

   
    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' With no saved configuration, the defaults give the query Medida &gt;= 0.
    ''' </summary>
    Private Sub Inicializa()
        Dim lCampoOrdem As String
        Dim lCampoOperador As String
        Dim lCampoOperando As String
        Dim intOperador As Short

        lCampoOrdem = "Medida"
        lCampoOperador = "Maior Igual"
        txt_condicao.Text = "0"

        ' Pieces 1 to 3 of the saved configuration are field, operator and condition. gString is
        ' cleared afterwards because MarcaCelulas reuses it for the selected row.
        If BuscaConfiguracaoConsulta((Me.Name)) Then
            lCampoOrdem = RetiraGString(1)
            lCampoOperador = RetiraGString(2)
            lCampoOperando = RetiraGString(3)
            txt_condicao.Text = lCampoOperando
            gString = ""
        End If

        'Abre o combo box baseado na configuração para pegar o índice.
        cbo_campo.SelectedIndex = -1
        ' Selects each item in turn until the text matches. If nothing matches, the last item
        ' stays selected; with an empty list the index stays -1.
        For intOperador = 0 To cbo_campo.Items.Count - 1
            cbo_campo.SelectedIndex = intOperador
            If cbo_campo.Text = lCampoOrdem Then
                Exit For
            End If
        Next

        'Abre o combo box baseado na configuração para pegar o índice.
        cbo_operador.SelectedIndex = -1
        For intOperador = 0 To cbo_operador.Items.Count - 1
            cbo_operador.SelectedIndex = intOperador
            If cbo_operador.Text = lCampoOperador Then
                Exit For
            End If
        Next

        ' Runs the first query with the restored criteria. ValidaCampos still reports anything
        ' that could not be restored.
        Call AtualizaGrid()
    End Sub

    Private Sub consulta_conversao_medicao_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagConsulta = 1
    End Sub


    Private Sub consulta_conversao_medicao_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub


    ''' <summary>
    ''' Selecting the whole text on entry lets a new condition replace the old one as it is typed.
    ''' </summary>
    Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
        txt_condicao.SelectionStart = 0
        txt_condicao.SelectionLength = Len(txt_condicao.Text)
    End Sub


    Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter in the condition box behaves like OK, so it also saves the configuration
            ' before querying.
            cmd_ok_Click(cmd_ok, New System.EventArgs())
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Records the current row in gString and then closes the form, leaving the choice in gString.
    ''' </summary>
    Private Sub dgDados_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        Call MarcaCelulas()
        cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Enter in the grid does the same as a double-click: it records the row and closes the form.
    ''' </summary>
    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            If KeyAscii = 0 Then
                e.Handled = True
            End If
            Call MarcaCelulas()
            cmd_sair_Click(cmd_sair, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Keeps gString in step with whichever row is current as the user moves through the grid.
    ''' </summary>
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        Call MarcaCelulas()
    End Sub

    ''' <summary>
    ''' A click on a cell makes it current and highlights its whole row. Changing the current cell
    ''' also triggers MarcaCelulas through CurrentCellChanged.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim myPoint As Point
        Dim myCell As System.Windows.Forms.DataGridCell
        Dim reHitTest As System.Windows.Forms.DataGrid.HitTestInfo
        myPoint = New Point(e.X, e.Y)
        reHitTest = dgDados.HitTest(myPoint)
        If reHitTest.Type = DataGrid.HitTestType.Cell Then
            myCell = New DataGridCell(reHitTest.Row, reHitTest.Column)
            dgDados.CurrentCell = myCell
            dgDados.Select(reHitTest.Row)
        End If
    End Sub

    Private Sub consulta_conversao_medicao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
