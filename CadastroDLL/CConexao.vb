Namespace CadastroDLL

    ''' <summary>
    ''' The program's database connection: reads Sgp.ini as the program does (drive, folders,
    ''' database names, SGBD) and opens the one connection that every data class of this library
    ''' uses. Methods log failures and return False, "" or an empty DataSet instead of throwing.
    ''' </summary>
    Public Class CConexao

        ''' <summary>
        ''' Uses the ANSI Win32 call. It fills lpReturnedString and returns the number of characters
        ''' it copied, without the terminating null. LeINI relies on that count.
        ''' </summary>
        Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

        ' Conexão compartilhada por todas as classes
        Friend Shared Conn As OleDb.OleDbConnection
        ''' <summary>
        ''' This field is Shared, so there is one pending transaction for the whole process.
        ''' Starting a transaction from any instance replaces the one another instance started.
        ''' </summary>
        Private Shared mTransacao As OleDb.OleDbTransaction

        ''' <summary>
        ''' These three fields are filled once by the constructor. Opening the connection again
        ''' later reuses the same string; it does not re-read Sgp.ini.
        ''' </summary>
        Private mConexaoDrive As String
        Private mConexaoDiretorio As String
        Private mConexaoConnectionString As String

        ReadOnly Property Drive() As String
            Get
                Drive = mConexaoDrive
            End Get
        End Property

        ReadOnly Property Diretorio() As String
            Get
                Diretorio = mConexaoDiretorio
            End Get
        End Property

        ''' <summary>Builds the connection string from Sgp.ini, the same one the program builds in
        ''' MenuPersonalizado; AbreConexao opens it.</summary>
        Sub New()
            ' Passing "" selects the program's own catalog. The catalog is then derived from "Nome
            ' Interno BD".
            Me.New("")
        End Sub

        ''' <summary>pCatalogo: another database of the same server (ComunicaDLL's); "" for the program's.</summary>
        Protected Sub New(ByVal pCatalogo As String)
            Const lArquivoINI As String = "c:\Bradeza.Net\Sgp.ini"
            ' "Nome do Banco de Dados" has two uses. Under ACCESS it is the file name appended to
            ' drive and folder; otherwise it becomes the SQL Server DATA SOURCE.
            Dim lNomeBancoDados As String = LeINI("LOCAL", "Nome do Banco de Dados", lArquivoINI)
            Dim lNomeInternoBD As String = LeINI("LOCAL", "Nome Interno BD", lArquivoINI)

            mConexaoDrive = LeINI("LOCAL", "Drive", lArquivoINI)
            mConexaoDiretorio = LeINI("LOCAL", "Diretorio BD", lArquivoINI)
            ' The catalog always starts with sgp_data. A value of "2" becomes "sgp_data2". An
            ' empty value becomes "sgp_data". The value "sgp_data" itself is kept as is.
            If lNomeInternoBD <> "sgp_data" Then lNomeInternoBD = "sgp_data" & lNomeInternoBD
            ' A non-empty pCatalogo replaces the derived catalog entirely.
            If pCatalogo <> "" Then lNomeInternoBD = pCatalogo
            If LeINI("SGBD", "Gerenciador de Banco de Dados", lArquivoINI) = "ACCESS" Then
                ' Drive, folder and file name are joined without separators, so the INI values
                ' must carry their own backslashes. For example, "C:" + "\Dados\" + the file name.
                mConexaoConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & mConexaoDrive & mConexaoDiretorio & lNomeBancoDados
            Else
                mConexaoConnectionString = "PROVIDER=SQLOLEDB.1;DATA SOURCE=" & lNomeBancoDados & ";INITIAL CATALOG=" & lNomeInternoBD & ";USER ID=sa;"
            End If
        End Sub

        Friend Shared Function LeINI(ByVal pSecao As String, ByVal pChave As String, ByVal pArquivo As String) As String
            ' A buffer of 255 null characters for the API to write into. Longer values come back
            ' cut to 254 characters.
            Dim lBuffer As New String(Chr(0), 255)
            Dim lTamanho As Integer = GetPrivateProfileString(pSecao, pChave, "", lBuffer, Len(lBuffer), pArquivo)
            ' Keeps only the characters the call copied. A missing key yields the default "", so
            ' the count is 0 and the result is "".
            Return Left(lBuffer, lTamanho)
        End Function

        ''' <summary>Appends to SGP_DLL_dd_MM_yyyy.LOG in the current folder, as the program's
        ''' CriaLogSGP does to its own log.</summary>
        Friend Shared Sub CriaLog(ByVal pLinhaDeLog As String, ByVal pMensagemErro As String, ByVal pDetalhe As String)
            ' Any error writing the log is swallowed. That keeps CriaLog from throwing out of the
            ' Catch blocks that call it.
            Try
                Dim lLinha As String = Format(Now(), "HH:mm:ss") & " - "
                ' The relative name puts the log in the current working folder, one file per day.
                ' The True argument appends to it.
                Using lArquivo As New IO.StreamWriter("SGP_DLL_" & Format(Now(), "dd_MM_yyyy") & ".LOG", True)
                    lArquivo.WriteLine(lLinha & pLinhaDeLog)
                    If pMensagemErro <> "" Then lArquivo.WriteLine(lLinha & "Mensagem de Erro:" & pMensagemErro)
                    If pDetalhe <> "" Then lArquivo.WriteLine(lLinha & "Detalhe:" & pDetalhe)
                End Using
            Catch
            End Try
        End Sub

        ''' <summary>The connection the methods use: the shared one; ComunicaDLL's CConexao has its
        ''' database's.</summary>
        Protected Overridable Property Conexao() As OleDb.OleDbConnection
            Get
                ' In this class the property reads and writes the shared Conn. A subclass can
                ' override it to keep a separate connection.
                Return Conn
            End Get
            Set(ByVal value As OleDb.OleDbConnection)
                Conn = value
            End Set
        End Property

        Function AbreConexao() As Boolean
            AbreConexao = False
            Try
                ' Closes the current connection before replacing it. Because Conexao is shared
                ' here, this affects every data class.
                If Not Conexao Is Nothing AndAlso Conexao.State = ConnectionState.Open Then Conexao.Close()
                ' If building the connection throws, the old, now closed connection stays in place
                ' and False is returned.
                Conexao = New OleDb.OleDbConnection(mConexaoConnectionString)
                Conexao.Open()
                AbreConexao = True
            Catch ex As Exception
                CriaLog(Me.GetType.Name + ":AbreConexao - Erro inesperado", ex.Message, "mConexaoConnectionString: " & mConexaoConnectionString)
            End Try
        End Function

        Function FechaConexao() As Boolean
            FechaConexao = False
            Try
                ' Returns True only when an open connection was closed. An already closed one
                ' gives False without logging. A connection never opened raises an error, which is
                ' logged.
                If Conexao.State = ConnectionState.Open Then
                    Conexao.Close()
                    FechaConexao = True
                End If
            Catch ex As Exception
                CriaLog(Me.GetType.Name + ":FechaConexao - Erro inesperado", ex.Message, "")
            End Try
        End Function

        Sub IniciaTransacao()
            ' Needs an open connection from AbreConexao. ConfirmaTransacao and DesfazTransacao
            ' need this call first; none of the three catch exceptions.
            mTransacao = Conexao.BeginTransaction()
        End Sub

        Sub ConfirmaTransacao()
            mTransacao.Commit()
        End Sub

        Sub DesfazTransacao()
            mTransacao.Rollback()
        End Sub

        Function ExecutaComandoSQLSemRetorno(ByVal pSQL As String, ByVal pTempo As Short) As Boolean
            ExecutaComandoSQLSemRetorno = False
            Try
                Dim lComando As New OleDb.OleDbCommand(pSQL, Conexao)
                ' The timeout is in seconds, and 0 lets the command wait without limit.
                lComando.CommandTimeout = pTempo
                lComando.ExecuteNonQuery()
                ExecutaComandoSQLSemRetorno = True
            Catch ex As Exception
                CriaLog(Me.GetType.Name + ":ExecutaComandoSQLSemRetorno - Erro inesperado", ex.Message, "pSQL: " & pSQL)
            End Try
        End Function

        Function MontaDS(ByVal pSQL As String, Optional ByVal pNomeTabela As String = "Table") As DataSet
            MontaDS = New DataSet()
            Try
                Dim lAdaptador As New OleDb.OleDbDataAdapter(pSQL, Conexao)
                ' Fill opens a closed connection and closes it again afterwards. The rows land in
                ' a table named pNomeTabela, "Table" by default.
                lAdaptador.Fill(MontaDS, pNomeTabela)
            Catch ex As Exception
                CriaLog(Me.GetType.Name + ":MontaDS - Erro inesperado", ex.Message, "pSQL: " & pSQL)
                ' On error, any partly filled DataSet is replaced by an empty one. Callers see
                ' either all the rows or none.
                MontaDS = New DataSet()
            End Try
        End Function

        ''' <summary>The first column of the first row as text; "" when there is none.</summary>
        Function MontaDsComApenas1Retorno(ByVal pSQL As String, ByVal pTempo As Short) As String
            MontaDsComApenas1Retorno = ""
            Try
                Dim lComando As New OleDb.OleDbCommand(pSQL, Conexao)
                lComando.CommandTimeout = pTempo
                ' Convert.ToString turns Nothing (no rows) and DBNull into "". So "" means no row,
                ' a null value, or a failure.
                MontaDsComApenas1Retorno = Convert.ToString(lComando.ExecuteScalar())
            Catch ex As Exception
                CriaLog(Me.GetType.Name + ":MontaDsComApenas1Retorno - Erro inesperado", ex.Message, "pSQL: " & pSQL)
            End Try
        End Function

    End Class

End Namespace
