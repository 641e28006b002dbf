' Part of the OLE DB stand-in (see OleDb.vb): the few SQL Server server statements and catalog
' views that the maintenance screens send, and the OLE DB schema rowsets, answered from the SQLite
' files: a database (catalog) is the file <name>.db in the data folder.
Namespace OleDb

    Friend NotInheritable Class Servidor

        ''' <summary>Catalog views become subqueries over SQLite's own catalog and the data
        ''' folder's files. pSQL has its literals set aside (see Dialeto.Traduz).</summary>
        Shared Function Traduz(ByVal pSQL As String, ByVal pConexao As OleDbConnection) As String
            Dim lOpcao As Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.IgnoreCase
            pSQL = Text.RegularExpressions.Regex.Replace(pSQL, "@@Version", "('SQLite ' || sqlite_version())", lOpcao)
            pSQL = Text.RegularExpressions.Regex.Replace(pSQL, "\bmaster\.dbo\.sysdatabases\b|\bsys\.databases\b", Function(m) "(" & Bancos("name") & ")", lOpcao)
            pSQL = Text.RegularExpressions.Regex.Replace(pSQL, "\bINFORMATION_SCHEMA\.SCHEMATA\b", Function(m) "(SELECT CATALOG_NAME, 'dbo' AS SCHEMA_NAME FROM (" & Bancos("CATALOG_NAME") & "))", lOpcao)
            pSQL = Text.RegularExpressions.Regex.Replace(pSQL, "\bINFORMATION_SCHEMA\.TABLES\b", Function(m) "(SELECT '" & pConexao.Database.Replace("'", "''") & "' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, 'BASE TABLE' AS TABLE_TYPE FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%')", lOpcao)
            ' dbo, the one schema, names no database in SQLite (CREATE TABLE dbo.X)
            Return Text.RegularExpressions.Regex.Replace(pSQL, "\bdbo\.", "", lOpcao)
        End Function

        ''' <summary>The databases of the data folder as a one-column query.</summary>
        Private Shared Function Bancos(ByVal pColuna As String) As String
            Dim lSQL As String = "SELECT NULL AS " & pColuna & " WHERE 0"
            For Each lArquivo As String In System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(Dialeto.ArquivoBanco("x")), "*.db")
                lSQL &= " UNION ALL SELECT '" & System.IO.Path.GetFileNameWithoutExtension(lArquivo).Replace("'", "''") & "'"
            Next
            Return lSQL
        End Function

        ''' <summary>CREATE DATABASE makes the empty file; BACKUP DATABASE copies the file to the
        ''' disk file named. True when pSQL was one of these (the command then answers -1).</summary>
        Shared Function Executa(ByVal pSQL As String) As Boolean
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pSQL, "^\s*CREATE\s+DATABASE\s+(?:\[((?:[^\]]|\]\])*)\]|(\S+))", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If m.Success Then
                Dim lArquivo As String = Dialeto.ArquivoBanco((m.Groups(1).Value & m.Groups(2).Value).Replace("]]", "]"))
                If System.IO.File.Exists(lArquivo) Then Throw New OleDbException("O banco de dados já existe: " & lArquivo, Nothing)
                Using lConexao As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & lArquivo & ";Version=3;")
                    lConexao.Open()
                End Using
                Return True
            End If
            m = Text.RegularExpressions.Regex.Match(pSQL, "^\s*BACKUP\s+DATABASE\s+\[((?:[^\]]|\]\])*)\]\s+TO\s+DISK\s*=\s*'((?:[^']|'')*)'", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If m.Success Then
                System.IO.File.Copy(Dialeto.ArquivoBanco(m.Groups(1).Value.Replace("]]", "]")), m.Groups(2).Value.Replace("''", "'"), True)
                Return True
            End If
            Return False
        End Function

        ''' <summary>The Tables, Columns and Indexes rowsets, with the columns (and, for
        ''' Indexes, the positions) that OLE DB gives them; restrictions are positional as in
        ''' OLE DB (table name at 2, or at 4 for Indexes; table type at 3).</summary>
        Shared Function Esquema(ByVal pConexao As OleDbConnection, ByVal pSchema As Guid, ByVal pRestricoes As Object()) As DataTable
            Dim lTabela As New DataTable
            Dim lComando As Mono.Data.Sqlite.SqliteCommand = pConexao.Sqlite.CreateCommand()
            Dim lFiltro As Object = Nothing
            If pSchema = OleDbSchemaGuid.Indexes Then
                If pRestricoes IsNot Nothing AndAlso pRestricoes.Length > 4 Then lFiltro = pRestricoes(4)
                For Each lColuna As String In "TABLE_CATALOG TABLE_SCHEMA TABLE_NAME INDEX_CATALOG INDEX_SCHEMA INDEX_NAME PRIMARY_KEY UNIQUE CLUSTERED TYPE FILL_FACTOR INITIAL_SIZE NULLS SORT_BOOKMARKS AUTO_UPDATE NULL_COLLATION ORDINAL_POSITION COLUMN_NAME".Split(" "c)
                    lTabela.Columns.Add(lColuna)
                Next
                lTabela.Columns("UNIQUE").DataType = GetType(Boolean)
                lTabela.Columns("CLUSTERED").DataType = GetType(Boolean)
                lTabela.Columns("ORDINAL_POSITION").DataType = GetType(Integer)
            ElseIf pSchema = OleDbSchemaGuid.Columns Then
                If pRestricoes IsNot Nothing AndAlso pRestricoes.Length > 2 Then lFiltro = pRestricoes(2)
                For Each lColuna As String In "TABLE_CATALOG TABLE_SCHEMA TABLE_NAME COLUMN_NAME COLUMN_GUID COLUMN_PROPID ORDINAL_POSITION COLUMN_HASDEFAULT COLUMN_DEFAULT COLUMN_FLAGS IS_NULLABLE DATA_TYPE TYPE_GUID CHARACTER_MAXIMUM_LENGTH".Split(" "c)
                    lTabela.Columns.Add(lColuna)
                Next
                lTabela.Columns("ORDINAL_POSITION").DataType = GetType(Integer)
                lTabela.Columns("DATA_TYPE").DataType = GetType(Integer)
                lTabela.Columns("CHARACTER_MAXIMUM_LENGTH").DataType = GetType(Integer)
                lTabela.Columns("IS_NULLABLE").DataType = GetType(Boolean)
            Else
                If pRestricoes IsNot Nothing AndAlso pRestricoes.Length > 2 Then lFiltro = pRestricoes(2)
                For Each lColuna As String In "TABLE_CATALOG TABLE_SCHEMA TABLE_NAME TABLE_TYPE".Split(" "c)
                    lTabela.Columns.Add(lColuna)
                Next
            End If
            lComando.CommandText = "SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite%' ORDER BY name"
            Dim lNomes As New List(Of String)
            Using lLeitor As Mono.Data.Sqlite.SqliteDataReader = lComando.ExecuteReader()
                While lLeitor.Read()
                    If lFiltro Is Nothing OrElse String.Compare(CStr(lFiltro), CStr(lLeitor(0)), True) = 0 Then lNomes.Add(CStr(lLeitor(0)))
                End While
            End Using
            For Each lNome As String In lNomes
                If pSchema = OleDbSchemaGuid.Tables Then
                    lTabela.Rows.Add(pConexao.Database, "dbo", lNome, "TABLE")
                ElseIf pSchema = OleDbSchemaGuid.Columns Then
                    lComando.CommandText = "PRAGMA table_info([" & lNome & "])"
                    Using lLeitor As Mono.Data.Sqlite.SqliteDataReader = lComando.ExecuteReader()
                        While lLeitor.Read()
                            Dim lTipo As String = CStr(lLeitor("type")).ToUpper
                            Dim lTamanho As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(lTipo, "CHAR\s*\((\d+)\)")
                            lTabela.Rows.Add(pConexao.Database, "dbo", lNome, lLeitor("name"), Nothing, Nothing, CInt(lLeitor("cid")) + 1, Nothing, Nothing, Nothing,
                                             CLng(lLeitor("notnull")) = 0, TipoOleDb(lTipo), Nothing,
                                             If(lTamanho.Success, CInt(lTamanho.Groups(1).Value), If(lTipo.Contains("CHAR") OrElse lTipo = "TEXT", Integer.MaxValue, CObj(DBNull.Value))))
                        End While
                    End Using
                Else
                    Dim lIndices As New List(Of Object())
                    lComando.CommandText = "PRAGMA index_list([" & lNome & "])"
                    Using lLeitor As Mono.Data.Sqlite.SqliteDataReader = lComando.ExecuteReader()
                        While lLeitor.Read()
                            ' SQLite reserves its own name for a primary key's index; the rowset names it as SQL Server does.
                            lIndices.Add(New Object() {If(CStr(lLeitor("origin")) = "pk", "PK_" & lNome, lLeitor("name")), CLng(lLeitor("unique")) = 1, CStr(lLeitor("origin")) = "pk", lLeitor("name")})
                        End While
                    End Using
                    For Each lIndice As Object() In lIndices
                        lComando.CommandText = "PRAGMA index_info([" & CStr(lIndice(3)) & "])"
                        Using lLeitor As Mono.Data.Sqlite.SqliteDataReader = lComando.ExecuteReader()
                            While lLeitor.Read()
                                lTabela.Rows.Add(pConexao.Database, "dbo", lNome, Nothing, Nothing, lIndice(0), lIndice(2), lIndice(1), lIndice(2),
                                                 Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, CInt(lLeitor("seqno")) + 1, lLeitor("name"))
                            End While
                        End Using
                    Next
                End If
            Next
            Return lTabela
        End Function

        ''' <summary>The OLE DB type number of a declared SQLite column type, within those the SQL
        ''' Server database held (values as money).</summary>
        Private Shared Function TipoOleDb(ByVal pTipo As String) As Integer
            If pTipo.StartsWith("SMALLINT") Then Return OleDbType.SmallInt
            If pTipo.StartsWith("INT") Then Return OleDbType.Integer
            If pTipo.StartsWith("BIGINT") Then Return OleDbType.BigInt
            If pTipo.StartsWith("BIT") Then Return OleDbType.Boolean
            If pTipo.StartsWith("DATE") Then Return OleDbType.DBTimeStamp
            If pTipo.StartsWith("MONEY") OrElse pTipo.StartsWith("DECIMAL") OrElse pTipo.StartsWith("NUMERIC") Then Return OleDbType.Currency
            If pTipo.Contains("CHAR") OrElse pTipo = "TEXT" Then Return 129
            Return OleDbType.Binary
        End Function

    End Class

End Namespace
