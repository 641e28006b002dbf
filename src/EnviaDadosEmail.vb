' Lets the user tick kinds of movement data, export each to an XML data file plus schema, pack
' them into one archive and mail it. The grid holds one row per kind, with hidden table name,
' company flag and date column; the radio buttons choose which table name each row stores. OK
' validates the dates, ProcessamentoEnvio writes the files through a data class picked by table
' name, and EnviarDados archives, mails and, on success, deletes them. Names built by
' MontaNomeArquivoXML pass through fields and are later sliced by position for the mail body;
' GravaDados reads such a pair back into the database.
Imports Microsoft.VisualBasic.Compatibility

Public Class EnviaDadosEmail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relative file names for the current table, set together by MontaNomeArquivoXML and read by
    ''' ProcessamentoTabela and GravaDados, so that call must come before either file is touched.
    ''' </summary>
    Private lNomeArquivoXML As String
    Private lNomeArquivoXSD As String
    ''' <summary>
    ''' Full path of the archive, at the root of Conectar.Drive; EnviarDados sets it, deletes any
    ''' old copy, rebuilds it and attaches it.
    ''' </summary>
    Private lNomeArquivoCompactado As String
    ''' <summary>
    ''' Has 41 slots (indices 0 to 40), filled from index 0 by PegaNomeDosArquivosXmlNoHD; readers
    ''' stop at the first slot equal to "", and an unset slot (Nothing) compares equal to "" in
    ''' Visual Basic.
    ''' </summary>
    Private lNomeArquivo(40) As String      'Nome utilizado, para não correr o risco de deletar arquivos diferentes dos que foram gerados
    Private lSQL As String
    ''' <summary>
    ''' Both start as yesterday in the Load handler and only seed the grid rows; later edits of the
    ''' header text boxes reach the grid through AlteraDataGrid, not through these fields.
    ''' </summary>
    Private lDataInicial As Date
    Private lDataFinal As Date
    ''' <summary>
    ''' Built by CriaColunasGrid and attached in AtualizaGridInclusao; its MappingName must equal
    ''' the grid's DataMember for the styles to apply.
    ''' </summary>
    Private lTableStyle As DataGridTableStyle       'Define o estilo de formatação de colunas de um DataGrid
    ''' <summary>
    ''' Row count of the grid, set only after binding succeeds; every loop over dtgDados runs 0 to
    ''' lQtdGrid - 1, so nothing is touched while it is 0.
    ''' </summary>
    Private lQtdGrid As Short
    ''' <summary>
    ''' Replaced by a fresh DataSet on each AtualizaGridInclusao, so ticks and dates edited in the
    ''' grid are lost whenever the list is rebuilt.
    ''' </summary>
    Private dsDadosGrid As New DataSet              'Objeto para montar o SQL de consulta para o grid de manutenção
    ''' <summary>
    ''' Account name read from the INI file at load; when it equals one fixed account, three rows
    ''' (fuel entry and both entry-note rows) are left out of the grid.
    ''' </summary>
    Private lNomeConta As String = ""
    ''' <summary>
    ''' Declared as Object so NomeTabela and MontaDS are resolved at run time, letting one field
    ''' hold any of the data classes ProcessamentoTabela creates.
    ''' </summary>
    Public TabelaGenerica As Object
    ' para cadastroComum
    Dim conn As OleDb.OleDbConnection
    ''' <summary>
    ''' conn and cmd are created and reused across the statements of GravaDados and released at its
    ''' end.
    ''' </summary>
    Dim cmd As OleDb.OleDbCommand
    Dim drTabela As OleDb.OleDbDataReader

    ''' <summary>
    ''' Reads the account name and sets both dates before AtualizaGridInclusao, because the row list
    ''' depends on the account and the rows copy these dates.
    ''' </summary>
    Private Sub EnviaDadosEmail_Load(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load

        GravaAuditoria(1, Me.Name, 1, "")   'Funções Gerais do Sistema / Entrada na Tela

        System.Windows.Forms.Cursor.Current = Cursors.Arrow
        'Centraliza o painel / Tela
        CentraForm(Me)

        lDataInicial = Today.AddDays(-1)

        lDataFinal = Today.AddDays(-1)

        txtDataInicial.Text = fMascaraData(lDataInicial)
        txtDataFinal.Text = fMascaraData(lDataFinal)

        lNomeConta = ReadINI("EMAIL POP", "Nome da Conta POP", gNomeArquivoINI)

        AtualizaGridInclusao()

    End Sub

    ''' <summary>
    ''' Appends one row to the grid table. The column styles in CriaColunasGrid follow the same
    ''' order (Envia, Dados, DataInicial, DataFinal, NomeTabela, ExisteCampoEmpresa, NomeCampoData),
    ''' so other methods read these values through dtgDados.Item by indices 0 to 6.
    ''' </summary>
    Private Sub AdicionaLinhaDeDadosGrid(ByVal pEnvia As Boolean, _
                                         ByVal pDados As String, _
                                         ByVal pDataInicial As Date, _
                                         ByVal pDataFinal As Date, _
                                         ByVal pNomeTabela As String, _
                                         ByVal pNomeTabelaLMC As String, _
                                         ByVal pExisteCampoEmpresa As Boolean, _
                                         ByVal pNomeCampoData As String)
        'Desc: Adiciona uma linha de dados no grid.
        Dim dr As DataRow

        dr = dsDadosGrid.Tables(0).NewRow

        dr("Envia") = pEnvia
        dr("Dados") = pDados
        dr("DataInicial") = pDataInicial
        dr("DataFinal") = pDataFinal
        ' The stored table name depends on which radio button is checked when the row is added,
        ' not when the data is sent; choosing the other one adds the rows again.
        If rbtDadosPista.Checked = True Then
            dr("NomeTabela") = pNomeTabela
        ElseIf rbtDadosLMC.Checked = True Then
            dr("NomeTabela") = pNomeTabelaLMC
        End If
        dr("ExisteCampoEmpresa") = pExisteCampoEmpresa
        dr("NomeCampoData") = pNomeCampoData

        dsDadosGrid.Tables(0).Rows.Add(dr)

        ' Marks the new row as unchanged, so the table never holds pending additions.
        dsDadosGrid.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Copies the header dates into every row, reading and writing cells by grid column index (1
    ''' description, 2 and 3 dates). The fuel measurement row keeps its one-day lead: a header start
    ''' of day D gives that row D+1, matching how AtualizaGridInclusao seeds it.
    ''' </summary>
    Private Sub AlteraDataGrid()

        Dim i As Short      'Propriedades estão como string porque se entrar direto no form pode estar vazio e dá erro no DataGrid
        Dim dtInicial As Date
        Dim dtFinal As Date

        If lQtdGrid > 0 Then
            For i = 0 To lQtdGrid - 1
                If dtgDados.Item(i, 1) = "Medição de Combustível" Then
                    dtInicial = CType(txtDataInicial.Text, Date)
                    dtFinal = CType(txtDataFinal.Text, Date)
                    dtgDados.Item(i, 2) = fMascaraData(dtInicial.AddDays(1))
                    dtgDados.Item(i, 3) = fMascaraData(dtFinal.AddDays(1))
                Else
                    dtgDados.Item(i, 2) = txtDataInicial.Text
                    dtgDados.Item(i, 3) = txtDataFinal.Text
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Builds the column styles of the grid; only Envia and the two dates can be edited. The last
    ''' three columns have width 0, hiding them while keeping them at indices 4 to 6, where
    ''' ProcessamentoEnvio reads the table name, company flag and date column.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)

        Dim lDataGridTextBoxColumn As DataGridTextBoxColumn
        Dim lDataGridBoolColumn As DataGridBoolColumn

        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        'Cria Coluna ("Envia")
        lDataGridBoolColumn = New DataGridBoolColumn
        With lDataGridBoolColumn
            .MappingName = "Envia"
            .HeaderText = "Envia"
            .Width = 40
            .NullText = ""
            .ReadOnly = False
            .NullValue = lDataGridBoolColumn.FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(lDataGridBoolColumn)

        'Cria Coluna ("Dados")
        lDataGridTextBoxColumn = New DataGridTextBoxColumn
        With lDataGridTextBoxColumn
            .MappingName = "Dados"
            .HeaderText = "Dados a Serem Enviados"
            .Width = 200
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lDataGridTextBoxColumn)

        'Cria Coluna ("DataInicial")
        lDataGridTextBoxColumn = New DataGridTextBoxColumn
        With lDataGridTextBoxColumn
            .MappingName = "DataInicial"
            .HeaderText = "Data Inicial"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lDataGridTextBoxColumn)

        'Cria Coluna ("DataFinal")
        lDataGridTextBoxColumn = New DataGridTextBoxColumn
        With lDataGridTextBoxColumn
            .MappingName = "DataFinal"
            .HeaderText = "Data Final"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lDataGridTextBoxColumn)

        'Cria Coluna ("NomeTabela")
        lDataGridTextBoxColumn = New DataGridTextBoxColumn
        With lDataGridTextBoxColumn
            .MappingName = "NomeTabela"
            .HeaderText = "Nome da Tabela"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lDataGridTextBoxColumn)

        'Cria Coluna ("ExisteCampoEmpresa")
        lDataGridBoolColumn = New DataGridBoolColumn
        With lDataGridBoolColumn
            .MappingName = "ExisteCampoEmpresa"
            .HeaderText = "Existe Campo Empresa"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lDataGridBoolColumn)

        'Cria Coluna ("NomeCampoData")
        lDataGridTextBoxColumn = New DataGridTextBoxColumn
        With lDataGridTextBoxColumn
            .MappingName = "NomeCampoData"
            .HeaderText = "Nome do Campo Data"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lDataGridTextBoxColumn)

    End Sub

    ''' <summary>
    ''' Offers to clear leftover export files from the data directory before new ones are written,
    ''' so later steps that take every XML file found see only this run's files if the user agrees.
    ''' Nothing is deleted when the user answers No or when no file matches.
    ''' </summary>
    Private Sub DeletaArquivosXmlDoHD()

        Dim ArquivosXml() As String
        Dim IndiceI As Integer
        Dim QtdArquivos As Integer = -1
        Dim Arquivo As System.IO.FileInfo

        ArquivosXml = System.IO.Directory.GetFiles(Conectar.Drive & Conectar.Diretorio, "*.X*")

        Arquivo = New System.IO.FileInfo("TESTE.TXT")
        'Primeiramente, verifica se há arquivos no diretório de dados
        ' Se houver, perguntar se os arquivos podem/devem ser deletados
        If ArquivosXml.Length = 0 Then      'Não Há arquivos
            Exit Sub
        End If

        If MessageBox.Show( _
        "Existem " & CStr(ArquivosXml.Length) & " arquivos de dados para envio." & Chr(10) & _
        "Deseja excluí-los?", _
        "Existência de Arquivos de Dados!", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
        = DialogResult.Yes Then
            For IndiceI = 0 To ArquivosXml.Length - 1
                ' The "*.X*" pattern also matches other extensions that start with X. Only files
                ' ending in XML or XSD are deleted, though the count shown in the question
                ' includes every match.
                If (ArquivosXml(IndiceI).Substring(ArquivosXml(IndiceI).Length - 3, 3).ToUpper = "XML") Or _
                (ArquivosXml(IndiceI).Substring(ArquivosXml(IndiceI).Length - 3, 3).ToUpper = "XSD") Then

                    Arquivo = New System.IO.FileInfo(ArquivosXml(IndiceI).ToString)
                    Arquivo.Delete()

                End If

            Next IndiceI

        End If

    End Sub

    ''' <summary>
    ''' Lists the XML files in the data directory, writes one body line per file, rebuilds the
    ''' archive, mails it and, only when EnviaEmail returns True, deletes each XML file and its XSD
    ''' partner. It depends on ProcessamentoEnvio having written the files first.
    ''' </summary>
    Private Sub EnviarDados()

        Dim IndiceI As Integer
        Dim IndiceEnvio As Integer
        Dim CmdShell As Integer
        Dim str As New System.Text.StringBuilder
        Dim Arquivo As System.IO.FileInfo
        Dim EmailDoRemetente As String
        Dim EmailDestinatario As String

        Arquivo = New System.IO.FileInfo("TESTE.TXT")

        lNomeArquivoCompactado = Conectar.Drive & "\Dados_SGP.Rar"

        PegaNomeDosArquivosXmlNoHD()

        'Monta corpo do e-mail
        str.Append("Segue no arquivo enviado em anexo (" & lNomeArquivoCompactado & ") as seguintes informações:")
        str.Append(Chr(10))
        str.Append(Chr(10))
        For IndiceI = 0 To lNomeArquivo.Length - 1

            If lNomeArquivo(IndiceI) = "" Then Exit For

            str.Append("Dados da(o) ")
            ' Each name is sliced from its end, assuming the MontaNomeArquivoXML shape: in
            ' Mapa_Resumo_03_dd_mm_yyyy_a_dd_mm_yyyy.XML the tail from the underscore after the
            ' table name is 31 characters, so the first Length-31 characters give Mapa_Resumo,
            ' Length-30 starts 03, Length-27 the first date and Length-14 the second.
            str.Append(lNomeArquivo(IndiceI).ToCharArray(0, lNomeArquivo(IndiceI).Length - 31))
            str.Append(" Empresa ")
            str.Append(lNomeArquivo(IndiceI).ToCharArray(lNomeArquivo(IndiceI).Length - 30, 2))
            str.Append(" De: ")
            ' Underscores turn back into slashes before slicing; the swap keeps the length, so the
            ' offsets still hold. The offsets fit only a two-digit company code and ten-character
            ' dates.
            str.Append(lNomeArquivo(IndiceI).Replace("_", "/").ToCharArray(lNomeArquivo(IndiceI).Length - 27, 10))
            str.Append(" a ")
            str.Append(lNomeArquivo(IndiceI).Replace("_", "/").ToCharArray(lNomeArquivo(IndiceI).Length - 14, 10))
            str.Append(Chr(10))

        Next IndiceI


        'Se o Arquivo já existir; deleta
        If gArqTxt.FileExists(lNomeArquivoCompactado) Then
            gArqTxt.DeleteFile(lNomeArquivoCompactado, True)
        End If

        'Executa comando para compactar os arquivos gerados e espera o término da execução
        CmdShell = Shell("C:\Arquivos de programas\WinRar\WinRar.exe A " & Chr(34) & lNomeArquivoCompactado & Chr(34) & " " & _
                                        Chr(34) & Conectar.Drive & "\Vb5\Sgp\Data\*.xml" & Chr(34) & " " & _
                                        Chr(34) & Conectar.Drive & "\Vb5\Sgp\Data\*.xsd" & Chr(34), AppWinStyle.NormalFocus, True, _
                                        -1)

        'Cria mensagem e envia e-mail com os arquivos gerados
        EmailDoRemetente = ReadINI("Email", "Email do Remetente", gSgpIni)

        ' Sender and recipient come from the INI file named by gSgpIni, not from the form.
        EmailDestinatario = ReadINI("Email", "Email do Destinatario", gSgpIni)

        If EnviaEmail( _
            EmailDoRemetente, _
            EmailDestinatario, "Envio de Dados do SGP (Sistema Gerenciador de Posto)", _
            str.ToString, lNomeArquivoCompactado) Then

            MessageBox.Show("Dados enviado com sucesso!", "Dados Enviado", MessageBoxButtons.OK, MessageBoxIcon.Information)

            'Deleta arquivos gerados para envio
            For IndiceEnvio = 0 To lNomeArquivo.Length - 1

                If lNomeArquivo(IndiceEnvio) = "" Then Exit For

                Arquivo = New System.IO.FileInfo(Conectar.Drive & Conectar.Diretorio & lNomeArquivo(IndiceEnvio))
                Arquivo.Delete()

                ' The schema partner is found by swapping the last three characters (XML) for XSD,
                ' mirroring how MontaNomeArquivoXML derives both names.
                Arquivo = New System.IO.FileInfo(Conectar.Drive & Conectar.Diretorio & _
                                        New String(lNomeArquivo(IndiceEnvio).ToCharArray(0, lNomeArquivo(IndiceEnvio).Length - 3)) & "XSD")
                Arquivo.Delete()

            Next IndiceEnvio
        Else
            ' On failure the files stay on disk; the next run's DeletaArquivosXmlDoHD offers to
            ' remove them.
            MessageBox.Show("Dados nã foi enviado!", "Erro de Envio", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        btnSair.Focus()

    End Sub

    ''' <summary>
    ''' Records the exit audit entry; called from the Closed handler.
    ''' </summary>
    Private Sub Finaliza()

        GravaAuditoria(1, Me.Name, 11, "")    'Funções Gerais do Sistema / Saída

    End Sub

    ''' <summary>
    ''' Loads one exported file pair back from disk and inserts its rows through gConnectionString,
    ''' after offering to delete rows already stored for the company and period. The table name is
    ''' first adjusted so the file name matches the export side: LMC mode adds _LMC to four tables
    ''' and pit mode turns Movimento_Bomba into Movimento_Bomba_Cupom.
    ''' </summary>
    Private Function GravaDados(ByVal pEmpresa As Integer, _
                                ByVal pNomeTabela As String, _
                                ByVal pDataInicial As String, _
                                ByVal pDataFinal As String) As String

        Dim sbSQLInsert As New System.Text.StringBuilder
        Dim sbSQLInsertValues As New System.Text.StringBuilder
        Dim sbSQLVerifica As New System.Text.StringBuilder
        Dim sbSQLDelete As New System.Text.StringBuilder
        Dim sbSQL As New System.Text.StringBuilder
        Dim dtsDados As New DataSet
        Dim dtDados As DataTable
        Dim lIndice As Integer
        Dim lIndiceColumns As Integer
        Dim lIndiceDados As Integer
        Dim lRetorno As String
        Dim NomeCampo As String
        Dim ii As Integer

        If rbtDadosLMC.Checked = True Then      'Fiz isso porque como os nomes nas duas bases são os mesmos, tem que trocar de nome para exportar do lmc.

            If pNomeTabela = "Entrada_Combustivel" Or _
                pNomeTabela = "MedicaoCombustivel" Or _
                pNomeTabela = "Movimento_Afericao" Or _
                pNomeTabela = "Movimento_Bomba" _
                Then pNomeTabela = pNomeTabela & "_LMC"

        End If

        'Pega somente as vendas do Escritorio; atribuindo a string "_Cupom" ao parametro
        If rbtDadosPista.Checked Then
            Select Case pNomeTabela
                Case "Movimento_Bomba"
                    pNomeTabela = pNomeTabela & "_Cupom"
            End Select
        End If

        MontaNomeArquivoXML(pEmpresa, pNomeTabela, pDataInicial, pDataFinal)

        Try
            ' The schema is read before the data so column types come from the XSD; those types
            ' decide how PreparaDados writes each value. A missing or unreadable file shows a
            ' warning and ends the function.
            dtsDados.ReadXmlSchema(lNomeArquivoXSD)
            dtsDados.ReadXml(lNomeArquivoXML)
        Catch
            MessageBox.Show("Erro ao processar a tabela " & pNomeTabela, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            dtsDados.Dispose()
            Exit Function
        End Try

        dtDados = dtsDados.Tables(0)

        'Importa dados caso existam linhas para importar
        If dtDados.Rows.Count > 0 Then

            sbSQLInsert.Append("INSERT INTO ")       'Prepara comando Insert
            sbSQLInsert.Append(dtDados.TableName)
            sbSQLInsert.Append(" ( ")                'Prepara campos para Insersão de dados

            'Monta parte do Insert com os nomes das colunas
            For lIndiceColumns = 0 To dtDados.Columns.Count - 1
                If lIndiceColumns > 0 Then
                    sbSQLInsert.Append(", ")
                End If
                ' A column name with a space is bracketed; the brackets are rebuilt from the
                ' original name each time, so several spaces still give one pair, e.g. Data da
                ' Entrada becomes [Data da Entrada].
                NomeCampo = dtDados.Columns(lIndiceColumns).ColumnName
                For ii = 0 To NomeCampo.Length - 1
                    If NomeCampo(ii) = " " Then
                        NomeCampo = "[" & dtDados.Columns(lIndiceColumns).ColumnName & "]"
                    End If
                Next ii
                sbSQLInsert.Append(NomeCampo)
            Next lIndiceColumns

            sbSQLInsert.Append(" ) VALUES ( ")       'Prepara comando para Insert de Dados

            conn = New OleDb.OleDbConnection(gConnectionString)
            conn.Open()

            'Deleta dados; caso existam, no período especificado para importação
            If dtDados.Rows.Count > 0 Then

                ' The count and delete filter pNomeTabela on Empresa and a column named Data,
                ' while the INSERT uses the table name stored in the file.
                sbSQLVerifica.Append("SELECT COUNT(1) FROM ")
                sbSQLVerifica.Append(pNomeTabela)
                sbSQLVerifica.Append(" WHERE Empresa = ")
                sbSQLVerifica.Append(pEmpresa)
                sbSQLVerifica.Append(" AND Data >= ")
                sbSQLVerifica.Append(preparaData(CType(pDataInicial, Date)))
                sbSQLVerifica.Append(" AND Data <= ")
                sbSQLVerifica.Append(preparaData(CType(pDataFinal, Date)))

                cmd = New OleDb.OleDbCommand(sbSQLVerifica.ToString, conn)

                lIndice = CType(cmd.ExecuteScalar, Integer)

                If lIndice > 0 Then

                    ' Declining keeps the existing rows, and the inserts still run.
                    If MessageBox.Show( _
                    "A tabela " & pNomeTabela & Chr(10) & _
                    "Existe(m) " & CStr(lIndice) & " registro(s) existente no período informado." & Chr(10) & _
                    "Deseja excluílos?", _
                    "Exclusão de Registros!", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                        sbSQLDelete.Append("DELETE FROM ")
                        sbSQLDelete.Append(pNomeTabela)
                        sbSQLDelete.Append(" WHERE Empresa = ")
                        sbSQLDelete.Append(pEmpresa)
                        sbSQLDelete.Append(" AND Data >= ")
                        sbSQLDelete.Append(preparaData(CType(pDataInicial, Date)))
                        sbSQLDelete.Append(" AND Data <= ")
                        sbSQLDelete.Append(preparaData(CType(pDataFinal, Date)))

                        cmd = New OleDb.OleDbCommand(sbSQLDelete.ToString, conn)

                        ' A delete that affects no rows is reported but does not stop the inserts.
                        If cmd.ExecuteNonQuery = 0 Then
                            MessageBox.Show("Erro ao excluir registro", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                    End If

                End If

            End If

            For lIndiceDados = 0 To dtDados.Rows.Count - 1

                ' The values part is cleared for each row, while the column part in sbSQLInsert is
                ' built once and reused for every INSERT.
                sbSQLInsertValues.Remove(0, sbSQLInsertValues.Length)

                For lIndiceColumns = 0 To dtDados.Columns.Count - 1

                    If lIndiceColumns > 0 Then      'Coloca vírgula para separar
                        sbSQLInsertValues.Append(", ")
                    End If

                    'PreparaDados
                    sbSQLInsertValues.Append( _
                        PreparaDados( _
                        dtDados.Rows(lIndiceDados).Item(lIndiceColumns), _
                        dtDados.Columns(lIndiceColumns).DataType.ToString) _
                        )

                Next lIndiceColumns
                sbSQLInsertValues.Append(" )")

                sbSQL.Remove(0, sbSQL.Length)
                sbSQL.Append(sbSQLInsert.ToString)
                sbSQL.Append(sbSQLInsertValues.ToString)

                ' A failed insert is reported with its SQL text and the loop moves on to the next
                ' row.
                Try
                    cmd = New OleDb.OleDbCommand(sbSQL.ToString, conn)

                    If cmd.ExecuteNonQuery = 0 Then
                        MessageBox.Show("Registro não foi incluído.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                Catch
                    MessageBox.Show(Err.Description & Chr(10) & sbSQL.ToString, "GravaDados: Erro ao incluir registro.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Next lIndiceDados

            ' cmd and conn are released only on this path; when the file had no rows no connection
            ' was opened.
            cmd.Dispose()
            conn.Close()
            conn.Dispose()

        End If

        dtDados.Dispose()
        dtsDados.Dispose()

    End Function

    ''' <summary>
    ''' Sets the Envia cell (column 0) of every row, backing the mark-all and clear-all buttons.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)

        Dim i As Short

        If lQtdGrid > 0 Then
            For i = 0 To lQtdGrid - 1
                dtgDados.Item(i, 0) = pMarca
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Builds the shared names as table_company_start_a_end with slashes turned into underscores:
    ''' table Mapa_Resumo, company 3 and dates dd/mm/yyyy give
    ''' Mapa_Resumo_03_dd_mm_yyyy_a_dd_mm_yyyy.XSD, then the same name ending in XML. It stores both
    ''' in fields and returns the XML name.
    ''' </summary>
    Private Function MontaNomeArquivoXML(ByVal pEmpresa As Integer, _
                                         ByVal pNomeTabela As String, _
                                         ByVal pDataInicial As String, _
                                         ByVal pDataFinal As String) As String

        Dim str As New System.Text.StringBuilder

        str.Append(pNomeTabela)
        str.Append("_")
        ' Format pads the company to at least two digits (3 becomes 03), which EnviarDados relies
        ' on when slicing names.
        str.Append(Format(pEmpresa, "00").ToString)
        str.Append("_")
        str.Append(pDataInicial)
        str.Append("_a_")
        str.Append(pDataFinal)
        str.Append(".XSD")
        str.Replace("/", "_")
        lNomeArquivoXSD = str.ToString
        str.Replace("XSD", "XML")
        lNomeArquivoXML = str.ToString
        Return str.ToString

    End Function

    ''' <summary>
    ''' Builds the export query: rows whose date column lies between the two dates inclusive, and of
    ''' the given company when the table has a company column. For Movimento_Cheque, field Data de
    ''' Emissao and company 3 it gives SELECT * FROM Movimento_Cheque WHERE [Data de Emissao] &gt;=
    ''' ... AND [Data de Emissao] &lt;= ... AND Empresa = 3; the brackets let names with spaces
    ''' work.
    ''' </summary>
    Private Function MontaSbSQL(ByVal pEmpresa As Integer, _
                                ByVal pNomeTabela As String, _
                                ByVal pDataInicial As Date, _
                                ByVal pDataFinal As Date, _
                                ByVal pExisteCampoEmpresa As Boolean, _
                                ByVal pNomeCampoData As String) _
                                As String

        Dim str As New System.Text.StringBuilder

        str.Append("SELECT * FROM ")
        str.Append(pNomeTabela)

        str.Append(" WHERE [")
        str.Append(pNomeCampoData)
        str.Append("] >= ")
        str.Append(preparaData(pDataInicial))
        str.Append(" AND [")
        str.Append(pNomeCampoData)
        str.Append("] <= ")
        str.Append(preparaData(pDataFinal))

        If pExisteCampoEmpresa = True Then
            str.Append(" AND Empresa = ")
            str.Append(pEmpresa)
        End If

        Return str.ToString

    End Function

    ''' <summary>
    ''' Fills lNomeArquivo from index 0 with the XML files of the data directory, stripping the
    ''' directory prefix so only the file name remains; slots past the last file keep whatever they
    ''' held.
    ''' </summary>
    Private Sub PegaNomeDosArquivosXmlNoHD()

        Dim ArquivosXml() As String
        Dim IndiceI As Integer
        Dim QtdArquivos As Integer = -1

        ArquivosXml = System.IO.Directory.GetFiles(Conectar.Drive & Conectar.Diretorio, "*.XML")

        For IndiceI = 0 To ArquivosXml.Length - 1
            QtdArquivos = QtdArquivos + 1
            lNomeArquivo(QtdArquivos) = ArquivosXml(IndiceI).Replace(CStr(Conectar.Drive & Conectar.Diretorio), "")
        Next IndiceI

    End Sub

    ''' <summary>
    ''' Turns one value into SQL literal text by its .NET type name: integers unchanged, strings
    ''' quoted with inner quotes doubled (d'agua becomes 'd''agua'), dates as month/day/year inside
    ''' # for Access or quotes for SQL Server. Decimals are built through the function name; types
    ''' not listed return Nothing.
    ''' </summary>
    Private Function PreparaDados(ByVal xDados As String, ByVal xTipo As String) As String

        'Foi feito este procedimento porque não se conseguiu recuperar o tipo de campo da entrada de Dados.

        If xTipo = "System.Int16" Or xTipo = "System.Int32" Then      'Inteiro
            Return xDados

        ElseIf xTipo = "System.String" Then
            Return "'" & Replace(xDados, "'", "''") & "'"

        ElseIf xTipo = "System.DateTime" Then

            If bdAccess Then
                Return "#" & VB6.Format(CType(xDados, Date), "mm/dd/yyyy") & "#"
            ElseIf bdSqlServer Then
                Return "'" & VB6.Format(CType(xDados, Date), "mm/dd/yyyy") & "'"
            End If

        ElseIf xTipo = "System.Decimal" Then

            'trabalhar com as vírgulas, não globalização
            If bdAccess Then

                ' Ten integer digits and two decimals fix the separator, whatever the regional
                ' setting writes, at character 11 (12 after a minus sign), where it is replaced by
                ' a point: 12,5 formats as 0000000012,50 and becomes 0000000012.50.
                PreparaDados = VB6.Format(CType(xDados, Decimal), "0000000000.00").ToString

                If Mid(PreparaDados, 1, 1) = "-" Then
                    Mid(PreparaDados, 12, 1) = "."
                Else
                    Mid(PreparaDados, 11, 1) = "."
                End If

            ElseIf bdSqlServer Then

                ' The negative section has one zero fewer, so with the minus sign the separator
                ' still lands at character 11: -3,5 gives -000000003,5000 and then
                ' -000000003.5000.
                PreparaDados = VB6.Format(CType(xDados, Decimal), "0000000000.0000;-000000000.0000").ToString

                Mid(PreparaDados, 11, 1) = "."

            End If

        ElseIf xTipo = "System.Boolean" Then

            ' Booleans pass through as the text of the value.
            If bdAccess Then
                Return xDados
            ElseIf bdSqlServer Then
                Return xDados
            End If
        End If

    End Function

    ''' <summary>
    ''' Offers to clear old files, then for each ticked row writes an audit entry and exports that
    ''' row's table with its own dates, reading the hidden columns 4 to 6 for table name, company
    ''' flag and date column. The company passed is always gEmpresa.
    ''' </summary>
    Private Sub ProcessamentoEnvio()

        Dim i As Short

        DeletaArquivosXmlDoHD()

        If lQtdGrid > 0 Then

            For i = 0 To lQtdGrid - 1

                If dtgDados.Item(i, 0) = True Then

                    'INSERE AUDITORIA
                    GravaAuditoria(1, Me.Name, 26, "Enviado p/e-mail:" & _
                                dtgDados.Item(i, 1) & " " & _
                                fMascaraData(dtgDados.Item(i, 2)) & " a " & _
                                fMascaraData(dtgDados.Item(i, 3)))

                    ' Grid cells reach Date and Boolean parameters by implicit conversion; from
                    ' the OK button, ValidaCamposGrid has already checked the dates of ticked
                    ' rows.
                    ProcessamentoTabela(gEmpresa, dtgDados.Item(i, 4), dtgDados.Item(i, 2), dtgDados.Item(i, 3), dtgDados.Item(i, 5), dtgDados.Item(i, 6))

                End If

            Next i

        End If

    End Sub

    ''' <summary>
    ''' Header dates are checked before the grid; the grid check is skipped when the header fails.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        ValidaCampos = False

        ' Valida Datas do cabecalho
        If Not ValidaDatas() Then
            ValidaCampos = False
            Exit Function
        End If

        If Not ValidaCamposGrid() Then
            dtgDados.Focus()
            ValidaCampos = False
            Exit Function
        End If

        ValidaCampos = True

    End Function

    ''' <summary>
    ''' Checks only ticked rows, stopping at the first bad one with a message. The result becomes
    ''' True only after a ticked row passes, so with no row ticked it returns False without a
    ''' message and ValidaCampos just focuses the grid.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean

        Dim lIndice As Short

        ValidaCamposGrid = False

        For lIndice = 0 To lQtdGrid - 1

            If dtgDados.Item(lIndice, 0) = True Then

                If Not IsDate(dtgDados.Item(lIndice, 2)) Then
                    MessageBox.Show("Informe uma data inicial válida para " & dtgDados.Item(lIndice, 1), "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ValidaCamposGrid = False
                    Exit Function
                End If

                If Not IsDate(dtgDados.Item(lIndice, 3)) Then
                    MessageBox.Show("Informe uma data final válida para " & dtgDados.Item(lIndice, 1), "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ValidaCamposGrid = False
                    Exit Function
                End If

                If CType(dtgDados.Item(lIndice, 2), Date) > CType(dtgDados.Item(lIndice, 3), Date) Then
                    MessageBox.Show("A data final para " & dtgDados.Item(lIndice, 1) & " deve ser maior ou igual a " & dtgDados.Item(lIndice, 2) & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ValidaCamposGrid = False
                    Exit Function
                End If

                ValidaCamposGrid = True

            End If

        Next lIndice

    End Function

    ''' <summary>
    ''' Both header dates must parse and the start must not be after the end; equal dates pass.
    ''' Focus goes to the field to correct.
    ''' </summary>
    Private Function ValidaDatas() As Boolean

        ValidaDatas = False

        ' Valida Data Inicial
        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If

        ' Valida Data Final
        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        If CType(txtDataInicial.Text, Date) > CType(txtDataFinal.Text, Date) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        ValidaDatas = True

    End Function

    ''' <summary>
    ''' Rebuilds the grid from scratch: a new DataSet, the seven columns, then one row per data kind
    ''' with display text, both table names, company flag and date column. Every row starts ticked
    ''' except NFe (XML).
    ''' </summary>
    Private Sub AtualizaGridInclusao()

        Dim dtDados As New DataTable

        ' Zeroed first so the grid loops do nothing if building fails.
        lQtdGrid = 0

        ' The new DataTable has no name; adding it to the DataSet names it Table1, which must
        ' match this MappingName and the DataMember set below.
        CriaColunasGrid("Table1")

        Try

            'Inicializa os conjuntos de Dados
            dsDadosGrid = New DataSet
            dsDadosGrid.Tables.Add(dtDados)

            dsDadosGrid.Tables(0).Columns.Add("Envia", GetType(Boolean))
            dsDadosGrid.Tables(0).Columns.Add("Dados", GetType(String))
            dsDadosGrid.Tables(0).Columns.Add("DataInicial", GetType(Date))
            dsDadosGrid.Tables(0).Columns.Add("DataFinal", GetType(Date))
            dsDadosGrid.Tables(0).Columns.Add("NomeTabela", GetType(String))
            dsDadosGrid.Tables(0).Columns.Add("ExisteCampoEmpresa", GetType(Boolean))
            dsDadosGrid.Tables(0).Columns.Add("NomeCampoData", GetType(String))

            AdicionaLinhaDeDadosGrid(True, "Abertura de Caixa", lDataInicial, lDataFinal, "AberturaCaixa", "AberturaCaixa", True, "Data da Abertura")
            AdicionaLinhaDeDadosGrid(True, "Acerto de Vendas do ECF", lDataInicial, lDataFinal, "AcertoVendaECF", "AcertoVendaECF", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Aferição de Combustível", lDataInicial, lDataFinal, "Movimento_Afericao", "Movimento_Afericao_LMC", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Caixa de Pista", lDataInicial, lDataFinal, "MovimentoCaixaPista", "MovimentoCaixaPista", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Cartão de Crédito", lDataInicial, lDataFinal, "Movimento_Cartao_Credito", "Movimento_Cartao_Credito", True, "Data de Emissao")
            AdicionaLinhaDeDadosGrid(True, "Cheque Pré-Datado", lDataInicial, lDataFinal, "Movimento_Cheque", "Movimento_Cheque", True, "Data de Emissao")
            AdicionaLinhaDeDadosGrid(True, "Cupom Fiscal", lDataInicial, lDataFinal, "Movimento_Cupom_Fiscal", "Movimento_Cupom_Fiscal", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Despesa de Caixa", lDataInicial, lDataFinal, "Movimento_Despesa_Caixa", "Movimento_Despesa_Caixa", True, "Data do Movimento")
            ' These rows are skipped for one configured account, compared with the name read at
            ' load.
            If lNomeConta <> "conta.restrita@provedor.example" Then
                AdicionaLinhaDeDadosGrid(True, "Entrada de Combustível", lDataInicial, lDataFinal, "Entrada_Combustivel", "Entrada_Combustivel_LMC", True, "Data")
            End If
            AdicionaLinhaDeDadosGrid(True, "Falta de Caixa", lDataInicial, lDataFinal, "Movimento_Falta_Caixa", "Movimento_Falta_Caixa", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Ítens de Cupom Fiscal", lDataInicial, lDataFinal, "Movimento_Cupom_Fiscal_Item", "Movimento_Cupom_Fiscal_Item", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Mapa Resumo", lDataInicial, lDataFinal, "Mapa_Resumo", "Mapa_Resumo", True, "Data")
            ' Fuel measurement starts one day later than the other rows; AlteraDataGrid keeps this
            ' offset when the header dates change.
            AdicionaLinhaDeDadosGrid(True, "Medição de Combustível", lDataInicial.AddDays(1), lDataFinal.AddDays(1), "MedicaoCombustivel", "MedicaoCombustivelLMC", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Nota de Abastecimento", lDataInicial, lDataFinal, "Movimento_Nota_Abastecimento", "Movimento_Nota_Abastecimento", True, "Data do Abastecimento")
            If lNomeConta <> "conta.restrita@provedor.example" Then
                AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Entrada (Cab.)", lDataInicial, lDataFinal, "EntradaProdutoCabecalho", "EntradaProdutoCabecalho", True, "Data da Entrada")
                AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Entrada (Ítem)", lDataInicial, lDataFinal, "Entrada_Produto", "Entrada_Produto", True, "Data da Entrada")
            End If
            AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Saída (Cab.)", lDataInicial, lDataFinal, "MovimentoNotaFiscalSaidaCabecalho", "MovimentoNotaFiscalSaidaCabecalho", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Saída (Ítem)", lDataInicial, lDataFinal, "MovimentoNotaFiscalSaidaItem", "MovimentoNotaFiscalSaidaItem", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "NFe (Situacao)", lDataInicial, lDataFinal, "MovimentoNFe", "MovimentoNFe", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "NFe (Cupom)", lDataInicial, lDataFinal, "MovimentoNFeCupom", "MovimentoNFeCupom", True, "Data da NF")
            AdicionaLinhaDeDadosGrid(True, "NFe (Cancelada)", lDataInicial, lDataFinal, "MovimentoNFeSaidaCancelada", "MovimentoNFeSaidaCancelada", True, "Data do Cancelamento")
            AdicionaLinhaDeDadosGrid(True, "NFe (Inutilizada)", lDataInicial, lDataFinal, "MovimentoNFeSaidaInutilizada", "MovimentoNFeSaidaInutilizada", True, "Data da Inutilizacao")
            AdicionaLinhaDeDadosGrid(False, "NFe (XML)", lDataInicial, lDataFinal, "MovimentoNFeXml", "MovimentoNFeXml", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Venda de Combustível do Escritório", lDataInicial, lDataFinal, "Movimento_Bomba", "Movimento_Bomba", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Venda de Combustível (Mecânico)", lDataInicial, lDataFinal, "Movimento_Bomba_Mec", "Movimento_Bomba_Mec", True, "Data")
            ' In pit mode this row exports the _Cupom table and in LMC mode the _LMC table, both
            ' reaching the same data class in ProcessamentoTabela.
            AdicionaLinhaDeDadosGrid(True, "Venda de Combustível da Pista", lDataInicial, lDataFinal, "Movimento_Bomba_Cupom", "Movimento_Bomba_LMC", True, "Data")
            AdicionaLinhaDeDadosGrid(True, "Venda de Produtos", lDataInicial, lDataFinal, "Movimento_Lubrificante", "Movimento_Lubrificante", True, "Data")

            With Me.dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = dsDadosGrid
                .DataMember = "Table1"
                ' Armazena a quantidade de linhas do grid
                lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
            End With

        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Exports one table: picks the data class by name, builds file names and query, asks the
    ''' object for a DataSet and writes data and schema files. Dates are passed through
    ''' ToShortDateString, so file names follow the regional short date format. Like patterns let
    ''' the _LMC and _Cupom variants reach one class, and there NomeTabela is set so the object uses
    ''' the exact variant. Any exception shows a generic message and the next row continues.
    ''' </summary>
    Private Sub ProcessamentoTabela(ByVal pEmpresa As Integer, _
                                    ByVal pNomeTabela As String, _
                                    ByVal pDataInicial As Date, _
                                    ByVal pDataFinal As Date, _
                                    ByVal pExisteCampoEmpresa As Boolean, _
                                    ByVal pNomeCampoData As String)

        Dim ds As New DataSet

        ' Cadastros
        Try

            'Instancia objeto conforme a tabela a ser importada / exportada
            If pNomeTabela = "AberturaCaixa" Then
                TabelaGenerica = New CadastroDLL.cAberturaCaixa
            ElseIf pNomeTabela Like "*AcertoVendaECF*" Then
                TabelaGenerica = New CadastroDLL.cAcertoVendaECF
            ElseIf pNomeTabela Like "*Movimento_Afericao*" Then
                TabelaGenerica = New CadastroDLL.cMovimentoAfericao
                TabelaGenerica.NomeTabela = pNomeTabela
            ElseIf pNomeTabela Like "*Entrada_Combustivel*" Then
                TabelaGenerica = New CadastroDLL.cEntradaCombustivel
                TabelaGenerica.NomeTabela = pNomeTabela
            ElseIf pNomeTabela Like "Movimento_Falta_Caixa" Then
                ' The Like test for this branch has no wildcards, so it matches only the exact
                ' name.
                TabelaGenerica = New CadastroDLL.cMovimentoFaltaCaixa
            ElseIf pNomeTabela = "Mapa_Resumo" Then
                TabelaGenerica = New CadastroDLL.cMovimentoMapaResumo
            ElseIf pNomeTabela Like "*Movimento_Bomba*" Then
                TabelaGenerica = New CadastroDLL.cMovimentoBomba
                TabelaGenerica.NomeTabela = pNomeTabela
            ElseIf pNomeTabela = "Movimento_Cartao_Credito" Then
                TabelaGenerica = New CadastroDLL.cMovimentoCartaoCredito
            ElseIf pNomeTabela = "Movimento_Cheque" Then
                TabelaGenerica = New CadastroDLL.cMovimentoCheque
            ElseIf pNomeTabela = "Movimento_Despesa_Caixa" Then
                TabelaGenerica = New CadastroDLL.cMovimentoDespesaCaixa
            ElseIf pNomeTabela = "Movimento_Nota_Abastecimento" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNotaAbastecimento
            ElseIf pNomeTabela Like "*MedicaoCombustivel*" Then
                TabelaGenerica = New CadastroDLL.cMedicaoCombustivel
                TabelaGenerica.NomeTabela = pNomeTabela
            ElseIf pNomeTabela = "MovimentoCaixaPista" Then
                TabelaGenerica = New CadastroDLL.cMovimentoCaixaPista
            ElseIf pNomeTabela = "Movimento_Cupom_Fiscal" Then
                TabelaGenerica = New CadastroDLL.cMovimentoCupomFiscal
            ElseIf pNomeTabela = "Movimento_Cupom_Fiscal_Item" Then
                TabelaGenerica = New CadastroDLL.cMovimentoCupomFiscalItem
            ElseIf pNomeTabela = "Movimento_Lubrificante" Then
                TabelaGenerica = New CadastroDLL.cMovimentoLubrificante
            ElseIf pNomeTabela = "EntradaProdutoCabecalho" Then
                TabelaGenerica = New CadastroDLL.cEntradaProdutoCabecalho
            ElseIf pNomeTabela = "Entrada_Produto" Then
                TabelaGenerica = New CadastroDLL.cEntradaProduto
            ElseIf pNomeTabela = "MovimentoNotaFiscalSaidaCabecalho" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNotaFiscalSaidaCabecalho
            ElseIf pNomeTabela = "MovimentoNotaFiscalSaidaItem" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNotaFiscalSaidaItem
            ElseIf pNomeTabela = "MovimentoNFe" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNFe
            ElseIf pNomeTabela = "MovimentoNFeCupom" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNFeCupom
            ElseIf pNomeTabela = "MovimentoNFeSaidaCancelada" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNFeSaidaCancelada
            ElseIf pNomeTabela = "MovimentoNFeSaidaInutilizada" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNFeSaidaInutilizada
            ElseIf pNomeTabela = "MovimentoNFeXml" Then
                TabelaGenerica = New CadastroDLL.cMovimentoNFeXml
            Else

                MessageBox.Show("Tabela: " & pNomeTabela, "Tabela não reconhecida", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

            'Monta o nome do arquivo que será criado conforme a tabela a ser exportada
            MontaNomeArquivoXML(pEmpresa, pNomeTabela, pDataInicial.ToShortDateString, pDataFinal.ToShortDateString)

            'Monta o comando Sql para carregar o objeto com os dados dela(e) 
            lSQL = MontaSbSQL(pEmpresa, pNomeTabela, pDataInicial, pDataFinal, pExisteCampoEmpresa, pNomeCampoData)

            ' Retorna o dataset com os dados da consulta para exportação em Xml
            ds = TabelaGenerica.MontaDS(lSQL)

            ' Exporta dados para a pasta Data que está dentro da pasta do sistema
            ds.WriteXml(lNomeArquivoXML)
            ' Data and schema are written as a pair with the same base name, which GravaDados and
            ' EnviarDados both expect.
            ds.WriteXmlSchema(lNomeArquivoXSD)

            ds.Dispose()

        Catch ex As Exception

            MessageBox.Show("Erro na rotina: ProcessamentoTabela", "Erro Desconhecido", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so switching the radio pair either way
    ''' rebuilds the rows.
    ''' </summary>
    Private Sub rbtDadosLMC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtDadosLMC.CheckedChanged
        ' The rows take the tables of the data chosen, with the header's dates.
        AtualizaGridInclusao()
        AlteraDataGrid()
    End Sub

    ''' <summary>
    ''' Order matters: ProcessamentoEnvio writes the files that EnviarDados lists, archives and
    ''' mails; nothing runs if validation fails.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If ValidaCampos() Then
            GravaAuditoria(1, Me.Name, 10, "Pedido para Processar e-mail.")
            ProcessamentoEnvio()
            EnviarDados()
            btnSair.Focus()
        End If

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Close()
    End Sub

    ''' <summary>
    ''' Shows the date unmasked for typing and selects its first four characters.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter

        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves focus to the final date; the key code then goes through ValidaInteiro, and a
    ''' code of 0 afterwards swallows the key.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress

        Dim iKeyAscii As Short

        iKeyAscii = Asc(e.KeyChar)

        If iKeyAscii = 13 Then
            ' Converte tecla pressionada em Enter para TAB
            iKeyAscii = 0
            txtDataFinal.Focus()
        End If

        ValidaInteiro(iKeyAscii)

        If iKeyAscii = 0 Then e.Handled = True : Exit Sub

    End Sub

    ''' <summary>
    ''' Leaving the initial date only re-masks it; the grid takes the header dates when the final
    ''' date is left.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter

        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4

    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress

        Dim iKeyAscii As Short

        iKeyAscii = Asc(e.KeyChar)

        If iKeyAscii = 13 Then
            ' Converte tecla pressionada em Enter para TAB
            iKeyAscii = 0
            btnOk.Focus()
        End If

        ValidaInteiro(iKeyAscii)

        If iKeyAscii = 0 Then e.Handled = True : Exit Sub

    End Sub

    ''' <summary>
    ''' Re-masks, then copies the header dates into the rows only when both dates are valid and in
    ''' order.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
        If ValidaDatas() Then
            AlteraDataGrid()
        End If
    End Sub

    Private Sub EnviaDadosEmail_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Shortcuts act through the buttons, so F3 runs the same validation as OK; the form gets keys
    ''' while a child control has focus only when its KeyPreview is set.
    ''' </summary>
    Private Sub EnviaDadosEmail_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F3 : btnOk.PerformClick()
            Case Keys.Escape : btnSair.PerformClick()
            Case Keys.F2 : btnSair.PerformClick()
        End Select
    End Sub

End Class
