Namespace CadastroDLL

    ''' <summary>
    ''' The cloud database (catalog sgp_nuvem plus the internal database name, on the server of
    ''' Sgp.ini), where maintenance commands are run on its own connection.
    ''' </summary>
    Public Class cConexaoNuvem

        ''' <summary>
        ''' Built once by the constructor and reused by every ExecutaComandoSQLSemRetorno call, each
        ''' of which opens and closes its own connection with it.
        ''' </summary>
        Private mConexaoConnectionString As String

        Sub New()
            Const lArquivoINI As String = "c:\Bradeza.Net\Sgp.ini"
            ' The server comes from the key "Nome do Banco de Dados" of section LOCAL in Sgp.ini,
            ' and the catalog is "sgp_nuvem" with the "Nome Interno BD" value appended directly,
            ' so a value of "01" gives catalog sgp_nuvem01.
            mConexaoConnectionString = "PROVIDER=SQLOLEDB.1;DATA SOURCE=" & CConexao.LeINI("LOCAL", "Nome do Banco de Dados", lArquivoINI) &
                                       ";INITIAL CATALOG=sgp_nuvem" & CConexao.LeINI("LOCAL", "Nome Interno BD", lArquivoINI) & ";USER ID=sa;"
        End Sub

        Function ExecutaComandoSQLSemRetorno(ByVal pSQL As String, ByVal pTempo As Short) As Boolean
            ExecutaComandoSQLSemRetorno = False
            Try
                ' The Using block closes the connection even when the command throws.
                Using lConexao As New OleDb.OleDbConnection(mConexaoConnectionString)
                    lConexao.Open()
                    Dim lComando As New OleDb.OleDbCommand(pSQL, lConexao)
                    ' Timeout in seconds; with OleDb a value of 0 means wait without limit.
                    lComando.CommandTimeout = pTempo
                    lComando.ExecuteNonQuery()
                End Using
                ' Reached only when open and execute both succeeded; any exception is logged with
                ' the SQL text and the function returns False instead of throwing.
                ExecutaComandoSQLSemRetorno = True
            Catch ex As Exception
                CConexao.CriaLog(Me.GetType.Name + ":ExecutaComandoSQLSemRetorno - Erro inesperado", ex.Message, "pSQL: " & pSQL)
            End Try
        End Function

    End Class

End Namespace
