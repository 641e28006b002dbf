Imports System.Data.Odbc

Public Class cConexaoAzureMobile


    ''' <summary>
    ''' Set only by the constructor, which also copies it into the global string that
    ''' OpenGConnAzureMobile actually reads.
    ''' </summary>
    Private mStringDeConexao As String

    ReadOnly Property StringDeConexao() As String
        Get

            StringDeConexao = mStringDeConexao

        End Get
    End Property

    Public Sub New()

        mStringDeConexao = "Driver={SQL Server Native Client 10.0};Server=tcp:servidor-banco.example,1433;Database=mobile;Uid=USUARIO_PLACEHOLDER;Pwd={SENHA_PLACEHOLDER};Encrypt=yes;Connection Timeout=30;"
        ' OpenGConnAzureMobile builds its connection from this global rather than from the field,
        ' so an instance must be constructed before any connection is opened.
        gStringConexaoAzureMobile = mStringDeConexao

    End Sub

    ''' <summary>
    ''' Returns True only when OpenGConnAzureMobile succeeded; any error has already been shown to
    ''' the user there.
    ''' </summary>
    Public Function AbreConexao() As Boolean

        Dim lRet As Boolean

        lRet = False

        If OpenGConnAzureMobile() Then

            lRet = True

        End If

        AbreConexao = lRet

    End Function

    Public Function FechaConexao() As Boolean

        Dim lRet As Boolean

        lRet = False

        If CloseGConn() Then

            lRet = True

        End If

        FechaConexao = lRet

    End Function


    ''' <summary>
    ''' Replaces the shared global connection with a new one on each call and opens it;
    ''' ExecutaComandoSQL and MontaDS run against that global, so this must succeed first. On
    ''' failure the error text is shown and False is returned.
    ''' </summary>
    Public Function OpenGConnAzureMobile() As Boolean

        Dim lbOK As Boolean = False

        Try
            gConnAzureMobile = New OdbcConnection(gStringConexaoAzureMobile)
            gConnAzureMobile.Open()

            OpenGConnAzureMobile = True
            lbOK = True
            Exit Function

        Catch

            MessageBox.Show(Err.Description, "Erro: OpenGConnAzureMobile", MessageBoxButtons.OK, MessageBoxIcon.Error)

            OpenGConnAzureMobile = lbOK
            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Closes and disposes the shared global connection, so a later query needs
    ''' OpenGConnAzureMobile again; any error, such as no connection ever having been opened, is
    ''' shown and gives False.
    ''' </summary>
    Public Function CloseGConn() As Boolean

        Dim lbOK As Boolean = False

        Try

            gConnAzureMobile.Close()
            gConnAzureMobile.Dispose()

            CloseGConn = True
            lbOK = True
            Exit Function

        Catch

            MessageBox.Show(Err.Description, "Erro: CloseGConn", MessageBoxButtons.OK, MessageBoxIcon.Error)

            CloseGConn = lbOK
            Exit Function

        End Try

    End Function

    '
    'Utilizado para SELECT, INSERT, UPDATE e DELETE
    '
    Public Function ExecutaComandoSQL(ByVal pSQL As String, ByVal pTempo As Short) As Integer
        ' The result is ExecuteNonQuery's row count, or -1 after the error has been shown, so
        ' callers can tell a failure from zero rows affected.
        Dim cmd As OdbcCommand
        Dim lRetorno As Integer

        lRetorno = 0

        Try

            cmd = New OdbcCommand(pSQL, gConnAzureMobile)

            ' CommandTimeout is in seconds, so a pTempo of 30 allows the command half a minute.
            cmd.CommandTimeout = pTempo
            lRetorno = cmd.ExecuteNonQuery()

            Exit Try

        Catch

            MessageBox.Show(Err.Description, "Erro: ExecutaComandoSQL", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lRetorno = -1

        Finally

            cmd.Dispose()

        End Try

        ExecutaComandoSQL = lRetorno
    End Function

    ''' <summary>
    ''' On error the message is shown and the function result is never assigned, so the caller
    ''' receives Nothing rather than an empty DataSet.
    ''' </summary>
    Public Function MontaDS(ByVal pSQL As String) As DataSet
        Dim da As OdbcDataAdapter
        Dim ds As New DataSet

        Try

            da = New OdbcDataAdapter(pSQL, gConnAzureMobile)

            da.Fill(ds)

            MontaDS = ds

            Exit Try

        Catch
            MessageBox.Show(Err.Description, "Erro: MontaDS", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

        End Try

    End Function

End Class
