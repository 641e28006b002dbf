' Stand-in for the OLE DB client (System.Data.OleDb) that the program and CadastroDLL use to reach
' SQL Server or Access. Neither runs here and Mono's OleDb throws on Open and on Dispose, so these
' classes keep the OLE DB names and members the program calls and run everything on SQLite files
' through Mono.Data.Sqlite:
' - a "PROVIDER=SQLOLEDB..." string opens <INITIAL CATALOG>.db in the folder named by the
'   environment variable SGP_DADOS (the current folder when unset), never the server it names;
' - a Jet string ("Provider=Microsoft.Jet.OLEDB...") opens its Data Source file as given.
' The SQL-Server-style SQL the program sends is rewritten by Dialeto (OleDbDialeto.vb) first.
Namespace OleDb

    Public Enum OleDbType
        BigInt = 20
        Binary = 128
        [Boolean] = 11
        Currency = 6
        [Date] = 7
        DBTimeStamp = 135
        [Decimal] = 14
        [Double] = 5
        [Integer] = 3
        SmallInt = 2
        VarChar = 200
        VarWChar = 202
    End Enum

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Indexes As New Guid("c8b5221e-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbException
        Inherits System.Data.Common.DbException
        Public Sub New(ByVal pMensagem As String, ByVal pErro As Exception)
            MyBase.New(pMensagem, pErro)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Private mConnectionString As String
        Friend Sqlite As Mono.Data.Sqlite.SqliteConnection
        Friend Transacao As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(ByVal pConnectionString As String)
            mConnectionString = pConnectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal Value As String)
                mConnectionString = Value
            End Set
        End Property

        ''' <summary>
        ''' Fixed at 15 here; the real OleDbConnection returns the Connect Timeout value of the
        ''' connection string, and 15 only when the string sets none.
        ''' </summary>
        Public ReadOnly Property ConnectionTimeout() As Integer
            Get
                Return 15
            End Get
        End Property

        ''' <summary>The catalog (SQL Server) or the file's name without extension (Jet).</summary>
        Public ReadOnly Property Database() As String
            Get
                Dim lCatalogo As String = Chave("INITIAL CATALOG")
                If lCatalogo <> "" Then Return lCatalogo
                Return System.IO.Path.GetFileNameWithoutExtension(Chave("DATA SOURCE").Replace("\", "/"))
            End Get
        End Property

        ''' <summary>The server the string names (never opened: see Arquivo).</summary>
        Public ReadOnly Property DataSource() As String
            Get
                Return Chave("DATA SOURCE")
            End Get
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        ''' <summary>The SQLite file this connection string names.</summary>
        Public ReadOnly Property Arquivo() As String
            Get
                If Chave("PROVIDER").ToUpper.StartsWith("MICROSOFT.JET") Then Return Chave("DATA SOURCE")
                Return Dialeto.ArquivoBanco(Chave("INITIAL CATALOG"))
            End Get
        End Property

        Private Function Chave(ByVal pNome As String) As String
            For Each lParte As String In ("" & mConnectionString).Split(";"c)
                Dim lPos As Integer = lParte.IndexOf("="c)
                If lPos > 0 AndAlso String.Compare(lParte.Substring(0, lPos).Trim, pNome, True) = 0 Then
                    Return lParte.Substring(lPos + 1).Trim
                End If
            Next
            Return ""
        End Function

        Public Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("A conexão já está aberta.")
            Try
                Dialeto.Registra()
                Sqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Arquivo & ";Version=3;")
                Sqlite.Open()
            Catch ex As Exception
                Sqlite = Nothing
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            If Not Sqlite Is Nothing Then Sqlite.Close()
            Transacao = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>
        ''' With the connection closed, Sqlite is Nothing and this throws NullReferenceException,
        ''' whereas the real OleDbConnection throws InvalidOperationException.
        ''' </summary>
        Public Function BeginTransaction() As OleDbTransaction
            Transacao = New OleDbTransaction(Me, Sqlite.BeginTransaction())
            Return Transacao
        End Function

        ''' <summary>Tables, Columns and Indexes, with the OLE DB schema rowset columns that
        ''' the program reads.</summary>
        Public Function GetOleDbSchemaTable(ByVal pSchema As Guid, ByVal pRestricoes As Object()) As DataTable
            Return Servidor.Esquema(Me, pSchema, pRestricoes)
        End Function

    End Class

    Public Class OleDbTransaction
        Implements IDisposable

        Private mConexao As OleDbConnection
        Friend Sqlite As Mono.Data.Sqlite.SqliteTransaction

        Friend Sub New(ByVal pConexao As OleDbConnection, ByVal pTransacao As Mono.Data.Sqlite.SqliteTransaction)
            mConexao = pConexao
            Sqlite = pTransacao
        End Sub

        Public Sub Commit()
            Sqlite.Commit()
            mConexao.Transacao = Nothing
        End Sub

        Public Sub Rollback()
            Sqlite.Rollback()
            mConexao.Transacao = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub

    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public OleDbType As OleDbType
        Public Size As Integer
        Public Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits System.Collections.ObjectModel.Collection(Of OleDbParameter)

        Public Overloads Function Add(ByVal pNome As String, ByVal pTipo As OleDbType, Optional ByVal pTamanho As Integer = 0) As OleDbParameter
            Dim lParametro As New OleDbParameter With {.ParameterName = pNome, .OleDbType = pTipo, .Size = pTamanho}
            Add(lParametro)
            Return lParametro
        End Function

        Public Function AddWithValue(ByVal pNome As String, ByVal pValor As Object) As OleDbParameter
            Dim lParametro As New OleDbParameter With {.ParameterName = pNome, .Value = pValor}
            Add(lParametro)
            Return lParametro
        End Function

    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public CommandText As String
        Public Connection As OleDbConnection
        ''' <summary>
        ''' Never handed to the SQLite command, so statements run in whatever transaction the
        ''' connection has open; the real OleDbCommand throws InvalidOperationException when the
        ''' connection has a pending transaction that this field does not name.
        ''' </summary>
        Public Transaction As OleDbTransaction
        Public CommandTimeout As Integer = 30
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal pSQL As String, Optional ByVal pConexao As OleDbConnection = Nothing, Optional ByVal pTransacao As OleDbTransaction = Nothing)
            CommandText = pSQL
            Connection = pConexao
            Transaction = pTransacao
        End Sub

        ''' <summary>The SQLite command for this text and these positional parameters.</summary>
        Friend Function Prepara() As Mono.Data.Sqlite.SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("A conexão não está aberta.")
            End If
            Dim lComando As New Mono.Data.Sqlite.SqliteCommand(Dialeto.Traduz(CommandText, Connection), Connection.Sqlite)
            lComando.CommandTimeout = CommandTimeout
            For Each lParametro As OleDbParameter In Parameters
                ' Only the value, put in SQL Server's form by Dialeto.Valor, is bound by position;
                ' OleDbType and Size are ignored here, whereas OLE DB converts the value to the
                ' declared type before binding it.
                lComando.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = Dialeto.Valor(lParametro.Value)})
            Next
            Return lComando
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                If Servidor.Executa(CommandText) Then Return -1
                Using lComando As Mono.Data.Sqlite.SqliteCommand = Prepara()
                    Return lComando.ExecuteNonQuery()
                End Using
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteScalar() As Object
            Try
                Using lComando As Mono.Data.Sqlite.SqliteCommand = Prepara()
                    Return lComando.ExecuteScalar()
                End Using
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Return New OleDbDataReader(Prepara().ExecuteReader())
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OleDbDataReader
        Implements IDisposable

        Private mLeitor As Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(ByVal pLeitor As Mono.Data.Sqlite.SqliteDataReader)
            mLeitor = pLeitor
        End Sub

        Default Public ReadOnly Property Item(ByVal pNome As String) As Object
            Get
                Return mLeitor(pNome)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal pIndice As Integer) As Object
            Get
                Return mLeitor(pIndice)
            End Get
        End Property

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return mLeitor.HasRows
            End Get
        End Property

        Public ReadOnly Property IsClosed() As Boolean
            Get
                Return mLeitor.IsClosed
            End Get
        End Property

        Public Function Read() As Boolean
            Return mLeitor.Read()
        End Function

        ''' <summary>
        ''' CStr turns a number or a date into text here, whereas the real OleDbDataReader.GetString
        ''' throws InvalidCastException for a column that does not hold a string.
        ''' </summary>
        Public Function GetString(ByVal pIndice As Integer) As String
            Return CStr(mLeitor(pIndice))
        End Function

        Public Sub Close()
            mLeitor.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mLeitor.Dispose()
        End Sub

    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public SelectCommand As OleDbCommand

        Public Sub New(ByVal pComando As OleDbCommand)
            SelectCommand = pComando
        End Sub

        Public Sub New(ByVal pSQL As String, ByVal pConexao As OleDbConnection)
            SelectCommand = New OleDbCommand(pSQL, pConexao)
        End Sub

        Public Sub New(ByVal pSQL As String, ByVal pConnectionString As String)
            SelectCommand = New OleDbCommand(pSQL, New OleDbConnection(pConnectionString))
        End Sub

        ''' <summary>As OLE DB's adapter: opens a closed connection for the fill and closes it
        ''' again, leaves an open one open.</summary>
        Public Function Fill(ByVal pDataSet As DataSet, Optional ByVal pTabela As String = "Table") As Integer
            Dim lAbriu As Boolean = SelectCommand.Connection.State <> ConnectionState.Open
            If lAbriu Then SelectCommand.Connection.Open()
            Try
                Using lAdaptador As New Mono.Data.Sqlite.SqliteDataAdapter(SelectCommand.Prepara())
                    Return lAdaptador.Fill(pDataSet, pTabela)
                End Using
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New OleDbException(ex.Message, ex)
            Finally
                If lAbriu Then SelectCommand.Connection.Close()
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
