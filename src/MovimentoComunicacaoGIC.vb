' Shows the communications still pending for the current global user, lets the user open one on a
' detail tab, and logs an occurrence for each listed communication. Load opens the connection,
' clears the fields and fills the grid; Closed writes an audit entry and closes that same
' connection. PreencheComunicacao builds the grid style through CriaGridComunicacao, then copies
' the query rows into the form-level DataSet. The double-click and Enter handlers both read what
' that fill left behind: the double-click reads grid cells by column position, and the Enter
' handler reads dsDadosComunicacao, so neither has data until Load has run.
Imports ComunicaDLL
Partial Public Class MovimentoComunicacaoGIC

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The KeyDown handler has no Handles clause, so this line is the only thing that connects
        ' it to the form.
        AddHandler MyBase.KeyDown, AddressOf MovimentoComunicacaoGIC_KeyDown
    End Sub

#Region " Variaveis de Classe "
    ''' <summary>
    ''' Holds a copy of the pending communications. It is filled by PreencheComunicacao and read by
    ''' the grid's Enter handler, which exits while it is still Nothing.
    ''' </summary>
    Dim dsDadosComunicacao As DataSet
    ''' <summary>
    ''' Created again on every call to CriaGridComunicacao and then attached to the grid, so it must
    ''' be built before the grid is bound.
    ''' </summary>
    Dim lTableStyleSelecionar As DataGridTableStyle
    ''' <summary>
    ''' Used only as the grid caption font.
    ''' </summary>
    Dim lFonteTitulo As New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
    ''' <summary>
    ''' Opened in Load and closed in Finaliza. Every query in PreencheComunicacao goes through it,
    ''' so it must be open before the grid is filled.
    ''' </summary>
    Private lCmnkConexao As CConexao
    ''' <summary>
    ''' Created and released inside the grid's Enter handler. Outside that handler it is Nothing.
    ''' </summary>
    Private MovimentoOcorrencia As cMovimentoOcorrencia
    Private UsuarioComunicacao As cUsuarioComunicacao

#End Region

