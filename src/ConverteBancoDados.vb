''' <summary>
''' Copies selected tables from a source SQL Server database to a destination one, over two OleDb
''' connections built from the values typed on the form. Connecting opens the source, then the
''' destination, and lists every base table of the source with its row count in dtgTabela. btnOk is
''' enabled only after both connections succeed. btnOk opens a fresh destination connection, and
''' LoopGridTabela walks the checked rows: for each it sets lNomeTabela, may drop an existing table,
''' builds the filter through AtualizaGridDados, generates the CREATE TABLE/INDEX script and INSERT
''' prefix in CriaTabelaNoBanco, then copies rows in GravaRetistroNaTabela. These steps pass data
''' through form fields (lNomeTabela, lCondicao, lSQL, lStringInsert, lQtdCampoTabela), so that
''' order of calls has to be kept. Opening and closing the form are written to the audit log.
''' </summary>
Public Class ConverteBancoDados

    ''' <summary>
    ''' lSQL is shared by several methods. AtualizaGridDados writes the data query that
    ''' MontaGridDados reads, and AtualizaGridTabela and VerificaExisteBancoDestino overwrite it
    ''' with their own queries. lCondicao holds the WHERE clause taken from txtCondicao and is also
    ''' applied when rows are copied. lNomeTabela is the table being processed, set by
    ''' LoopGridTabela and read by the schema, create and copy steps.
    ''' </summary>
    Dim lSQL, lCondicao, lNomeTabela As String
    ''' <summary>
    ''' lQtdGridTabela is the row count of the table grid and bounds the loops in LoopGridTabela and
    ''' MarcaDesmarcaGrid. lQtdCampoTabela is the column count found by CriaTabelaNoBanco, which
    ''' GravaRetistroNaTabela uses to read values by position.
    ''' </summary>
    Dim lQtdGridTabela, lQtdCampoTabela As Short
    Dim conn As OleDb.OleDbConnection
    Dim cmd As OleDb.OleDbCommand
    ''' <summary>
    ''' Built by CriaColunasGridTabela and attached to dtgTabela in AtualizaGridTabela; its column
    ''' order fixes the indexes read through dtgTabela.Item.
    ''' </summary>
    Dim lTableStyle As DataGridTableStyle
    Dim dsDadosGridTabela As New DataSet
    ''' <summary>
    ''' Holds "INSERT INTO [table] ( [col], ... ) VALUES ( ", built by CriaTabelaNoBanco from the
    ''' source columns. GravaRetistroNaTabela appends each row's values to it, so it must be rebuilt
    ''' for the current table before its rows are copied.
    ''' </summary>
    Dim lStringInsert As String
    ''' <summary>
    ''' Running totals that AtualizaGridTabela resets and fills, then shows in its summary message.
    ''' </summary>
    Dim lQtdRegistroBanco As Integer
    Dim lQtdTabelaBanco As Short
    ''Toda conexão tem o objetivo de permitir acesso aos dados
    Dim lConnOrigem, lConnDestino As OleDb.OleDbConnection
    Dim Grupo As CadastroDLL.cGrupo = New CadastroDLL.cGrupo


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


#Region "Form"
    ''' <summary>
    ''' Pre-fills both connection panels from the open application connection connSGP and gSenhaBD,
    ''' so source and destination start on the same server. The destination database gets the suffix
    ''' _novo, e.g. Loja becomes Loja_novo.
    ''' </summary>
    Private Sub ConverteBancoDados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
        ' Records entry into this routine in the audit log; Finaliza records the matching exit
        ' when the form closes.
        GravaAuditoria(ModoMenu.ROTINA_SISTEMA, Me.Name, ModoAuditoria.INCLUIR, "")
        txtServidorOrigem.Text = connSGP.DataSource
        txtUsuarioOrigem.Text = "sa"
        txtSenhaOrigem.Text = gSenhaBD
        txtBancoOrigem.Text = connSGP.Database
        txtServidorDestino.Text = connSGP.DataSource
        txtUsuarioDestino.Text = "sa"
        txtSenhaDestino.Text = gSenhaBD
        txtBancoDestino.Text = connSGP.Database & "_novo"
        btnOk.Enabled = False 'So libera após conectar com o BD de Destino
    End Sub

    ''' <summary>
    ''' Writes the exit audit entry through Finaliza once the form has closed.
    ''' </summary>
    Private Sub ConverteBancoDados_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

#End Region

#Region "Classes e Recordsets"
#End Region

#Region "Rotinas"
    ''' <summary>
    ''' Builds in lSQL a query selecting every column of lNomeTabela, adding txtCondicao as a WHERE
    ''' clause when it is not blank. For example, table Clientes with condition Ativo = 1 gives
    ''' SELECT * FROM [Clientes] WHERE Ativo = 1. The lCondicao set here is also the filter
    ''' GravaRetistroNaTabela uses, so this must run before rows are copied.
    ''' </summary>
    Private Sub AtualizaGridDados(ByVal pMostraDados As Boolean)
        Try
            If txtCondicao.Text.Trim <> "" Then
                lCondicao = " WHERE " & txtCondicao.Text
            Else
                lCondicao = ""
            End If

            lSQL = "SELECT *"
            lSQL = lSQL & " FROM [" & lNomeTabela & "]"
            lSQL = lSQL & lCondicao

        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Placed in Finally so dtgDados is loaded when pMostraDados is True, even if building
            ' the query raised.
            If pMostraDados = True Then
                MontaGridDados()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Fills dtgTabela with one row per base table of the source database. Converte starts checked,
    ''' QuantidadeRegistro comes from a COUNT query, and MostraDados is checked only for tables with
    ''' at most 3000 rows. It also totals tables and rows for the summary message and sets
    ''' lQtdGridTabela, which later loops use as the row bound. Requires lConnOrigem to be open.
    ''' </summary>
    Private Sub AtualizaGridTabela()
        Dim dsAtualiza As New DataSet
        Dim dtTabela As DataTable
        Dim dv As New DataView
        Dim dr As DataRow
        dtTabela = New DataTable
        Dim drNew As DataRow
        lQtdGridTabela = 0
        lQtdRegistroBanco = 0
        lQtdTabelaBanco = 0
        ' The style's MappingName must equal the DataTable name. An unnamed table added to a
        ' DataSet is named Table1, which is also the DataMember set below.
        CriaColunasGridTabela("Table1")
        Dim lDtTabelaSchema As DataTable
        Dim lQtdReg As String
        Try

            ' Clearing the collection first leaves the new table as the only one, so it is named
            ' Table1 again on every reconnect.
            dsDadosGridTabela.Tables.Clear()
            dsDadosGridTabela.Tables.Add(dtTabela)
            dsDadosGridTabela.Tables(0).Columns.Add("Converte", GetType(Boolean))
            dsDadosGridTabela.Tables(0).Columns.Add("NomeTabela", GetType(String))
            dsDadosGridTabela.Tables(0).Columns.Add("QuantidadeRegistro", GetType(Integer))
            dsDadosGridTabela.Tables(0).Columns.Add("MostraDados", GetType(Boolean))


            '------------------------------------------------------
            'Pega todas as TABELAS do banco filtrando apenas: "TABLE"
            dsDadosGridTabela.Clear()
            ' The restriction array filters on TABLE_TYPE = TABLE, which leaves out views and
            ' system tables.
            lDtTabelaSchema = lConnOrigem.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dr In lDtTabelaSchema.Rows

                drNew = dsDadosGridTabela.Tables(0).NewRow()
                drNew.Item("Converte") = True
                drNew.Item("NomeTabela") = dr("TABLE_NAME")

                lSQL = "SELECT COUNT(1) AS QTD"
                lSQL = lSQL & "  FROM [" & dr("TABLE_NAME") & "]"
                ' The count runs with a 1200-second command timeout to allow for large tables. The
                ' scalar comes back as text and is converted with CLng.
                lQtdReg = MontaDsOrigemComApenas1Retorno(lSQL, 1200)
                drNew.Item("QuantidadeRegistro") = CLng(lQtdReg)
                lQtdRegistroBanco = lQtdRegistroBanco + CLng(lQtdReg)
                lQtdTabelaBanco = lQtdTabelaBanco + 1
                ' Tables above 3000 rows start with MostraDados unchecked, so their data is not
                ' loaded into dtgDados during conversion. For example, 3000 rows shows data and
                ' 3001 does not.
                If drNew.Item("QuantidadeRegistro") > 3000 Then
                    drNew.Item("MostraDados") = False
                Else
                    drNew.Item("MostraDados") = True
                End If
                dsDadosGridTabela.Tables(0).Rows.Add(drNew)   ' adds the new row to the datarow collection
                dsDadosGridTabela.AcceptChanges()
                '-------------------------------------------------------------------------------------
            Next dr

            With dtgTabela
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = dsDadosGridTabela
                .DataMember = "Table1"
                ' This count bounds the loops in LoopGridTabela and MarcaDesmarcaGrid. If an error
                ' occurs before this point it stays 0, and those loops do nothing.
                lQtdGridTabela = dsDadosGridTabela.Tables(0).Rows.Count
            End With

        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Runs in Finally, so the totals are shown even after an error; they then cover only
            ' the tables handled up to that point.
            MessageBox.Show("Banco de Dados com " & FormatNumber(lQtdTabelaBanco, 0) & " tabelas." & vbCrLf & _
                                "Total de registros no banco: " & FormatNumber(lQtdRegistroBanco, 0) & ".", _
                                "Informações do Banco de Dados!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Opens lConnDestino from the destination text boxes with the SQLOLEDB provider and returns
    ''' True only when Open succeeds. On failure it logs the server, the database and the connection
    ''' string, with the PASSWORD=...; segment replaced by PASSWORD=***;, and returns False.
    ''' </summary>
    Private Function ConectarDestino() As Boolean
        ConectarDestino = False
        Try
            lConnDestino = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;DATA SOURCE=" & txtServidorDestino.Text & ";INITIAL CATALOG=" & txtBancoDestino.Text & ";USER ID=" & txtUsuarioDestino.Text & ";PASSWORD=" & txtSenhaDestino.Text & ";")
            lConnDestino.Open()
            ConectarDestino = True
        Catch ex As Exception
            CriaLogConvBanco("Erro ao conectar com BD de Destino:" & txtServidorDestino.Text & " - Nome do Banco:" & txtBancoDestino.Text, "String de Conexão:" & Replace(lConnDestino.ConnectionString, "PASSWORD=" & txtSenhaDestino.Text & ";", "PASSWORD=***;"), "Erro:" & Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Same as ConectarDestino, but for lConnOrigem and the source fields. After success the source
    ''' connection stays open for schema and data reads; btnConectar_Click closes it only when the
    ''' destination connection fails.
    ''' </summary>
    Private Function ConectarOrigem() As Boolean
        ConectarOrigem = False
        Try
            lConnOrigem = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;DATA SOURCE=" & txtServidorOrigem.Text & ";INITIAL CATALOG=" & txtBancoOrigem.Text & ";USER ID=" & txtUsuarioOrigem.Text & ";PASSWORD=" & txtSenhaOrigem.Text & ";")
            lConnOrigem.Open()
            ConectarOrigem = True
        Catch ex As Exception
            CriaLogConvBanco("Erro ao conectar com BD de Origem:" & txtServidorOrigem.Text & " - Nome do Banco:" & txtBancoOrigem.Text, "String de Conexão:" & Replace(lConnOrigem.ConnectionString, "PASSWORD=" & txtSenhaOrigem.Text & ";", "PASSWORD=***;"), "Erro:" & Err.Description)
        End Try

    End Function

    ''' <summary>
    ''' Creates lTableStyle with four columns in this order: Converte, NomeTabela,
    ''' QuantidadeRegistro, MostraDados. LoopGridTabela reads cells by these positions (0 for
    ''' Converte, 1 for the name, 3 for MostraDados), so reordering the columns here changes what it
    ''' reads. Only the two check-box columns are editable.
    ''' </summary>
    Private Sub CriaColunasGridTabela(ByVal pNomeTabela As String)
        Dim lColunaCombo As DataGridBoolColumn
        Dim lColuna As DataGridTextBoxColumn

        lTableStyle = New DataGridTableStyle

        lTableStyle.MappingName = pNomeTabela

        lColunaCombo = New DataGridBoolColumn
        With lColunaCombo
            .MappingName = "Converte"
            .HeaderText = "Converte"
            .Width = 55
            .NullText = ""
            .ReadOnly = False
            .NullValue = CType(lColunaCombo, DataGridBoolColumn).FalseValue

        End With
        lTableStyle.GridColumnStyles.Add(lColunaCombo)
        '***************************************************
        'Inicia a criação das colunas
        lColuna = New DataGridTextBoxColumn
        With lColuna
            .MappingName = "NomeTabela"
            .HeaderText = "Nome da Tabela"
            .Width = 300
            .NullText = ""
            .Alignment = HorizontalAlignment.Left
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        '***************************************************
        'Inicia a criação das colunas
        lColuna = New DataGridTextBoxColumn
        With lColuna
            .MappingName = "QuantidadeRegistro"
            .HeaderText = "Registros"
            .Width = 100
            .NullText = ""
            .Alignment = HorizontalAlignment.Right
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColuna)
        'Criação das outras colunas
        lColunaCombo = New DataGridBoolColumn
        With lColunaCombo
            .MappingName = "MostraDados"
            .HeaderText = "Mostra Dados"
            .Width = 80
            .NullText = ""
            .ReadOnly = False
            .NullValue = CType(lColunaCombo, DataGridBoolColumn).FalseValue

        End With
        lTableStyle.GridColumnStyles.Add(lColunaCombo)
        ''***************************************************
    End Sub

    ''' <summary>
    ''' Reads the source schema of lNomeTabela and builds two things: the CREATE TABLE script with
    ''' its CREATE INDEX statements, and the column list of lStringInsert. It also counts the
    ''' columns into lQtdCampoTabela. With pCriaTabela True the script runs on lConnDestino. With
    ''' False nothing is executed, but the insert prefix is still rebuilt, so rows can be appended
    ''' to an existing table. Returns True when the script ran or was not needed, and False when the
    ''' source reports no columns or the script fails.
    ''' </summary>
    Private Function CriaTabelaNoBanco(ByVal pCriaTabela As Boolean) As Boolean
        Dim lSQLTemp, lIndexTmp As String
        Dim lDtTabelaSchema As DataTable
        Dim drTemp, dr As DataRow
        CriaTabelaNoBanco = False
        lIndexTmp = ""
        ' The insert prefix and the script both start here and grow one column at a time inside
        ' the loop.
        lStringInsert = "INSERT INTO [" & lNomeTabela & "] ( "
        lSQLTemp = "CREATE TABLE dbo.[" & lNomeTabela & "] ("
        lQtdCampoTabela = 0


        'Pega todas as COLUNAS da tabela
        lDtTabelaSchema = lConnOrigem.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, lNomeTabela, Nothing})
        ' With no column rows the function returns False and lQtdCampoTabela stays 0, so
        ' LoopGridTabela copies no rows.
        If lDtTabelaSchema.Rows.Count > 0 Then
            For Each drTemp In lDtTabelaSchema.Rows
                lQtdCampoTabela = lQtdCampoTabela + 1
                ' Item(6) equal to 1 marks the first column, which gets no leading comma. Every
                ' other column is prefixed with a comma in both the script and the insert list.
                If drTemp.Item(6) = 1 Then
                    lSQLTemp = lSQLTemp & ControlChars.CrLf
                    lStringInsert = lStringInsert & "[" & drTemp("COLUMN_NAME") & "]"
                Else
                    lSQLTemp = lSQLTemp & "," & ControlChars.CrLf
                    lStringInsert = lStringInsert & ", [" & drTemp("COLUMN_NAME") & "]"
                End If
                lSQLTemp = lSQLTemp & "   [" & drTemp("COLUMN_NAME") & "]"
                ' DATA_TYPE holds OLE DB type codes, mapped to the SQL Server column types named
                ' in the inline comments; e.g. code 3 writes INT.
                If drTemp.Item("DATA_TYPE") = 2 Then
                    'SMALLINT
                    lSQLTemp = lSQLTemp & " SMALLINT "
                ElseIf drTemp.Item("DATA_TYPE") = 3 Then
                    'INT
                    lSQLTemp = lSQLTemp & " INT "
                ElseIf drTemp.Item("DATA_TYPE") = 4 Then
                    'REAL
                    lSQLTemp = lSQLTemp & " REAL "
                ElseIf drTemp.Item("DATA_TYPE") = 5 Then
                    'FLOAT
                    lSQLTemp = lSQLTemp & " FLOAT "
                ElseIf drTemp.Item("DATA_TYPE") = 6 Then
                    'MONEY 
                    lSQLTemp = lSQLTemp & " MONEY "
                ElseIf drTemp.Item("DATA_TYPE") = 11 Then
                    'BIT  
                    lSQLTemp = lSQLTemp & " BIT "
                ElseIf drTemp.Item("DATA_TYPE") = 17 Then
                    'TINYINT
                    lSQLTemp = lSQLTemp & " TINYINT "
                ElseIf drTemp.Item("DATA_TYPE") = 20 Then
                    'BigInt
                    lSQLTemp = lSQLTemp & " BigInt "
                ElseIf drTemp.Item("DATA_TYPE") = 72 Then
                    'UNIQUEIDENTIFIER
                    lSQLTemp = lSQLTemp & " UNIQUEIDENTIFIER "
                ElseIf drTemp.Item("DATA_TYPE") = 128 Then
                    'IMAGE
                    lSQLTemp = lSQLTemp & " IMAGE "
                ElseIf drTemp.Item("DATA_TYPE") = 129 Then
                    'TEXT
                    If drTemp.Item("CHARACTER_MAXIMUM_LENGTH") = 2147483647 Then
                        ' A length of 2147483647, the largest Int32, is reported for unlimited
                        ' text columns and becomes TEXT. Any other length keeps its size, e.g. 50
                        ' gives VARCHAR(50).
                        lSQLTemp = lSQLTemp & " TEXT "
                    Else
                        lSQLTemp = lSQLTemp & " VARCHAR(" & drTemp.Item("CHARACTER_MAXIMUM_LENGTH") & ") "
                    End If
                ElseIf drTemp.Item("DATA_TYPE") = 130 Then
                    'VARCHAR
                    If drTemp.Item("CHARACTER_MAXIMUM_LENGTH") = 2147483647 Then
                        lSQLTemp = lSQLTemp & " TEXT "
                    Else
                        ' Unicode columns keep their length as NVARCHAR, e.g. 100 gives
                        ' NVARCHAR(100); the unlimited length also becomes TEXT here.
                        lSQLTemp = lSQLTemp & " NVARCHAR(" & drTemp.Item("CHARACTER_MAXIMUM_LENGTH") & ") "
                    End If
                ElseIf drTemp.Item("DATA_TYPE") = 131 Then
                    'DECIMAL
                    lSQLTemp = lSQLTemp & " DECIMAL(" & drTemp.Item("NUMERIC_PRECISION") & ", " & drTemp.Item("NUMERIC_SCALE") & ") "
                ElseIf drTemp.Item("DATA_TYPE") = 135 Then
                    'DATETIME 
                    lSQLTemp = lSQLTemp & " DATETIME "
                Else
                    ' An unlisted code is only reported in a message. The column is then written
                    ' with its name and nullability, but with no type.
                    MessageBox.Show("Tipo de Dados Nao Identificado=" & drTemp.Item("DATA_TYPE") & vbCrLf & "Do campo=" & drTemp.Item("COLUMN_NAME"))
                End If
                ' Each column ends with NULL or NOT NULL, following IS_NULLABLE from the source.
                If drTemp.Item("IS_NULLABLE") Then
                    lSQLTemp = lSQLTemp & "NULL"
                Else
                    lSQLTemp = lSQLTemp & "NOT NULL"
                End If
            Next drTemp
            ' Closes the column list; GravaRetistroNaTabela adds the values and the final
            ' parenthesis for each row.
            lStringInsert = lStringInsert & " ) VALUES ( "
            lSQLTemp = lSQLTemp & ControlChars.CrLf
            lSQLTemp = lSQLTemp & "   )" & ControlChars.CrLf
            ' The semicolon ends the CREATE TABLE statement, so the index statements appended next
            ' run in the same command.
            lSQLTemp = lSQLTemp & ";" & ControlChars.CrLf

            'Inicia DT de Índices
            lDtTabelaSchema = lConnOrigem.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, New Object() {Nothing, Nothing, Nothing, Nothing, lNomeTabela})
            ' Index rows arrive one per index column. As TestaLeituraSchema shows, dr(5) is the
            ' index name, dr(16) the column's position in the index and dr(17) the column name.
            If lDtTabelaSchema.Rows.Count > 0 Then
                '*******************************************************
                For Each dr In lDtTabelaSchema.Rows
                    ' Position 1 starts a new CREATE INDEX statement; later positions only append
                    ' a comma and the next column. For index IX with columns A then B, the output
                    ' is CREATE ... INDEX IX ON [table] ( [A], [B] ) followed by a semicolon.
                    If dr(16) = 1 Then
                        'É a primeira repetição de um índice: manda gravar os campos
                        If lIndexTmp <> dr(5) Then
                            ' Before a second index starts, the previous one is closed with ) and
                            ' a semicolon; the last index is closed after the loop.
                            If lIndexTmp <> "" Then
                                lSQLTemp = lSQLTemp & ControlChars.CrLf & "      )" & ControlChars.CrLf
                                lSQLTemp = lSQLTemp & ";" & ControlChars.CrLf
                            End If
                            lIndexTmp = dr(5)
                        End If

                        'Imprimi a criação do índice
                        lSQLTemp = lSQLTemp & "CREATE "
                        'Se for acusada a flag TRUE o índice deve ser único
                        If dr("UNIQUE") Then
                            lSQLTemp = lSQLTemp & "UNIQUE "
                        End If
                        'Verifica o tipo do índice
                        If dr("CLUSTERED") Then
                            lSQLTemp = lSQLTemp & "CLUSTERED INDEX "
                        Else
                            lSQLTemp = lSQLTemp & "NONCLUSTERED INDEX "
                        End If
                        ' The index name is written without brackets, while table and column names
                        ' are bracketed.
                        lSQLTemp = lSQLTemp & dr(5) & " ON [" & lNomeTabela & "]" & ControlChars.CrLf
                        lSQLTemp = lSQLTemp & "      (" & ControlChars.CrLf
                    Else
                        'Não é o primeiro registro do índice
                        lSQLTemp = lSQLTemp & "," & ControlChars.CrLf
                    End If
                    lSQLTemp = lSQLTemp & "      [" & dr(17) & "]"
                Next dr
                lSQLTemp = lSQLTemp & ControlChars.CrLf & "      )" & ControlChars.CrLf
                lSQLTemp = lSQLTemp & ";" & ControlChars.CrLf
            End If


            Try
                If pCriaTabela = True Then
                    ' The whole script, table and indexes together, goes in one command. If any
                    ' part fails, the script is shown and the function returns False.
                    cmd = New OleDb.OleDbCommand(lSQLTemp, lConnDestino)
                    cmd.ExecuteNonQuery()
                    CriaTabelaNoBanco = True

                Else
                    CriaTabelaNoBanco = True
                End If
            Catch ex As Exception
                MessageBox.Show("Erro ao criar tabela:" & vbCrLf & lSQLTemp, "Comando nao Executado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        lDtTabelaSchema.Dispose()
    End Function

    ''' <summary>
    ''' Returns True when the destination connection reports at least one column for lNomeTabela;
    ''' that is how an existing table is detected.
    ''' </summary>
    Private Function ExisteTabelaNoBanco() As Boolean
        Dim dt As DataTable
        ExisteTabelaNoBanco = False
        dt = lConnDestino.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, lNomeTabela, Nothing})
        If dt.Rows.Count > 0 Then
            ExisteTabelaNoBanco = True
        End If
        dt.Dispose()
    End Function

    Private Sub Finaliza()
        GravaAuditoria(ModoMenu.ROTINA_SISTEMA, Me.Name, ModoAuditoria.SAIR, "")
    End Sub

    ''' <summary>
    ''' Copies the rows of lNomeTabela that match lCondicao from the source to lConnDestino, one
    ''' INSERT per row. It relies on lStringInsert and lQtdCampoTabela from CriaTabelaNoBanco and on
    ''' lCondicao from AtualizaGridDados. The return value is reset for each row, so it reflects
    ''' only the last row; with no rows it stays False.
    ''' </summary>
    Private Function GravaRetistroNaTabela() As Boolean
        Dim lReg As Integer
        Dim lQtdCampoShort As Short
        Dim lSQL As String = Nothing
        Dim cmdImagem As OleDb.OleDbCommand
        Dim lSQLImagem As String
        Dim dsTemp As New DataSet
        Dim lColunaSQL As Byte()
        Dim dtTemp As DataTable
        GravaRetistroNaTabela = False
        Dim dvDadosTemp As New DataView
        Try
            ' The whole filtered result is loaded into memory before any insert is sent.
            dsTemp = MontaDsOrigem("SELECT * FROM [" & lNomeTabela & "]" & lCondicao)
            dvDadosTemp = dsTemp.Tables(0).DefaultView
            ' A single-row read gives the .NET type of each column by position, which decides how
            ' each value is formatted.
            dtTemp = MontaDsOrigem("SELECT TOP 1 * FROM [" & lNomeTabela & "]").Tables(0)

            For lReg = 0 To dvDadosTemp.Count - 1
                If lReg = 60230 Then
                    MessageBox.Show(lReg.ToString, "teste", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                GravaRetistroNaTabela = False
                '************************************************************
                '*******************Tratamento para IMAGEM *****************
                '************************************************************
                If lNomeTabela = "MovimentoNFeXml" Then
                    'SE for a tabela de XML então o tratamento é especial para este caso
                    lSQLImagem = "INSERT INTO MovimentoNFeXml ( Empresa, Serie, Numero, [Nome do Arquivo], Imagem ) VALUES (?,?,?,?,?)"
                    ' MovimentoNFeXml is copied with a parameterized command, so the Imagem bytes
                    ' are sent as binary instead of as text in the SQL. OleDb binds ? markers by
                    ' position, so the parameters must be added in the same order as the column
                    ' list; their names play no part in binding.
                    cmdImagem = New OleDb.OleDbCommand(lSQLImagem, lConnDestino)
                    Try
                        ' A failure on one row in this branch is logged and shown, and the loop
                        ' continues with the next row.
                        lColunaSQL = CType(dvDadosTemp.Item(lReg).Item("Imagem"), Byte())
                        cmdImagem.Parameters.Add("@Empresa", OleDb.OleDbType.Integer, 5).Value = dvDadosTemp.Item(lReg).Item("Empresa")
                        cmdImagem.Parameters.Add("@Serie", OleDb.OleDbType.VarChar, 2).Value = dvDadosTemp.Item(lReg).Item("Serie")
                        cmdImagem.Parameters.Add("@Numero", OleDb.OleDbType.Integer, 5).Value = dvDadosTemp.Item(lReg).Item("Numero")
                        'Não está aceitando a coluna Nome do Arquivo, colocando dentro de parênteses ou colchetes
                        cmdImagem.Parameters.Add("@[Nome do Arquivo]", OleDb.OleDbType.VarChar, 100).Value = dvDadosTemp.Item(lReg).Item("Nome do Arquivo")
                        ' The binary parameter size is the array length, e.g. a 2048-byte file is
                        ' sent as a 2048-byte parameter.
                        cmdImagem.Parameters.Add("@Imagem", OleDb.OleDbType.Binary, lColunaSQL.Length).Value = lColunaSQL
                        If cmdImagem.ExecuteNonQuery > 0 Then
                            GravaRetistroNaTabela = True
                        Else
                            CriaLogConvBanco("Não foi possível gravar registro na tabela:" & lNomeTabela, "Erro de Integridade", lSQLImagem)
                            MessageBox.Show(Me.GetType().Name & ":Incluir - Erro ao incluir registro." & vbCrLf & Err.Description & vbCrLf & lSQLImagem, "Erro ao Incluir!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Catch
                        CriaLogConvBanco("Não foi possível gravar registro na tabela:" & lNomeTabela, "Erro de Integridade", lSQLImagem)
                        MessageBox.Show(Me.GetType().Name & ":Incluir - Erro não identificado." & vbCrLf & Err.Description & vbCrLf & lSQLImagem, "Erro ao Incluir!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    '******************************************************************************************
                    '********************* DE QUALQUER OUTRA TABELA QUE NÃO SEJA A DE XML *********************
                    '******************************************************************************************
                Else
                    ' Each row starts from a fresh copy of the insert prefix and adds values by
                    ' column position. This assumes SELECT * returns the columns in the same order
                    ' as the schema list used to build lStringInsert.
                    lSQL = lStringInsert
                    For lQtdCampoShort = 0 To lQtdCampoTabela - 1
                        If lQtdCampoShort > 0 Then
                            lSQL = lSQL & ", "
                        End If
                        If dtTemp.Columns.Item(lQtdCampoShort).DataType.ToString = "System.Byte[]" Then
                            MessageBox.Show("Desenvolver a gravação de um arquivo", "Desenvolver esta rotina", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            lSQL = lSQL + dvDadosTemp.Item(lReg).Item(lQtdCampoShort)
                        Else
                            ' PreparaDadosGenerico receives the value and its type name, such as
                            ' System.String or System.DateTime, and its result is written into the
                            ' VALUES list.
                            lSQL = lSQL & PreparaDadosGenerico(dvDadosTemp.Item(lReg).Item(lQtdCampoShort), dtTemp.Columns.Item(lQtdCampoShort).DataType.ToString)
                        End If
                    Next lQtdCampoShort
                    lSQL = lSQL & " )"
                    cmd = New OleDb.OleDbCommand(lSQL, lConnDestino)
                    ' A row counts as written only when the command reports at least one affected
                    ' row. Otherwise it is logged and shown, and the loop goes on.
                    If cmd.ExecuteNonQuery > 0 Then
                        GravaRetistroNaTabela = True
                    Else
                        CriaLogConvBanco("Não foi possível gravar registro na tabela:" & lNomeTabela, "Erro de Integridade", lSQL)
                        MessageBox.Show("Não foi possível gravar registro na tabela:" & lNomeTabela & vbCrLf & "String: " & lSQL, "Registro nao Gravado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next lReg
        Catch ex As Exception
            ' An exception in the general branch ends the copy of this table. Rows already
            ' inserted remain in the destination, since no transaction wraps them.
            CriaLogConvBanco("Erro ao gravar registro na tabela:" & lNomeTabela, Err.Description, lSQL)
            MessageBox.Show("Erro ao gravar registro na tabela:" & lNomeTabela & vbCrLf & "String: " & lSQL, "Registro nao Gravado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    ''' <summary>
    ''' Processes every grid row whose Converte cell is checked, in grid order. For a table that
    ''' already exists in the destination, the user chooses either to drop and recreate it or, on
    ''' No, to keep it and append rows; a missing table is created. AtualizaGridDados then sets the
    ''' filter and shows data when MostraDados is checked. CriaTabelaNoBanco must succeed before any
    ''' rows are copied.
    ''' </summary>
    Private Sub LoopGridTabela()
        Dim lCriaTabela As Boolean
        Dim lCriaNovamente As Short
        Dim lStringSQL As String = Nothing
        lCriaTabela = False
        For lCriaNovamente = 0 To lQtdGridTabela - 1
            ' Cell indexes follow the column order of lTableStyle: 0 is Converte, 1 the table
            ' name, 3 MostraDados.
            If dtgTabela.Item(lCriaNovamente, 0) = True Then
                lNomeTabela = dtgTabela.Item(lCriaNovamente, 1)
                lblNomeTabela.Text = lNomeTabela
                Dim leCriar As Boolean
                'verifica se já existe tabela
                leCriar = False
                If ExisteTabelaNoBanco() = True Then
                    ' The default button is No, so pressing Enter keeps the existing table. On No,
                    ' leCriar stays False, so CriaTabelaNoBanco only rebuilds the insert prefix
                    ' and rows are appended to the existing table.
                    If MessageBox.Show("A tabela: " & lNomeTabela & " existeDeseja recria-la novamente?", "Recriar Tabela Tabela!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                        leCriar = True                         'tem que mandar apagar a tabela
                        Try
                            ' The table is dropped here so that CriaTabelaNoBanco can create it
                            ' again; if the drop raises, the statement is shown.
                            lStringSQL = "DROP TABLE [" & lNomeTabela & "]"
                            cmd = New OleDb.OleDbCommand(lStringSQL, lConnDestino)
                            cmd.ExecuteNonQuery()
                            lCriaTabela = True
                        Catch ex As Exception
                            MessageBox.Show("Erro ao excluir tabela:" & vbCrLf & lStringSQL, "Comando nao Executado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        lCriaTabela = True
                    End If
                Else
                    leCriar = True
                    lCriaTabela = True
                End If  'cria tabela no banco
                ' Must run before GravaRetistroNaTabela, because it sets lCondicao, the filter
                ' used for the copy.
                AtualizaGridDados(dtgTabela.Item(lCriaNovamente, 3))

                If lCriaTabela = True Then
                    ' leCriar decides whether the CREATE script is executed; the insert prefix is
                    ' built either way.
                    If CriaTabelaNoBanco([leCriar]) = True Then
                        GravaRetistroNaTabela()
                    End If
                End If
            End If
        Next lCriaNovamente
        ' Shown once the loop ends, whatever happened to the individual tables.
        MessageBox.Show("Término da conversão das tabelas selecionadas.", "Conversão Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Sets the Converte cell of every grid row to pMarca. Nothing happens before the table grid is
    ''' loaded, since lQtdGridTabela is then 0.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim lMarca As Short
        If lQtdGridTabela <= 0 Then
            Exit Sub
        End If
        For lMarca = 0 To lQtdGridTabela - 1
            dtgTabela.Item(lMarca, 0) = pMarca
        Next lMarca
    End Sub

    ''' <summary>
    ''' Runs pSQL on lConnDestino into a new DataSet. On error it shows the message and returns
    ''' Nothing, so a caller that reads .Tables(0) raises and reaches its own Catch.
    ''' </summary>
    Private Function MontaDsDestino(ByVal pSQL As String) As DataSet
        Dim dsRetorno As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Try
            da = New OleDb.OleDbDataAdapter(pSQL, lConnDestino)
            da.Fill(dsRetorno)
            Return dsRetorno
        Catch
            MessageBox.Show(Err.Description, "Erro: MontaDsDestino", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Same as MontaDsDestino, but reads through lConnOrigem; it is used for both the grid data and
    ''' the rows being copied.
    ''' </summary>
    Private Function MontaDsOrigem(ByVal pSQL As String) As DataSet
        Dim dsRetorno As New DataSet
        Dim da As OleDb.OleDbDataAdapter
        Try
            da = New OleDb.OleDbDataAdapter(pSQL, lConnOrigem)
            da.Fill(dsRetorno)
            Return dsRetorno
        Catch
            MessageBox.Show(Err.Description, "Erro: MontaDsOrigem", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Runs pSQL on lConnOrigem and returns the first column of the first row as text, using pTempo
    ''' as the command timeout in seconds. On error the message is shown and an empty string is
    ''' returned.
    ''' </summary>
    Private Function MontaDsOrigemComApenas1Retorno(ByVal pSQL As String, ByVal pTempo As Short) As String
        Dim lRetorno As String = ""
        Dim cmdTemp As OleDb.OleDbCommand = Nothing

        Try
            cmdTemp = New OleDb.OleDbCommand(pSQL, lConnOrigem)
            cmdTemp.CommandTimeout = pTempo
            lRetorno = cmdTemp.ExecuteScalar
        Catch
            MessageBox.Show(Err.Description, "Erro: MontaDsOrigemComApenas1Retorno", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdTemp.Dispose()
        End Try
        Return lRetorno

    End Function

    ''' <summary>
    ''' Binds dtgDados to the result of lSQL, which AtualizaGridDados sets just before calling this.
    ''' </summary>
    Private Sub MontaGridDados()
        Try
            dtgDados.DataSource = MontaDsOrigem(lSQL).Tables(0).DefaultView
        Catch
            MessageBox.Show(ErrorToString(), "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Diagnostic routine that opens connSGP and shows, in message boxes, the table names, the
    ''' column details of MovimentoFinanceiro and the index rows of Sub_Grupo, then closes the
    ''' connection. Its index display labels the positions dr(5), dr(16) and dr(17) that
    ''' CriaTabelaNoBanco relies on.
    ''' </summary>
    Private Sub TestaLeituraSchema()
        Dim dt As DataTable
        Dim dr As DataRow

        '------------------------------------------------------
        'TESTES
        connSGP.Open()

        'Pega todas as TABELAS do banco filtrando apenas: "TABLE"
        dt = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each dr In dt.Rows
            MessageBox.Show(dr("TABLE_NAME"))
        Next dr

        'Pega todas as COLUNAS de uma tabela
        dt = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "MovimentoFinanceiro", Nothing})
        For Each dr In dt.Rows
            MessageBox.Show("Nome do Campo: " & dr("COLUMN_NAME") & vbCrLf & _
                                "Tipo do Campo: " & dr("DATA_TYPE") & vbCrLf & _
                                "Tamanho do Campo: " & dr("CHARACTER_MAXIMUM_LENGTH") & vbCrLf & _
                                "Aceita Nulo: " & dr("IS_NULLABLE"))
        Next dr

        'Pega todos os ÍNDICES de uma tabela
        dt = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Indexes, New Object() {Nothing, Nothing, Nothing, Nothing, "Sub_Grupo"})
        For Each dr In dt.Rows
            MessageBox.Show("Nome da Tabela: " & dr(2) & vbCrLf & _
                          "Nome do Indice: " & dr(5) & vbCrLf & _
                          "Nome do Campo: " & dr(17) & vbCrLf & _
                          "Ordem do Campo no Indice: " & dr(16) & vbCrLf & _
                          "Indice Unico: " & dr(7) & vbCrLf & _
                          "PRIMARY_KEY: " & dr("PRIMARY_KEY") & vbCrLf & _
                          "CLUSTERED: " & dr("CLUSTERED") & vbCrLf & _
                          "UNIQUE: " & dr("UNIQUE"))
        Next dr
        connSGP.Close()
    End Sub

    ''' <summary>
    ''' Returns True in every case, so btnOk_Click always goes on.
    ''' </summary>
    Public Function ValidaCampos() As Boolean
        ''Valida os campos
        ValidaCampos = False
        ValidaCampos = True
    End Function

    Private Function VerificaExisteBancoDestino() As Boolean
        Dim ldsDados As New DataView
        Dim cmd As OleDb.OleDbCommand
        Dim lVersaoSQL As String = ""
        VerificaExisteBancoDestino = False
        Try
            lSQL = "Select @@Version"
            ldsDados = MontaDsDestino(lSQL).Tables(0).DefaultView
            If ldsDados.Count > 0 Then
                ' Like with * wildcards matches the text anywhere in the version string.
                If ldsDados.Item(0).Item(0) Like "*2000*" Then
                    lVersaoSQL = "MSDE 2000"
                ElseIf ldsDados.Item(0).Item(0) Like "*2008 R2*" Then
                    lVersaoSQL = "SQL SERVER 2008 R2"
                Else
                    lVersaoSQL = ldsDados.Item(0).Item(0)
                End If
            End If
            ldsDados.Dispose()


            If lVersaoSQL = "MSDE 2000" Then
                lSQL = "SELECT CATALOG_NAME"
                lSQL = lSQL & " From INFORMATION_SCHEMA.SCHEMATA"
                lSQL = lSQL & " WHERE SCHEMA_NAME = " & preparaTexto("dbo")
                lSQL = lSQL & " AND CATALOG_NAME = " & preparaTexto(txtBancoDestino.Text)
            ElseIf lVersaoSQL = "SQL SERVER 2008 R2" Then
                lSQL = "SELECT name"
                lSQL = lSQL & " FROM sys.databases"
                lSQL = lSQL & "  WHERE name = " & preparaTexto(txtBancoDestino.Text)
            Else
                lSQL = "SELECT CATALOG_NAME"
                lSQL = lSQL & " From INFORMATION_SCHEMA.SCHEMATA"
                lSQL = lSQL & " WHERE SCHEMA_NAME = " & preparaTexto("dbo")
                lSQL = lSQL & " AND CATALOG_NAME = " & preparaTexto(txtBancoDestino.Text)
            End If


            ldsDados = MontaDsDestino(lSQL).Tables(0).DefaultView
            ' No row means the database is missing, so a CREATE DATABASE statement with fixed data
            ' and log files is built. The data file starts at 10 MB, grows by 10 MB and is capped
            ' at 50 MB; the log starts at 5 MB, grows by 5 MB and is capped at 25 MB. Only the
            ' folder differs by version.
            If ldsDados.Count = 0 Then
                If lVersaoSQL = "MSDE 2000" Then
                    lSQL = "CREATE DATABASE " & txtBancoDestino.Text & " ON "
                    lSQL = lSQL & "( NAME = " & txtBancoDestino.Text & "," & _
                        " FILENAME = " & "'" & "C:\BelmeNo\Sgp\dataMSSQL$SGP_DATA\Data\" & txtBancoDestino.Text & ".mdf'" & "," & _
                        " SIZE = 10MB," & _
                        " MAXSIZE = 50MB," & _
                        " FILEGROWTH = 10MB )"
                    lSQL = lSQL & " LOG ON "
                    lSQL = lSQL & "( NAME = " & txtBancoDestino.Text & "_log," & _
                        " FILENAME = " & "'" & "C:\BelmeNo\Sgp\dataMSSQL$SGP_DATA\Data\" & txtBancoDestino.Text & "_log.mdf'" & "," & _
                        " SIZE = 5MB," & _
                        " MAXSIZE = 25MB," & _
                        " FILEGROWTH = 5MB )"
                Else
                    lSQL = "CREATE DATABASE " & txtBancoDestino.Text & " ON "
                    lSQL = lSQL & "( NAME = " & txtBancoDestino.Text & "," & _
                        " FILENAME = " & "'" & "C:\BelmeNo\Sgp\MSSQL10_50.SGP_DATA\MSSQL\DATA\" & txtBancoDestino.Text & ".mdf'" & "," & _
                        " SIZE = 10MB," & _
                        " MAXSIZE = 50MB," & _
                        " FILEGROWTH = 10MB )"
                    lSQL = lSQL & " LOG ON "
                    lSQL = lSQL & "( NAME = " & txtBancoDestino.Text & "_log," & _
                        " FILENAME = " & "'" & "C:\BelmeNo\Sgp\MSSQL10_50.SGP_DATA\MSSQL\DATA\" & txtBancoDestino.Text & "_log.mdf'" & "," & _
                        " SIZE = 5MB," & _
                        " MAXSIZE = 25MB," & _
                        " FILEGROWTH = 5MB )"
                End If
                'TENTA CRIAR UM NOVO BANCO
                cmd = New OleDb.OleDbCommand(lSQL, lConnDestino)
                If cmd.ExecuteNonQuery() = -1 Then 'EXECUTANDO COM SUCESSO, É RETORNADO -1
                    MsgBox("Banco de destino " & txtBancoDestino.Text & " criado com sucesso.", MsgBoxStyle.Information, "BD de Destino Criado!")
                Else
                    CriaLogConvBanco("Não foi possível criar BD Destino", "", "lsql=" & lSQL)
                End If
            Else
                VerificaExisteBancoDestino = True
            End If
            ldsDados.Dispose()

        Catch ex As Exception
            CriaLogConvBanco("Erro ao verificar existência do BD Destino:" & txtBancoDestino.Text, "", Err.Description)
        End Try
    End Function


#End Region

#Region "Eventos e Botões"
    ''' <summary>
    ''' Connects the source first and the destination second. The table grid is loaded and btnOk
    ''' enabled only when both succeed, and a failed destination connection closes the source again.
    ''' </summary>
    Private Sub btnConectar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConectar.Click
        btnOk.Enabled = False 'So libera após conectar com o BD de Destino
        If ConectarOrigem() = True Then
            MessageBox.Show("Conexão de Origem bem sucedida!", "Conectado com BD de Origem!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            If ConectarDestino() = True Then
                MessageBox.Show("Conexão de Destino bem sucedida!", "Conectado com BD de Destino!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                AtualizaGridTabela()
                btnOk.Enabled = True
            Else
                'Desconecta do banco de Origem
                lConnOrigem.Close()
                lConnOrigem.Dispose()
                MessageBox.Show("Não foi possível conectar com o Banco de Destino!", "Erro ao Conectado com BD de Destino!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("Não foi possível conectar com o Banco de Origem!", "Erro ao Conectado com BD de Origem!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    ''' <summary>
    ''' Replaces lConnDestino with a new connection built from the current destination fields, so
    ''' edits made after connecting take effect; it then runs the conversion and closes the
    ''' connection. ExisteTabelaNoBanco, the DROP and CREATE commands and all inserts go through
    ''' this connection.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() = False Then
            Exit Sub
        End If
        lConnDestino = New OleDb.OleDbConnection("PROVIDER=SQLOLEDB.1;DATA SOURCE=" & txtServidorDestino.Text & ";INITIAL CATALOG=" & txtBancoDestino.Text & ";USER ID=" & txtUsuarioDestino.Text & ";PASSWORD=" & txtSenhaDestino.Text & ";")

        'Conecta com o banco de destino
        lConnDestino.Open()

        LoopGridTabela()
        lConnDestino.Close()
        lConnDestino.Dispose()

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter in the condition box moves focus to btnOk without clicking it. Setting lKeyAscii to 0
    ''' marks the key as handled, so no character is added to the box.
    ''' </summary>
    Private Sub txtCondicao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCondicao.KeyPress
        Dim lKeyAscii As Short
        lKeyAscii = Asc(e.KeyChar)
        If lKeyAscii = 13 Then ' se é enter
            lKeyAscii = 0
            btnOk.Focus()
        End If
        If lKeyAscii = 0 Then ' se o KeyAscii for 0 (zero) cancelar
            e.Handled = True
        End If
    End Sub
#End Region

End Class
