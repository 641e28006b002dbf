Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class consulta_produto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lFlagConsulta is only read and reset in the Load handler. When it is nonzero at load, the
    ''' initial search and grid setup are skipped and the flag is set back to zero.
    ''' </summary>
    Dim lFlagConsulta As Short
    ''' <summary>
    ''' lSQl holds the last result query built by AtualizaGrid, which MontaGrid binds. lISQL selects
    ''' Produto with Codigo = 0 and is used here only for its column names and data types.
    ''' </summary>
    Dim lSQl As String, lISQL As String
    Private Produto As New CadastroDLL.cProduto
    ''' <summary>
    ''' When True, MontaGrid shrinks the cost, margin, quantity and commission columns to width 1,
    ''' so those values stay bound but are practically invisible.
    ''' </summary>
    Dim lOcultar As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The form's KeyDown is attached here rather than with Handles. The handler passes each
        ' key, with the OK and exit buttons, to TeclaFuncao.
        AddHandler MyBase.KeyDown, AddressOf consulta_produto_KeyDown
    End Sub

    Private Sub consulta_produto_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub consulta_produto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Arrow
        CentraForm(Me)
        ' This must be set before PreencheCampos and AtualizaGrid, because both run lISQL to read
        ' the Produto column schema.
        lISQL = "SELECT * FROM Produto WHERE Codigo = 0"
        PreencheCampos()
        PreencheOperador()
        ' A caller can pass "True" as the first item of gString to turn on column hiding. gString
        ' is cleared in every case, so it stays empty unless MarcaCelulas later fills it with a
        ' selected code.
        If Len(gString) > 0 Then
            If RetiraGString(1) = "True" Then
                gString = ""
                lOcultar = True
            End If
        End If
        gString = ""
        ' Inicializa already binds the grid through AtualizaGrid. The MontaGrid call that follows
        ' rebinds it with the same lSQl.
        If lFlagConsulta = 0 Then
            Inicializa()
            MontaGrid()
            txt_condicao.Focus()
        Else
            lFlagConsulta = 0
        End If

    End Sub

    ''' <summary>
    ''' Builds lSQl from the chosen field, operator and condition text, formatting the value by the
    ''' column's data type. MontaGrid runs in the Finally block, so the grid is rebound after
    ''' success, after validation fails, and after an error, each time with whatever lSQl holds.
    ''' </summary>
    Private Sub AtualizaGrid()

        Dim Ds As New DataSet
        Dim lCont As Integer
        Dim lCampo As String, lValor As String = Nothing
        Dim Sinal As String = Nothing

        Try

            ' Monta a condicao de pesquisa.
            lCampo = cbo_campo.Text
            ' Field names with spaces are bracketed in cbo_campo by PreencheCampos. The brackets
            ' are stripped here so the name can match a ColumnName, for example "[Preco de Venda]"
            ' becomes "Preco de Venda".
            If Mid(lCampo, 1, 1) = "[" Then lCampo = Mid(lCampo, 2, Len(lCampo) - 2)
            lValor = txt_condicao.Text
            Dim TabelaTeste As DataTable
            TabelaTeste = Produto.MontaDS(lISQL).Tables(0)
            For lCont = 0 To TabelaTeste.Columns.Count - 1
                If TabelaTeste.Columns.Item(lCont).ColumnName = lCampo Then
                    ' Example: field Nome, operator Semelhante and text "ab" give
                    ' preparaTexto("%ab%") for use with Like. String columns with any other
                    ' operator go through preparaTexto without wildcards.
                    If CStr(TabelaTeste.Columns.Item(lCont).DataType.ToString) = "System.String" And cbo_operador.Text = "Semelhante" Then
                        lValor = preparaTexto("%" & lValor & "%")
                    ElseIf CStr(TabelaTeste.Columns.Item(lCont).DataType.ToString) = "System.String" And cbo_operador.Text <> "Semelhante" Then
                        lValor = preparaTexto(lValor)
                    ElseIf CStr(TabelaTeste.Columns.Item(lCont).DataType.ToString) = "System.DateTime" Then
                        If bdAccess Then
                            lValor = "#" & VB6.Format(CDate(lValor), "mm/dd/yyyy") & "#"
                        ElseIf bdSqlServer Then
                            lValor = "'" & VB6.Format(CDate(lValor), "dd/MM/yyyy") & "'"
                        End If
                    ElseIf Not IsNumeric(lValor) And UCase(lValor) <> "TRUE" And UCase(lValor) <> "FALSE" Then
                        lValor = preparaTexto(lValor)
                    End If
                End If
            Next lCont
            TabelaTeste.Dispose()
            ' Maps the operator label to its SQL operator. If no label matches, Sinal stays
            ' Nothing.
            If cbo_operador.Text = "Diferente" Then
                Sinal = "<>"
            ElseIf cbo_operador.Text = "Igual" Then
                Sinal = "="
            ElseIf cbo_operador.Text = "Maior" Then
                Sinal = ">"
            ElseIf cbo_operador.Text = "Maior Igual" Then
                Sinal = ">="
            ElseIf cbo_operador.Text = "Menor" Then
                Sinal = "<"
            ElseIf cbo_operador.Text = "Menor Igual" Then
                Sinal = "<="
            ElseIf cbo_operador.Text = "Semelhante" Then
                Sinal = "Like"
            End If

            ' ValidaCampos returns -1 (True) or 0. On 0, lSQl keeps its previous value, and the
            ' Finally block rebinds the grid with that earlier query.
            If ValidaCampos() Then
                lSQl = ""
                lSQl = lSQl & "SELECT Produto.Codigo, Produto.Nome, Produto.Unidade, Produto.[Preco de Custo],"
                lSQl = lSQl & "       Produto.[Margem de Lucro Desejada], Produto.[Preco de Venda], Estoque.Quantidade,"
                lSQl = lSQl & "       Grupo.Nome As NomeGrupo, Sub_Grupo.Nome As NomeSubGrupo, Produto.Comissao,"
                lSQl = lSQl & "       Produto.[Codigo de Barra]"
                lSQl = lSQl & "  FROM Produto, Estoque, Grupo, Sub_Grupo"
                lSQl = lSQl & " WHERE Grupo.Codigo = Produto.[Codigo do Grupo]"
                lSQl = lSQl & "   AND Sub_Grupo.Codigo = Produto.[Codigo do SubGrupo]"
                ' The join only lists products that have an Estoque row for the current gEmpresa.
                lSQl = lSQl & "   AND Estoque.Empresa = " & gEmpresa
                lSQl = lSQl & "   AND Estoque.[Codigo do Produto2] = Produto.Codigo"
                ' cbo_campo.Text is used with its brackets kept, so names containing spaces remain
                ' valid in the query.
                If cbo_campo.SelectedIndex <> -1 Then lSQl = lSQl & " AND Produto." & cbo_campo.Text & " " & Sinal & " " & lValor
                lSQl = lSQl & " ORDER BY Produto.Nome"
            End If

            ' Exit Sub inside Try still runs the Finally block, so MontaGrid is called here too.
            Exit Sub

        Catch
            ' Errors are shown with ErrorToString and are not rethrown.
            MessageBox.Show(ErrorToString(), "Erro: AtualizaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            MontaGrid()
        End Try

    End Sub

    Private Sub Finaliza()
    End Sub

    ''' <summary>
    ''' Starts from Nome / Semelhante / "A" and replaces these with the search saved for this form's
    ''' Name when BuscaConfiguracaoConsulta returns True. It then selects the matching combo items
    ''' and runs the search.
    ''' </summary>
    Private Sub Inicializa()
        Dim lCont As Short
        Dim lCampo As String, lOperador As String

        lCampo = "Nome"
        lOperador = "Semelhante"
        txt_condicao.Text = "A"

        If BuscaConfiguracaoConsulta(Name) Then
            lCampo = RetiraGString(1)
            lOperador = RetiraGString(2)
            txt_condicao.Text = RetiraGString(3)
            gString = ""
        End If

        cbo_campo.SelectedIndex = -1
        ' Each item is selected in turn until its text matches. If none matches, the loop leaves
        ' the last item selected rather than -1, so a search still runs. With an empty list the
        ' index stays -1.
        For lCont = 0 To cbo_campo.Items.Count - 1
            cbo_campo.SelectedIndex = lCont
            If cbo_campo.Text = lCampo Then
                Exit For
            End If
        Next lCont

        cbo_operador.SelectedIndex = -1
        For lCont = 0 To cbo_operador.Items.Count - 1
            cbo_operador.SelectedIndex = lCont
            If cbo_operador.Text = lOperador Then
                Exit For
            End If
        Next lCont

        AtualizaGrid()

    End Sub

    ''' <summary>
    ''' Puts the Codigo of the current row (column 0) into gString followed by "|@|", for example
    ''' "42|@|". When there is no current row or the code is not positive, gString stays empty.
    ''' </summary>
    Private Sub MarcaCelulas()
        gString = ""
        If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
            gString = dgDados.Item(dgDados.CurrentRowIndex, 0) & "|@|"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the column styles on every call and binds the result of lSQl. The style's
    ''' MappingName "Produto" must equal the DataMember set below, so MontaDS has to return a table
    ''' named Produto for the styles to apply.
    ''' </summary>
    Private Sub MontaGrid()

        Dim lCont As Short

        Dim CustomDataGridTableStyle As New DataGridTableStyle
        CustomDataGridTableStyle.MappingName = "Produto"
        ' Creates a new DataGridTextBoxColumn set for the data.
        Dim ColData As New DataGridTextBoxColumn

        With ColData
            .MappingName = "Codigo"
            .HeaderText = "Código."
            .Width = 50
            .Alignment = HorizontalAlignment.Right
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Nome"
            .HeaderText = "Nome"
            .Width = 250
            .Alignment = HorizontalAlignment.Left
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Unidade"
            .HeaderText = "UN"
            .Width = 20
            .Alignment = HorizontalAlignment.Left
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Preco de Custo"
            .HeaderText = "Preço Custo."
            .Width = 80
            ' With lOcultar set, width 1 keeps the column mapped while hiding its content in
            ' practice.
            If lOcultar Then .Width = 1
            .Alignment = HorizontalAlignment.Right
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Margem de Lucro Desejada"
            .HeaderText = "Margem %."
            .Width = 80
            If lOcultar Then .Width = 1
            .Alignment = HorizontalAlignment.Right
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Preco de Venda"
            .HeaderText = "Preço Venda."
            .Width = 80
            .Alignment = HorizontalAlignment.Right
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Quantidade"
            .HeaderText = "Quantidade."
            .Width = 80
            If lOcultar Then .Width = 1
            .Alignment = HorizontalAlignment.Right
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "NomeGrupo"
            .HeaderText = "Nome do Grupo"
            .Width = 120
            .Alignment = HorizontalAlignment.Left
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "NomeSubGrupo"
            .HeaderText = "Nome do Sub-Grupo"
            .Width = 120
            .Alignment = HorizontalAlignment.Left
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Comissao"
            .HeaderText = "Comissão"
            .Width = 90
            If lOcultar Then .Width = 1
            .Alignment = HorizontalAlignment.Center
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        ColData = New DataGridTextBoxColumn
        With ColData
            .MappingName = "Codigo de Barra"
            .HeaderText = "Cod.Barra"
            .Width = 100
            .Alignment = HorizontalAlignment.Left
        End With
        CustomDataGridTableStyle.GridColumnStyles.Add(ColData)

        Try

            With dgDados
                ' Adds the table style to the DataGrid.TableStyles collection.
                .TableStyles.Clear()
                .TableStyles.Add(CustomDataGridTableStyle)
                .DataSource = Produto.MontaDS(lSQl)
                ' Sets the table that is displayed in the grid.
                .DataMember = "Produto"
            End With

        Catch
            MessageBox.Show(ErrorToString(), "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Adds every Produto column to cbo_campo in schema order, wrapping names that contain a space
    ''' in brackets, for example "Codigo de Barra" becomes "[Codigo de Barra]". The list is not
    ''' cleared first, so each call appends the columns again.
    ''' </summary>
    Private Sub PreencheCampos()
        Dim TabelaTeste As DataTable
        TabelaTeste = Produto.MontaDS(lISQL).Tables(0)
        Dim i As Integer, lCont As Integer, Campo As String
        For i = 0 To TabelaTeste.Columns.Count - 1
            Campo = TabelaTeste.Columns.Item(i).ColumnName
            For lCont = 1 To Len(Campo)
                If Mid(Campo, lCont, 1) = " " Then
                    Campo = "[" & Campo & "]"
                    Exit For
                End If
            Next lCont
            cbo_campo.Items.Add(Campo)
        Next i
        TabelaTeste.Dispose()
    End Sub

    Private Sub PreencheOperador()
        ' These labels must match exactly the strings that AtualizaGrid compares against to choose
        ' Sinal.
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
    ''' Checks field, operator and condition text in that order. At the first one missing it shows a
    ''' single message, focuses that input and returns 0. Otherwise it returns -1, which callers
    ''' read as True.
    ''' </summary>
    Function ValidaCampos() As Short

        ValidaCampos = 0

        If cbo_campo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o campo a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_campo.Focus()
        ElseIf cbo_operador.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o operando a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_operador.Focus()
        ElseIf txt_condicao.Text = "" Then
            MessageBox.Show("Informe a condição testada.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_condicao.Focus()
        Else
            ValidaCampos = -1
        End If

    End Function

    ''' <summary>
    ''' Saves the current search under this form's Name before running it, so Inicializa can restore
    ''' it on the next open. For the barcode field, focus returns to the condition box so another
    ''' code can be typed at once.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        GravaConfiguracaoConsulta(Name, cbo_campo.Text, cbo_operador.Text, txt_condicao.Text)
        AtualizaGrid()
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
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves focus to the next input. Setting KeyAscii to 0 marks the key as handled, so
        ' the combo does not process it.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cbo_operador.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub cbo_operador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_operador.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_condicao.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txt_condicao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_condicao.Enter
        txt_condicao.SelectionStart = 0
        txt_condicao.SelectionLength = Len(txt_condicao.Text)
    End Sub

    Private Sub txt_condicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_condicao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter in the condition box runs the same save-and-search path as the OK button.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok_Click(cmd_ok, New System.EventArgs())
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' A double-click stores the current row's code in gString, then closes the form through the
    ''' exit button's handler.
    ''' </summary>
    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        MarcaCelulas()
        cmd_sair_Click(cmd_sair, New System.EventArgs())
    End Sub

    Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter behaves like a double-click. The key is marked handled before the selection is
        ' stored and the form closes.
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
    ''' A click on a cell makes it current and selects its whole row, so the CurrentRowIndex that
    ''' MarcaCelulas reads follows the click.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp

        Dim hti As DataGrid.HitTestInfo
        Dim P As Object = New System.Drawing.Point(e.X, e.Y)
        hti = dgDados.HitTest(P)

        ' Clicks on headers, borders or empty space leave the current cell unchanged.
        If hti.Type = DataGrid.HitTestType.Cell Then
            dgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            dgDados.Select(hti.Row)
        End If

    End Sub

    Private Sub consulta_produto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