#Region " Procedimentos do Form "
    Private Sub MovimentoComunicacaoGIC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Writes an audit entry for opening this form. Finaliza writes a matching entry with a
        ' different code when the form closes.
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")
        Cursor.Current = Cursors.Arrow
        CentraForm(Me)
        lCmnkConexao = New CConexao
        lCmnkConexao.AbreConexao()
        ' Clears the detail fields before the list is loaded.
        LimpaTela()
        PreencheComunicacao()
    End Sub

    Private Sub MovimentoComunicacaoGIC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Runs on Closed rather than on the exit button, so the connection is closed however the
        ' form is shut.
        Finaliza()
    End Sub

    Private Sub Finaliza()
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")
        lCmnkConexao.FechaConexao()
    End Sub

    ''' <summary>
    ''' Clears only the direct children of gpbDados. Type names are compared exactly, so subclasses
    ''' of TextBox, ComboBox or CheckBox are skipped.
    ''' </summary>
    Private Sub LimpaTela()
        Dim Indice As Int16
        For Indice = 0 To gpbDados.Controls.Count - 1
            If (gpbDados.Controls.Item(Indice).GetType.Name = "TextBox") Then
                gpbDados.Controls.Item(Indice).Text = ""
            ElseIf (gpbDados.Controls.Item(Indice).GetType.Name = "ComboBox") Then
                gpbDados.Controls.Item(Indice).Text = ""
                gpbDados.Controls.Item(Indice).Text = ""
            ElseIf (gpbDados.Controls.Item(Indice).GetType.Name = "CheckBox") Then
                CType(gpbDados.Controls.Item(Indice), CheckBox).Checked = False
            End If
        Next Indice
    End Sub
    Private Sub PreencheComunicacao()
        ' *****************************************************************************************
        ' Objetivo   : Função que preenche a Lista de Comunicações Pendentes para este Destinatario
        ' *****************************************************************************************

        Dim dsTemp As DataSet = New DataSet
        Dim dvx As DataView = New DataView
        Dim tblComunicacao As DataTable = New DataTable
        Dim Indice As Int16
        Dim row As DataRow
        ' Default caption name. It already contains the global user code, so the caption still
        ' identifies the user when the name lookup returns no row.
        Dim strNomeUsuarioGlobal As String = "* Nao Identificado:" & gUsuarioGlobal & " *"
        Dim DadosComunicacao As String
        Try
            ' Must run before the binding step, because it creates the table style that gets
            ' attached to the grid.
            CriaGridComunicacao()

            '***************** Recupera o Nome do Usuário *******************
            DadosComunicacao = ""
            DadosComunicacao = DadosComunicacao & "SELECT Nome"
            DadosComunicacao = DadosComunicacao & "  FROM UsuarioComunicacao"
            DadosComunicacao = DadosComunicacao & " WHERE [Codigo Global] = " & gUsuarioGlobal
            dsTemp = lCmnkConexao.MontaDS(DadosComunicacao, "UsuarioComunicacao")
            dvx = dsTemp.Tables(0).DefaultView
            If dvx.Count > 0 Then
                ' Indice has not been assigned yet here, so it is still 0 and the name comes from
                ' the first row found.
                strNomeUsuarioGlobal = dvx.Item(Indice).Item("Nome")
            End If
            ' ********************************************************************************************

            DadosComunicacao = ""
            ' Selects the pending items: addressed to the current company and user, neither
            ' concluded nor cancelled, joined to sender, modality and priority names, newest
            ' first.
            DadosComunicacao = DadosComunicacao & "SELECT MovimentoComunicacao.Codigo, MovimentoComunicacao.[Codigo do Remetente Global], "
            DadosComunicacao = DadosComunicacao & "       UsuarioComunicacao.Nome AS NomeRemetente, MovimentoComunicacao.Assunto, "
            DadosComunicacao = DadosComunicacao & "       MovimentoComunicacao.Texto, ModalidadeComunicacao.Nome AS NomeModalidade, "
            DadosComunicacao = DadosComunicacao & "       MovimentoComunicacao.[Criada Em], PrioridadeComunicacao.Nome AS NomePrioridade, "
            DadosComunicacao = DadosComunicacao & "       MovimentoComunicacao.[Acompanhamento por Email], MovimentoComunicacao.[Acompanhamento por SMS]"
            DadosComunicacao = DadosComunicacao & "  FROM MovimentoComunicacao, UsuarioComunicacao, ModalidadeComunicacao, PrioridadeComunicacao"
            DadosComunicacao = DadosComunicacao & " WHERE MovimentoComunicacao.[Empresa Global Destinatario] = " & CInt(gEmpresaGlobal)
            DadosComunicacao = DadosComunicacao & "   AND MovimentoComunicacao.[Codigo do Destinatario Global] = " & gUsuarioGlobal
            ' preparaBooleano turns False into the literal the SQL text compares against.
            DadosComunicacao = DadosComunicacao & "   AND MovimentoComunicacao.Concluida = " & preparaBooleano(False)
            DadosComunicacao = DadosComunicacao & "   AND MovimentoComunicacao.Cancelada = " & preparaBooleano(False)
            DadosComunicacao = DadosComunicacao & "   AND MovimentoComunicacao.[Codigo do Remetente Global] = UsuarioComunicacao.[Codigo Global]"
            DadosComunicacao = DadosComunicacao & "   AND MovimentoComunicacao.[Codigo da Modalidade] = ModalidadeComunicacao.Codigo"
            DadosComunicacao = DadosComunicacao & "   AND MovimentoComunicacao.[Codigo da Prioridade] = PrioridadeComunicacao.Codigo"
            DadosComunicacao = DadosComunicacao & " ORDER BY MovimentoComunicacao.[Criada Em] DESC"
            dsTemp = lCmnkConexao.MontaDS(DadosComunicacao, "MovimentoComunicacao")
            dvx = dsTemp.Tables(0).DefaultView
            ' A fresh unnamed table is added to a new DataSet, and the DataSet names it "Table1".
            ' That is the name used by the table style MappingName and by DataMember below.
            dsDadosComunicacao = New DataSet
            dsDadosComunicacao.Tables.Add(tblComunicacao)
            ' Copies each column name and type from the query result, so the assignments by column
            ' name in the next loop find matching columns.
            For Indice = 0 To dsTemp.Tables(0).Columns.Count - 1
                dsDadosComunicacao.Tables(0).Columns.Add(dsTemp.Tables(0).Columns.Item(Indice).ColumnName, dsTemp.Tables(0).Columns.Item(Indice).DataType)
            Next Indice

            For Indice = 0 To dvx.Count - 1
                row = dsDadosComunicacao.Tables(0).NewRow()
                row("Codigo") = dvx.Item(Indice).Item("Codigo")
                row("Assunto") = dvx.Item(Indice).Item("Assunto")
                row("Texto") = dvx.Item(Indice).Item("Texto")
                row("Codigo do Remetente Global") = dvx.Item(Indice).Item("Codigo do Remetente Global")
                row("NomeRemetente") = dvx.Item(Indice).Item("NomeRemetente")
                row("NomeModalidade") = dvx.Item(Indice).Item("NomeModalidade")
                row("Criada Em") = dvx.Item(Indice).Item("Criada Em")
                row("NomePrioridade") = dvx.Item(Indice).Item("NomePrioridade")
                row("Acompanhamento por Email") = dvx.Item(Indice).Item("Acompanhamento por Email")
                row("Acompanhamento por SMS") = dvx.Item(Indice).Item("Acompanhamento por SMS")
                dsDadosComunicacao.Tables(0).Rows.Add(row)
                ' Marks the copied rows as unchanged. The grid is read-only, so these rows are
                ' never treated as pending edits.
                dsDadosComunicacao.AcceptChanges()
            Next

            With dtgComunicacao
                ' Clears the old style first, because each fill creates a new style object with
                ' the same mapping name.
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyleSelecionar)
                .DataSource = dsDadosComunicacao
                .DataMember = "Table1"
            End With

            With dtgComunicacao
                ' Picks singular or plural wording. For example, 1 row gives "você tem 1
                ' comunicação pendente.", while 0 or 3 rows give the plural form.
                If dvx.Count = 1 Then
                    .CaptionText = strNomeUsuarioGlobal & ", você tem " & dvx.Count & " comunicação pendente."
                Else
                    .CaptionText = strNomeUsuarioGlobal & ", você tem " & dvx.Count & " comunicações pendentes."
                End If
            End With
        Catch ex As Exception
            ' ErrorToString returns the message of the error just caught. The grid may be left
            ' half built in that case.
            MessageBox.Show(ErrorToString, "Erro: AtualizaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Defines ten column styles whose order sets the grid column indexes. The double-click handler
    ''' reads cells by those indexes (0 code, 2 sender, 3 subject, 4 text, 5 modality, 6 created, 7
    ''' priority, 8 e-mail, 9 SMS), so reordering or adding styles changes what it shows.
    ''' </summary>
    Private Sub CriaGridComunicacao()
        Dim TextCol As DataGridTextBoxColumn
        Dim BooleanCol As DataGridBoolColumn

        ' **** Nova Tabela para ser Colocada no Grid com o estilo Selecionar ****
        lTableStyleSelecionar = New DataGridTableStyle()
        lTableStyleSelecionar.MappingName = "Table1"

        ' *****************************************************************************************
        '                 Colunas do DataSet
        ' *****************************************************************************************
        ' Codigo
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Codigo"
            .HeaderText = "Código"
            ' Width 0 hides the code from view, but the column still takes index 0. The
            ' double-click handler reads that index to check that a real row was chosen.
            .Width = 0
            .NullText = ""
            .Alignment = Windows.Forms.HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' Codigo do Remetente Global
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Codigo do Remetente Global"
            .HeaderText = "Cod.Rem."
            ' Hidden like the code column, yet it still takes index 1, so the visible columns
            ' start at index 2.
            .Width = 0
            .NullText = ""
            .Alignment = Windows.Forms.HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' NomeRemetente
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "NomeRemetente"
            .HeaderText = "Enviada Por"
            .Width = 100
            .NullText = ""
            .Alignment = Windows.Forms.HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' Assunto
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Assunto"
            .HeaderText = "Assunto"
            .Width = 200
            .NullText = ""
            .Alignment = Windows.Forms.HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' Texto
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Texto"
            .HeaderText = "Texto"
            .Width = 370
            .NullText = ""
            .Alignment = Windows.Forms.HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' NomeModalidade
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "NomeModalidade"
            .HeaderText = "Modalidade"
            .Width = 80
            .NullText = ""
            .Alignment = Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' CriadaEm
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "Criada Em"
            .HeaderText = "Criada Em"
            .Width = 140
            ' Shows dates with the day first and a 24-hour clock, for example 05/03/2024 14:07:09.
            .Format = "dd/MM/yyyy HH:mm:ss"
            .Alignment = Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' NomePrioridade
        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "NomePrioridade"
            .HeaderText = "Prioridade"
            .Width = 80
            .NullText = ""
            .Alignment = Windows.Forms.HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(TextCol)

        ' Acompanhamento por Email
        BooleanCol = New DataGridBoolColumn
        With BooleanCol
            .MappingName = "Acompanhamento por Email"
            .HeaderText = "Acompanhamento por Email"
            .Width = 150
            .NullText = ""
            .ReadOnly = True
            ' Shows a database null as an unchecked box instead of the indeterminate state.
            .NullValue = .FalseValue
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(BooleanCol)

        ' Acompanhamento por SMS
        BooleanCol = New DataGridBoolColumn
        With BooleanCol
            .MappingName = "Acompanhamento por SMS"
            .HeaderText = "Acompanhamento por SMS"
            .Width = 150
            .NullText = ""
            .ReadOnly = True
            ' Same null handling as the e-mail column.
            .NullValue = .FalseValue
        End With
        lTableStyleSelecionar.GridColumnStyles.Add(BooleanCol)

        With dtgComunicacao
            .CaptionText = "Comunicações pendentes."
            .CaptionVisible = True
            .CaptionBackColor = Color.White
            .CaptionForeColor = Color.Blue
            .CaptionFont = lFonteTitulo
            ' The whole grid is read-only and only used for viewing. Sorting by header is allowed,
            ' and the handlers read cells through the grid's current row.
            .ReadOnly = True
            .AllowSorting = True
        End With
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
#End Region

    Private Sub dtgComunicacao_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgComunicacao.DoubleClick
        ' CurrentRowIndex is -1 when no row is selected. The second test needs a positive code in
        ' hidden column 0, so a double-click on an empty grid does nothing.
        If dtgComunicacao.CurrentRowIndex >= 0 AndAlso Val(dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 0)) > 0 Then
            lblModalidade.Text = dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 5)
            txtMensagem.Text = dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 4)
            lblRemetente.Text = dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 2)
            lblCriadaEm.Text = dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 6)
            lblAssunto.Text = dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 3)
            lblPrioridade.Text = dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 7)
            lblPrioridade.ForeColor = Color.Blue
            ' Only the exact priority name "Alta" turns the label red. Every other priority stays
            ' blue.
            If lblPrioridade.Text = "Alta" Then
                lblPrioridade.ForeColor = Color.Red
            End If
            lblAcompanhamento.Text = ""
            ' DBNull is checked before the comparison, because comparing a null cell to True would
            ' fail.
            If Not IsDBNull(dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 8)) AndAlso dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 8) = True Then
                lblAcompanhamento.Text = "Por E-Mail"
            End If
            If Not IsDBNull(dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 9)) AndAlso dtgComunicacao.Item(dtgComunicacao.CurrentRowIndex, 9) = True Then
                ' Combines both flags. If e-mail and SMS are both true, the label reads "Por
                ' E-Mail e por SMS"; if only SMS is true, it reads "Por SMS".
                If lblAcompanhamento.Text = "" Then
                    lblAcompanhamento.Text = "Por SMS"
                Else
                    lblAcompanhamento.Text = lblAcompanhamento.Text & " e por SMS"
                End If
            End If

            ' Moves to the second tab, where the detail labels filled above are shown.
            Me.TabControl1.SelectedIndex = 1
        End If
    End Sub

    Private Sub dtgComunicacao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgComunicacao.Enter
        ' *****************************************************************************************
        ' Objetivo   : Inclui uma ocorrencia para cada comunicação visualizada no Grid
        '            : Esta marcação visa identificar que o destinatario com comunicações pendentes
        '            : no grid já entrou no aplicativo e tomou ciência de que tem comunicação a tratar.
        ' *****************************************************************************************
        Dim Indice As Int16 = 0

        ' Focus can reach the grid before the fill has run or after it failed before creating the
        ' DataSet. In that case there is nothing to mark.
        If dsDadosComunicacao Is Nothing Then Exit Sub

        ' The helper objects exist only while this loop runs and are released at the end of it.
        MovimentoOcorrencia = New cMovimentoOcorrencia
        UsuarioComunicacao = New cUsuarioComunicacao

        For Indice = 0 To dsDadosComunicacao.Tables(0).Rows.Count - 1
            ' Checar se a ocorrencia já existe
            If MovimentoOcorrencia.ExisteCodigo(100, dsDadosComunicacao.Tables(0).DefaultView.Item(Indice).Item("Codigo")) Then
            Else
                ' The user lookup runs again for each unmarked row. If the user is missing, the
                ' integrity message appears once per such row.
                If UsuarioComunicacao.LocalizarCodigo(gUsuarioGlobal) Then


                    MovimentoOcorrencia.CodigoOcorrencia = 100                         ' código com a descrição da Ocorrência
                    MovimentoOcorrencia.CodigoComunicacao = dsDadosComunicacao.Tables(0).DefaultView.Item(Indice).Item("Codigo")
                    ' Takes the current date and time as text and parses it back. This drops
                    ' fractional seconds before the value is stored.
                    MovimentoOcorrencia.Criadaem = CDate(Format(Now.Date, "dd/MM/yyyy") & " " & Format(Now, "HH:mm:ss"))
                    MovimentoOcorrencia.Texto = ""
                    MovimentoOcorrencia.CodigoUsuarioGlobal = gUsuarioGlobal           ' código de identificação do Usuario Global Remetente da Comunicação
                    ' The local user and company codes are taken from the record that
                    ' LocalizarCodigo just loaded.
                    MovimentoOcorrencia.CodigoUsuarioLocal = UsuarioComunicacao.CodigoLocal
                    MovimentoOcorrencia.CodigoEmpresaGlobal = UsuarioComunicacao.EmpresaGlobal         ' código de identificação da Empresa Global Remetente da Comunicação
                    MovimentoOcorrencia.CodigoEmpresaLocal = UsuarioComunicacao.EmpresaLocal
                    MovimentoOcorrencia.GrupoEmpresa = UsuarioComunicacao.GrupoEmpresa              ' identificação do grupo de empresas que a Empresa Global Remetente da comunicação pertence
                    MovimentoOcorrencia.IpComputador = ""                  ' identificação da estação de trabalho através do endereço IP
                    MovimentoOcorrencia.IpInternet = ""                    ' identificação da estação de trabalho através do endereço IP JA com DNS
                    MovimentoOcorrencia.PendenciaRetorno = False                 ' identifica que há retornos pendentes para esta ocorrencia
                    ' A failed insert only shows a message, and the loop goes on with the next
                    ' row.
                    If Not MovimentoOcorrencia.Incluir Then
                        MessageBox.Show("Erro ao incluir ocorrencia de mostrado ao usuario", "Erro ao Incluir Movimento de Ocorrencia", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Usuário global nao cadastrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Next
        MovimentoOcorrencia = Nothing
        UsuarioComunicacao = Nothing

    End Sub

    Private Sub MovimentoComunicacaoGIC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes the key event, together with the OK and exit buttons, to the shared TeclaFuncao
        ' routine.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
