' Copies date-ranged rows from chosen tables of the main database, reached through connSGP, into a
' separate SQL Server archive database. On load, the form lists the main database's tables that
' have more than 50000 rows, with their row counts, in a grid with two tick boxes per table: one
' to copy it and one to preview its rows. OK validates the dates and the archive name, then finds
' or creates the archive database. For each ticked table it builds the date filter, recreates the
' table and its indexes in the archive from OLE DB schema data, and inserts the filtered rows one
' by one. Finally it compares the archived count with the number of rows read. The steps pass
' state through fields (lNomeTabela, lCondicao, lStringInsert, lQtdCampoTabela), so the per-table
' order in LoopGridTabela must be kept.
Imports OleDb

Public Class ArquivaBancoDados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last SELECT built. AtualizaGridDados leaves the date-filtered query here for MontaGridDados
    ''' to run, and AtualizaGridTabela reuses it for its own queries.
    ''' </summary>
    Private lSQL As String
    ''' <summary>
    ''' Date-range WHERE clause for the current table, built by AtualizaGridDados.
    ''' GravaRetistroNaTabela and VerificaQtdRegistrosGravados append it unchanged, so reading,
    ''' copying and counting all cover the same rows.
    ''' </summary>
    Private lCondicao As String
    ''' <summary>
    ''' Table being processed. LoopGridTabela sets it from the grid before calling every step that
    ''' builds SQL from it.
    ''' </summary>
    Private lNomeTabela As String
    ''' <summary>
    ''' Number of rows in the table grid, used as the loop bound when reading or ticking grid rows.
    ''' It stays 0 if the grid could not be filled.
    ''' </summary>
    Private lQtdGridTabela As Short
    ''' <summary>
    ''' Column count found by CriaTabelaNoBanco; GravaRetistroNaTabela writes exactly this many
    ''' values per INSERT.
    ''' </summary>
    Private lQtdCampoTabela As Short
    Dim conn As OleDb.OleDbConnection
    Dim cmd As OleDb.OleDbCommand
    ''' <summary>
    ''' Column layout of the table grid. Its column order is what the grid's Item(row, column) reads
    ''' depend on.
    ''' </summary>
    Private lTableStyle As DataGridTableStyle
    Private dsDadosGridTabela As New DataSet
    ''' <summary>
    ''' INSERT text up to and including ' VALUES ( ', with the column list in schema order. It is
    ''' built by CriaTabelaNoBanco and completed per row by GravaRetistroNaTabela.
    ''' </summary>
    Private lStringInsert As String
    ''' <summary>
    ''' This total and lQtdTabelaBanco are summed only over the tables actually listed in the grid.
    ''' </summary>
    Private lQtdRegistroBanco As Integer
    Private lQtdTabelaBanco As Short
    ''' <summary>
    ''' Server connection. ExisteBancoDadosArquivo opens it without a catalog; btnOk_Click then
    ''' replaces it with one on the archive database for the table checks, DDL, inserts and the
    ''' final count.
    ''' </summary>
    Dim lConnNova As OleDb.OleDbConnection


    Dim Grupo As New CadastroDLL.cGrupo

    ''' <summary>
    ''' Writes the closing audit entry through Finaliza, the counterpart of the entry written at
    ''' load.
    ''' </summary>
    Private Sub ArquivaBancoDados_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' The table grid is filled once, here. The default archive name starts with the prefix that
    ''' ExisteBancoDadosArquivo searches for.
    ''' </summary>
    Private Sub ArquivaBancoDados_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")
        txtNomeBancoArquivo.Text = "sgp_data_arquivo"
        AtualizaGridTabela()
    End Sub

    ''' <summary>
    ''' Builds the date filter and SELECT for lNomeTabela. When pMostraDados is True, it also shows
    ''' the matching rows in the data grid.
    ''' </summary>
    Private Sub AtualizaGridDados(ByVal pMostraDados As Boolean)
        Dim lCampoData As String

        Try
            ' Tables whose date column is not called Data get their own column name here,
            ' bracketed when it contains spaces. Every other table is filtered on a column named
            ' Data.
            If lNomeTabela = "AberturaCaixa" Then
                lCampoData = "[Data da Abertura]"
            ElseIf lNomeTabela = "Baixa_Pagar" Then
                lCampoData = "Data_Emissao"
            ElseIf lNomeTabela = "Movimento_Despesa_Caixa" Then
                lCampoData = "[Data do Movimento]"
            ElseIf lNomeTabela = "Movimento_Cheque" Then
                lCampoData = "[Data de Emissao]"
            ElseIf lNomeTabela = "Movimento_Nota_Abastecimento" Then
                lCampoData = "[Data do Abastecimento]"
            ElseIf lNomeTabela = "Movimento_Nota_Abastecimento" Then
                lCampoData = "[Data do Abastecimento]"
            Else
                lCampoData = "Data"
            End If
            ' Both limits are inclusive. For Baixa_Pagar the clause becomes ' WHERE Data_Emissao
            ' >= x AND Data_Emissao <= y', where x and y are what preparaData returns. CDate
            ' throws on non-date text, which lands in the Catch.
            lCondicao = " WHERE " & lCampoData & " >= " & preparaData(CDate(txtDataInicial.Text))
            lCondicao &= " AND " & lCampoData & " <= " & preparaData(CDate(txtDataFinal.Text))
            lSQL = "SELECT *"
            lSQL &= " FROM " & lNomeTabela
            lSQL &= lCondicao
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If pMostraDados = True Then
                MontaGridDados()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lists the main database's large tables and their row counts in the table grid, then reports
    ''' how many tables and rows it listed.
    ''' </summary>
    Private Sub AtualizaGridTabela()
        Dim bRow, aRow As DataRow
        Dim bSet As New DataSet()
        Dim aSet As New DataSet()
        Dim dt As DataTable
        Dim dv As New DataView
        dt = New DataTable
        Dim i As Short

        Dim lQtdRegistros As String
        Dim lTabela As DataTable



        lQtdGridTabela = 0

        ' The style maps 'Table1'. That is the name a DataSet gives its first table added without
        ' a name, and it is also the DataMember set below.
        CriaColunasGridTabela("Table1")


        ' Codigo = 0 is used only for the result's column names and types. Converte and
        ' MostraDados take the type of Produto.Inativo, NomeTabela that of Produto.Nome, and
        ' QuantidadeRegistro that of Produto.Codigo.
        lSQL = "SELECT Produto.Inativo AS Converte, Produto.Nome AS NomeTabela, "
        lSQL &= "Produto.Codigo AS QuantidadeRegistro, Produto.Inativo AS MostraDados"
        lSQL &= "  FROM Produto"
        lSQL &= " WHERE Codigo = " & 0

        Try
            bSet = Grupo.MontaDS(lSQL)

            ' Only the columns are copied into the grid's own table; none of the query's rows are.
            dsDadosGridTabela.Tables.Add(dt)
            For i = 0 To bSet.Tables(0).Columns.Count - 1
                dsDadosGridTabela.Tables(0).Columns.Add(bSet.Tables(0).Columns(i).ColumnName, bSet.Tables(0).Columns(i).DataType)
            Next

            lTabela = bSet.Tables(0)
            connSGP.Open()
            ' The restriction array limits the OLE DB Tables schema to entries whose type is
            ' TABLE, so views and system tables are left out.
            Dim myTable As DataTable = connSGP.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                New [Object]() {Nothing, Nothing, Nothing, "TABLE"})
            For Each bRow In myTable.Rows
                aRow = dsDadosGridTabela.Tables(0).NewRow()
                aRow("Converte") = False
                aRow("NomeTabela") = bRow("TABLE_NAME")
                lSQL = "SELECT COUNT(1) AS QTD"
                lSQL &= "  FROM " & bRow("TABLE_NAME")

                ' The count comes back as text and is converted with CLng.
                lQtdRegistros = Conectar.MontaDsComApenas1Retorno(lSQL, 1200)
                aRow("QuantidadeRegistro") = CLng(lQtdRegistros)
                ' Tables over 3000 rows start with Mostra Dados cleared, so copying them does not
                ' also load their rows into the data grid. The box can still be ticked by hand.
                If aRow("QuantidadeRegistro") > 3000 Then
                    aRow("MostraDados") = False
                Else
                    aRow("MostraDados") = True
                End If
                ' Only tables with more than 50000 rows are added, and only they count toward the
                ' totals. Example: tables of 40000 and 120000 rows list just the second, giving
                ' totals of 1 table and 120000 rows.
                If aRow("QuantidadeRegistro") > 50000 Then
                    dsDadosGridTabela.Tables(0).Rows.Add(aRow)
                    dsDadosGridTabela.AcceptChanges()
                    lQtdTabelaBanco += 1
                    lQtdRegistroBanco += CLng(lQtdRegistros)
                End If
            Next
            connSGP.Close()

            With dtgTabela

                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = dsDadosGridTabela
                .DataMember = "Table1"
                ' Set only after binding succeeds. After an error it stays 0, so the grid loops do
                ' nothing.
                lQtdGridTabela = dsDadosGridTabela.Tables(0).Rows.Count
            End With
        Catch
            MessageBox.Show(ErrorToString, "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Placed in Finally, so the totals appear even after an error, counting the tables
            ' added before it.
            MessageBox.Show("Banco de Dados com " & FormatNumber(lQtdTabelaBanco, 0) & " tabelas." & vbCrLf & _
                            "Total de registros no banco: " & FormatNumber(lQtdRegistroBanco, 0) & ".", _
                            "Informações do Banco de Dados!", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid style with four columns in a fixed order: tick box Converte (0), table name
    ''' (1), row count (2) and tick box MostraDados (3). LoopGridTabela and MarcaDesmarcaGrid
    ''' address cells by these positions, so reordering the columns here changes what those methods
    ''' read.
    ''' </summary>
    Private Sub CriaColunasGridTabela(ByVal pNomeTabela As String)
        Dim TextCol As DataGridTextBoxColumn
        Dim BoolCol As DataGridBoolColumn

        lTableStyle = New System.Windows.Forms.DataGridTableStyle()
        lTableStyle.MappingName = pNomeTabela

        BoolCol = New DataGridBoolColumn

        With BoolCol
            .MappingName = "Converte"
            .HeaderText = "Converte"
            .Width = 55
            .NullText = ""
            .ReadOnly = False
            ' The null state of the box stores the same value as unticked.
            .NullValue = .FalseValue
        End With

        lTableStyle.GridColumnStyles.Add(BoolCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "NomeTabela"
            .HeaderText = "Nome da Tabela"
            .Width = 300
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            ' Name and count are read-only; only the two tick boxes can be edited.
            .ReadOnly = True
        End With

        lTableStyle.GridColumnStyles.Add(TextCol)

        TextCol = New DataGridTextBoxColumn
        With TextCol
            .MappingName = "QuantidadeRegistro"
            .HeaderText = "Registros"
            .Width = 100
            .NullText = ""
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(TextCol)

        BoolCol = New DataGridBoolColumn
        With BoolCol
            .MappingName = "MostraDados"
            .HeaderText = "Mostra Dados"
            .Width = 80
            .NullText = ""
            .ReadOnly = False
            .NullValue = .FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(BoolCol)

    End Sub

#Region "MontaGrid"
    Private Sub MontaGridDados()
        'Procedimento que preenche o grid de dados da tabela com as informacoes contidas no DataSet
        Try

            ' lNomeTabela is given to MontaDS and also used as DataMember, so the grid binds to
            ' the table that call fills.
            dtgDados.DataSource = Conectar.MontaDS(lSQL, lNomeTabela)
            dtgDados.DataMember = lNomeTabela
        Catch
            MessageBox.Show(ErrorToString, "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Checks run in order: start date, end date, start not after end, then a non-empty archive
    ''' name. The first failing check shows its message, focuses its box and returns False. The
    ''' function returns True only when all checks pass, and equal dates are accepted.
    ''' </summary>
    Public Function ValidaCampos() As Boolean
        ValidaCampos = False
        If IsDate(txtDataInicial.Text) = False Then
            MessageBox.Show("Informe uma data inicial válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf IsDate(txtDataFinal.Text) = False Then
            MessageBox.Show("Informe uma data final válida!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf txtNomeBancoArquivo.Text = "" Then
            MessageBox.Show("Informe o nome do banco de dados de arquivo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeBancoArquivo.Focus()
        Else
            ValidaCampos = True
        End If
    End Function


    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' The archive database must exist before a connection can name it as catalog. connSGP must be
    ''' open because CriaTabelaNoBanco reads the source schema from it. lConnNova must be open
    ''' because the table checks, DDL and inserts go through it.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() = True Then
            If ExisteBancoDadosArquivo() Then
                ' Same server and credentials as in ExisteBancoDadosArquivo, now with the archive
                ' database as catalog.
                lConnNova = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1" & _
                ";DATA SOURCE=" & gNomeBancoDados & _
                ";INITIAL CATALOG=" & txtNomeBancoArquivo.Text & _
                ";USER ID=sa" & _
                ";PASSWORD=" & gSenhaBD & _
                ";")
                lConnNova.Open()
                connSGP.Open()
                LoopGridTabela()
                lConnNova.Close()
                lConnNova.Dispose()
                connSGP.Close()
            Else
                MessageBox.Show("Não foi possível arquivar dados no Banco de dados de Arquivo=" & txtNomeBancoArquivo.Text, "Banco Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the archive database named in the text box exists or is created here.
    ''' Returns False when the server can't be reached or creation fails; the error is shown in both
    ''' cases.
    ''' </summary>
    Private Function ExisteBancoDadosArquivo() As Boolean
        Dim bSet As New DataView
        ExisteBancoDadosArquivo = False

        'Verificando Conexão

        Try
            ' No initial catalog, because the archive database may not exist yet; this connection
            ' only has to reach the server.
            lConnNova = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1" & _
                ";DATA SOURCE=" & gNomeBancoDados & _
            ";INITIAL CATALOG=;USER ID=sa" & _
                ";PASSWORD=" & gSenhaBD & _
                ";")
            lConnNova.Open()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Erro ao Conectar com o SBD.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

        Try
            If lConnNova.State = ConnectionState.Open Then
                Dim lSQL As String
                ' Lists databases whose names start with sgp_data_arquivo, then compares exact
                ' names in the loop. A name outside that prefix is never matched and goes on to
                ' CREATE DATABASE.
                lSQL = "SELECT Name FROM master.dbo.sysdatabases WHERE name Like " & preparaTexto("sgp_data_arquivo%")

                ' This list is read through Grupo. The open lConnNova is used only for CREATE
                ' DATABASE.
                bSet = Grupo.MontaDS(lSQL).Tables(0).DefaultView

                Dim i As Short

                For i = 0 To bSet.Count - 1
                    If bSet(i)("Name") = txtNomeBancoArquivo.Text Then
                        ExisteBancoDadosArquivo = True
                        Exit For
                    End If
                Next

                bSet.Dispose()

                If Not ExisteBancoDadosArquivo Then
                    ' Doubling ] inside the brackets and ' inside the literal keeps the typed name
                    ' a single identifier and a single string. Example: ab]c becomes [ab]]c] and
                    ' o'x becomes o''x.
                    Dim lNomeBanco As String = "[" & Replace(txtNomeBancoArquivo.Text, "]", "]]") & "]"
                    Dim lNomeArquivo As String = Replace(txtNomeBancoArquivo.Text, "'", "''")
                    lSQL = "CREATE DATABASE " & lNomeBanco & " "
                    lSQL &= "ON ("
                    lSQL &= "  NAME = " & lNomeBanco & ", "
                    ' Data and log files go in a fixed folder and are named after the database,
                    ' e.g. sgp_data_arquivo.mdf and sgp_data_arquivo.ldf.
                    lSQL &= "  FILENAME = 'C:\Bradeza.Net\Sgp\dataMSSQL$SGP_DATA\Data\" & lNomeArquivo & ".mdf',"
                    ' Data file starts at 2MB and grows in 2MB steps; the log grows from 1MB in
                    ' 1MB steps. Neither has a cap, so large tables fit.
                    lSQL &= "  SIZE = 2MB,"
                    lSQL &= "  MAXSIZE = UNLIMITED,"
                    lSQL &= "  FILEGROWTH = 2MB)"
                    lSQL &= "LOG ON("
                    ' The log's logical name is fixed; only its physical file name follows the
                    ' database name.
                    lSQL &= "  NAME = MyDB_log,"
                    lSQL &= "  FILENAME = 'C:\Bradeza.Net\Sgp\dataMSSQL$SGP_DATA\Data\" & lNomeArquivo & ".ldf',"
                    lSQL &= "  SIZE = 1MB,"
                    lSQL &= "  MAXSIZE = UNLIMITED,"
                    lSQL &= "  FILEGROWTH = 1MB)"
                    Dim lCmd As New OleDbCommand(lSQL, lConnNova)
                    lCmd.ExecuteNonQuery()
                    ExisteBancoDadosArquivo = True
                End If
                lConnNova.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Erro ao criar o banco: " & txtNomeBancoArquivo.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            lConnNova.Close()
        End Try
        Exit Function

    End Function

    ''' <summary>
    ''' Recreates lNomeTabela's structure in the archive. It reads the table's columns and indexes
    ''' from connSGP's OLE DB schema, writes one batch of CREATE TABLE and CREATE INDEX statements,
    ''' and runs that batch on lConnNova. Along the way it sets lStringInsert and lQtdCampoTabela
    ''' for GravaRetistroNaTabela. It returns True only when the batch ran; a table with no schema
    ''' columns returns False and runs nothing.
    ''' </summary>
    Private Function CriaTabelaNoBanco() As Boolean
        Dim bRow As DataRow
        Dim bTable As DataTable

        Dim lStr As String

        lStr = ""
        CriaTabelaNoBanco = False
        ' The table name goes into both statements without brackets; column names are bracketed.
        lStringInsert = "INSERT INTO " & lNomeTabela & " ( "

        Dim lSql As String
        lSql = "CREATE TABLE dbo." & lNomeTabela & " ("

        lQtdCampoTabela = 0

        bTable = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, _
                        New Object() {Nothing, Nothing, lNomeTabela, Nothing})

        If bTable.Rows.Count > 0 Then
            For Each bRow In bTable.Rows
                lQtdCampoTabela += 1
                ' A row whose bRow(6) is 1 is treated as the first column and gets no leading
                ' comma in either statement, while every later row is preceded by one. This relies
                ' on the schema rows arriving in column order.
                If bRow(6) = 1 Then
                    lSql &= vbCrLf
                    lStringInsert &= "[" & bRow("COLUMN_NAME") & "]"
                Else
                    lSql &= "," & vbCrLf
                    lStringInsert &= ", [" & bRow("COLUMN_NAME") & "]"
                End If

                lSql &= "   [" & bRow("COLUMN_NAME") & "]"

                ' DATA_TYPE is the OLE DB type code, and each listed code maps to one SQL Server
                ' type. Example: a non-nullable code-3 column Codigo listed first adds the line '
                ' [Codigo] INT NOT NULL'.
                If bRow("DATA_TYPE") = 2 Then
                    lSql &= " SMALLINT "
                ElseIf bRow("DATA_TYPE") = 3 Then
                    lSql &= " INT "
                ElseIf bRow("DATA_TYPE") = 4 Then
                    lSql &= " REAL "
                ElseIf bRow("DATA_TYPE") = 5 Then
                    lSql &= " FLOAT "
                ElseIf bRow("DATA_TYPE") = 6 Then
                    lSql &= " MONEY "
                ElseIf bRow("DATA_TYPE") = 11 Then
                    lSql &= " BIT "
                ElseIf bRow("DATA_TYPE") = 17 Then
                    lSql &= " TINYINT "
                ElseIf bRow("DATA_TYPE") = 20 Then
                    lSql &= " BigInt "
                ElseIf bRow("DATA_TYPE") = 72 Then
                    lSql &= " UNIQUEIDENTIFIER "
                ElseIf bRow("DATA_TYPE") = 128 Then
                    lSql &= " IMAGE "
                ElseIf bRow("DATA_TYPE") = 129 Then
                    ' A maximum length reported as Integer.MaxValue is treated as unbounded and
                    ' becomes TEXT. Any other length is kept, so 60 gives VARCHAR(60).
                    If bRow("CHARACTER_MAXIMUM_LENGTH") = Integer.MaxValue Then
                        lSql &= " TEXT "
                    Else
                        lSql &= " VARCHAR(" & bRow("CHARACTER_MAXIMUM_LENGTH") & ") "
                    End If
                ElseIf bRow("DATA_TYPE") = 130 Then
                    If bRow("CHARACTER_MAXIMUM_LENGTH") = Integer.MaxValue Then
                        lSql &= " TEXT "
                    Else
                        lSql &= " NVARCHAR(" & bRow("CHARACTER_MAXIMUM_LENGTH") & ") "
                    End If
                ElseIf bRow("DATA_TYPE") = 131 Then
                    ' Precision and scale are copied as given, so 15 and 2 give DECIMAL(15, 2).
                    lSql &= " DECIMAL(" & bRow("NUMERIC_PRECISION") & ", " & bRow("NUMERIC_SCALE") & ") "
                ElseIf bRow("DATA_TYPE") = 135 Then
                    lSql &= " DATETIME "
                Else
                    ' An unlisted code only shows a message; the column is still written, without
                    ' a type.
                    MessageBox.Show("Tipo de Dados Nao Identificado=" & bRow("DATA_TYPE") & vbCrLf & _
                                    "Do campo=" & bRow("COLUMN_NAME"))
                End If
                ' Every type string ends with a space, so NULL or NOT NULL can be appended
                ' directly.
                If bRow("IS_NULLABLE") = True Then
                    lSql &= "NULL"
                Else
                    lSql &= "NOT NULL"
                End If
            Next
            ' lStringInsert now reads like 'INSERT INTO T ( [A], [B] ) VALUES ( ', ready for one
            ' row's values.
            lStringInsert &= " ) VALUES ( "

            lSql &= vbCrLf
            lSql &= "   )" & vbCrLf
            lSql &= ";" & vbCrLf

            'Criação de Indices
            bTable = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, _
                New Object() {Nothing, Nothing, Nothing, Nothing, lNomeTabela})

            ' In the index rows, bRow(5) is the index name, bRow(16) the column's position in the
            ' index and bRow(17) the column name, as TestaLeituraSchema labels them. Position 1
            ' closes the previous index's column list and opens a new CREATE INDEX; any other
            ' position adds a comma before the next column.
            If bTable.Rows.Count > 0 Then
                For Each bRow In bTable.Rows
                    ' Example: PK_T flagged unique and clustered over A and B, then IX_T over C,
                    ' gives 'CREATE UNIQUE CLUSTERED INDEX PK_T ON T ( [A], [B] );' followed by
                    ' 'CREATE NONCLUSTERED INDEX IX_T ON T ( [C] );', with line breaks between the
                    ' parts.
                    If bRow(16) = 1 Then
                        If lStr <> bRow(5) Then
                            If lStr <> "" Then
                                lSql &= vbCrLf & "      )" & vbCrLf
                                lSql &= ";" & vbCrLf
                            End If
                            lStr = bRow(5)
                        End If
                        lSql &= "CREATE "
                        If bRow("UNIQUE") = True Then
                            lSql &= "UNIQUE "
                        End If
                        If bRow("CLUSTERED") = True Then
                            lSql &= "CLUSTERED INDEX "
                        Else
                            lSql &= "NONCLUSTERED INDEX "
                        End If
                        lSql &= bRow(5) & " ON " & lNomeTabela & vbCrLf
                        lSql += "      (" & vbCrLf
                    Else
                        lSql += "," & vbCrLf
                    End If
                    lSql += "      [" & bRow(17) & "]"
                Next
                ' Closes the last index, which has no following index to close it.
                lSql += vbCrLf & "      )" & vbCrLf
                lSql += ";" & vbCrLf
            End If
            ' Table and indexes run as one command. On failure the whole SQL is shown and the
            ' function returns False, so LoopGridTabela copies no rows.
            Try
                cmd = New OleDbCommand(lSql, lConnNova)
                cmd.ExecuteNonQuery()
                CriaTabelaNoBanco = True
            Catch ex As Exception
                MessageBox.Show("Erro ao criar tabela:" & vbCrLf & lSql, _
                        "Comando nao Executado!", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
            End Try
        End If
        bTable.Dispose()
    End Function

    ''' <summary>
    ''' Looks for lNomeTabela in the archive by asking lConnNova's schema for its columns; any
    ''' column row means the table exists.
    ''' </summary>
    Private Function ExisteTabelaNoBanco() As Boolean
        Dim bTable As DataTable
        ExisteTabelaNoBanco = False

        bTable = lConnNova.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, _
                            New Object() {Nothing, Nothing, lNomeTabela, Nothing})
        If bTable.Rows.Count > 0 Then
            ExisteTabelaNoBanco = True
        End If
        bTable.Dispose()

    End Function

    ''' <summary>
    ''' For each grid row with Converte ticked, this sets lNomeTabela and decides whether to build
    ''' the table in the archive. It then builds the date filter, previewing rows when Mostra Dados
    ''' is ticked, and copies the rows.
    ''' </summary>
    Private Sub LoopGridTabela()
        Dim i As Short
        Dim lExisteTabela As Boolean = False
        Dim lCriaTabela As Boolean
        Dim lCmdStr As String



        For i = 0 To lQtdGridTabela - 1

            ' Columns 0 and 1 are the Converte box and the table name, as laid out by
            ' CriaColunasGridTabela.
            If dtgTabela.Item(i, 0) = True Then
                lNomeTabela = dtgTabela.Item(i, 1)
                lblNomeTabela.Text = lNomeTabela
                lCriaTabela = False
                lExisteTabela = False

                ' There are three outcomes. A missing table is created and filled. An existing
                ' table is dropped, recreated and filled when the user answers Yes. When the user
                ' answers No, or the drop fails, lExisteTabela stays False and the table is
                ' skipped.
                If ExisteTabelaNoBanco() = True Then
                    If MessageBox.Show("A tabela: " & lNomeTabela & _
                                    " existeDeseja recria-la novamente?", _
                                    "Recriar Tabela Tabela!", MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, _
                                    MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                        lCriaTabela = True
                        Try
                            lCmdStr = "DROP TABLE " & lNomeTabela
                            cmd = New OleDbCommand(lCmdStr, lConnNova)
                            cmd.ExecuteNonQuery()
                            lExisteTabela = True
                        Catch ex As Exception
                            MessageBox.Show("Erro ao excluir tabela:" & vbCrLf & lCmdStr, _
                                "Comando nao Executado!", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                        End Try
                    End If
                Else
                    lCriaTabela = True
                    lExisteTabela = True
                End If
                ' Must run before the copy, because it sets lCondicao, which the copy and the
                ' count check read. Column 3 is the Mostra Dados box.
                AtualizaGridDados(dtgTabela.Item(i, 3))
                'Executa Comando
                If lExisteTabela Then
                    If lCriaTabela Then
                        ' Rows are written only after the CREATE batch succeeded, because the copy
                        ' uses the lStringInsert and lQtdCampoTabela set there.
                        If CriaTabelaNoBanco() Then
                            GravaRetistroNaTabela()
                        End If
                    Else
                        GravaRetistroNaTabela()
                    End If
                End If
            End If
        Next
        ' Shown once, after all ticked tables, whatever their individual results.
        MessageBox.Show("Término da conversão das tabelas selecionadas.", "Conversão Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Copies the rows of lNomeTabela that match lCondicao into the archive, one INSERT per row,
    ''' then checks the count. The return value is reset for each row, so it reflects only the last
    ''' row; with no rows it stays False.
    ''' </summary>
    Private Function GravaRetistroNaTabela() As Boolean
        Dim lDs As New DataSet
        Dim bView As New DataView
        Dim i As Integer
        Dim j As Short

        Dim bTable As DataTable

        Dim lStringCmd As String
        GravaRetistroNaTabela = False
        Try
            lDs = Grupo.MontaDS("SELECT * FROM " & lNomeTabela & lCondicao)
            bView = lDs.Tables(0).DefaultView
            ' One row is fetched only for its column types, which PreparaDadosGenerico receives by
            ' position j to format each value.
            bTable = Grupo.MontaDS("SELECT TOP 1 * FROM " & lNomeTabela).Tables(0)
            For i = 0 To bView.Count - 1
                GravaRetistroNaTabela = False
                lStringCmd = lStringInsert
                ' Values are taken by position, so the SELECT * column order must match the schema
                ' order used for lStringInsert. Example: with two columns the statement becomes
                ' 'INSERT INTO T ( [A], [B] ) VALUES ( a, b )', where a and b are
                ' PreparaDadosGenerico's text.
                For j = 0 To lQtdCampoTabela - 1
                    If j > 0 Then
                        lStringCmd &= ", "
                    End If
                    lStringCmd &= PreparaDadosGenerico(bView(i)(j), _
                            bTable.Columns(j).DataType.ToString)
                Next
                lStringCmd &= " )"
                cmd = New OleDbCommand(lStringCmd, lConnNova)
                ' A row that inserts nothing is logged and reported, and the loop moves on to the
                ' next row.
                If (cmd.ExecuteNonQuery > 0) Then
                    GravaRetistroNaTabela = True
                Else
                    CriaLogConvBanco("Não foi possível gravar registro na tabela:" & lNomeTabela, "Erro de Integridade", lStringCmd)
                    MessageBox.Show("Não foi possível gravar registro na tabela:" & lNomeTabela & _
                                    vbCrLf & "String: " & lStringCmd, "Registro nao Gravado!", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Next

            ' Runs after every row has been tried, passing the number of rows read.
            VerificaQtdRegistrosGravados(bView.Count)
        Catch ex As Exception
            ' Any exception stops this table's copy: the remaining rows are not written and the
            ' count check is skipped.
            CriaLogConvBanco("Erro ao gravar registro na tabela:" & lNomeTabela, Err.Description, lStringCmd)
            MessageBox.Show("Erro ao gravar registro na tabela:" & lNomeTabela & _
                            vbCrLf & "String: " & lStringCmd, "Registro nao Gravado!", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        ' recebe sender, evento
        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4
    End Sub

    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        ' recebe sender, evento
        Dim iKey As Short

        iKey = Asc(e.KeyChar)

        ' se for "enter", passa o foco adiante
        If iKey = 13 Then
            ' Zeroing the key makes the code below swallow it after focus moves to OK.
            iKey = 0
            btnOk.Focus()
        End If
        ' se algum caracter não numérico (e não se for "backspace), 
        '   anula o evento e sai da sub
        ValidaInteiro(iKey)
        If iKey = 0 Then
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        ' Restores the mask when focus leaves; ValidaCampos later reads this masked text.
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub

    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        ' recebe sender, evento
        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4
    End Sub

    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        ' recebe sender, evento
        Dim iKey As Short

        iKey = Asc(e.KeyChar)

        ' se for "enter", passa o foco adiante
        If iKey = 13 Then
            ' Enter moves on to the end date and is then swallowed.
            iKey = 0
            txtDataFinal.Focus()
        End If
        ' se algum caracter não numérico (e não se for "backspace), 
        '   anula o evento e sai da sub
        ValidaInteiro(iKey)
        If iKey = 0 Then
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub

    ''' <summary>
    ''' Counts archive rows matching lCondicao. Rows are copied only into a table just created, so
    ''' the count holds only the rows copied.
    ''' </summary>
    Private Sub VerificaQtdRegistrosGravados(ByVal pQuantidadeRegistro As Integer)
        Dim lMyAdp As OleDb.OleDbDataAdapter
        Dim lDs As New DataSet
        Dim lSQL As String
        Dim lQuantidade As Integer


        ' Counts on the archive connection with the same filter used for reading, so equal numbers
        ' mean every row read arrived.
        lSQL = "SELECT COUNT(1) AS Quantidade FROM " & lNomeTabela & lCondicao
        lQuantidade = 0

        Try
            lMyAdp = New OleDb.OleDbDataAdapter(lSQL, lConnNova)
            lMyAdp.Fill(lDs, lNomeTabela)
        Catch
            MessageBox.Show(Err.Description, "Erro: MontaDS", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
        ' A count of 0 leaves lQuantidade at 0. Example: 120 rows read and 118 counted shows both
        ' numbers in the consistency message.
        If lDs.Tables(0).DefaultView(0)("Quantidade") > 0 Then
            lQuantidade = lDs.Tables(0).DefaultView(0)("Quantidade")
        End If
        If lQuantidade = pQuantidadeRegistro Then
            If MessageBox.Show("Deseja realmente excluir os dados convertidos?", "Exclusão de Dados!", MessageBoxButtons.OK, MessageBoxIcon.Question) = DialogResult.Yes Then
            End If
        Else
            MessageBox.Show("Erro de consistência no arquivamento dos dados." & vbCrLf & _
                             "Registro a Arquivar = " & pQuantidadeRegistro.ToString & vbCrLf & _
                             "Registro arquivados = " & lQuantidade.ToString, "Erro de Consistência!", _
                             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        lDs.Dispose()
        lMyAdp.Dispose()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        ' Closing raises Closed, which writes the closing audit entry.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows one message box per row: the main database's table names, the columns of
    ''' MovimentoFinanceiro, and the index rows of Sub_Grupo. The index rows are labelled with
    ''' positions 2, 5, 16 and 17 of the schema row, the same positions CriaTabelaNoBanco reads.
    ''' </summary>
    Private Sub TestaLeituraSchema()
        connSGP.Open()
        Dim bRow As DataRow
        Dim bTable As DataTable
        bTable = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, _
                        New Object() {Nothing, Nothing, Nothing, "TABLE"})

        For Each bRow In bTable.Rows
            MessageBox.Show(bRow("TABLE_NAME"))
        Next

        bTable = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, _
                        New Object() {Nothing, Nothing, "MovimentoFinanceiro", Nothing})

        For Each bRow In bTable.Rows
            MessageBox.Show("Nome do Campo: " & bRow("COLUMN_NAME") & vbCrLf & _
                            "Tipo do Campo: " & bRow("DATA_TYPE") & vbCrLf & _
                            "Tamanho do Campo: " & bRow("CHARACTER_MAXIMUM_LENGTH") & vbCrLf & _
                            "Aceita Nulo: " & bRow("IS_NULLABLE"))
        Next

        bTable = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, _
                        New Object() {Nothing, Nothing, Nothing, Nothing, "Sub_Grupo"})

        For Each bRow In bTable.Rows
            MessageBox.Show("Nome da Tabela: " & bRow(2) & vbCrLf & _
                            "Nome do Indice: " & bRow(5) & vbCrLf & _
                            "Nome do Campo: " & bRow(17) & vbCrLf & _
                            "Ordem do Campo no Indice: " & bRow(16) & vbCrLf & _
                            "Indice Unico: " & bRow(7) & vbCrLf & _
                            "PRIMARY_KEY: " & bRow("PRIMARY_KEY") & vbCrLf & _
                            "CLUSTERED: " & bRow("CLUSTERED") & vbCrLf & _
                            "UNIQUE: " & bRow("UNIQUE"))
        Next

        connSGP.Close()
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    ''' <summary>
    ''' Sets the Converte box (column 0) of every listed table, and does nothing while the grid is
    ''' empty.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim i As Short
        If lQtdGridTabela > 0 Then
            For i = 0 To lQtdGridTabela - 1
                dtgTabela.Item(i, 0) = pMarca
            Next
        End If
    End Sub
End Class
