' Keeps one shared OleDb connection and an optional shared transaction in module fields, and every
' database call here reads both. cTefConexao builds the connection text, opens and closes the
' connection, and starts, commits or rolls back the transaction. cTefCliente maps one row of the
' Cliente table to properties and inserts, updates, deletes or reads it through that same
' connection. FiltroDateTimeXml is an XML writer that rewrites the text of chosen elements as
' plain dates. The connection must be open before any command runs, and each command built while a
' transaction is open joins it. Most failures are logged through CriaLogSGP and returned as False,
' an empty DataSet or an empty text rather than thrown.
Imports Microsoft.Win32
Imports OleDb
Imports System.Threading
Imports ComunicaDLL
Imports System.Text

#Region "FiltroDateTimeXML"
''' <summary>
''' XML writer that rewrites the text of chosen elements in the yyyy-MM-dd form and passes all other
''' output through unchanged. It writes UTF-8 to the named file.
''' </summary>
Public Class FiltroDateTimeXml
    Inherits System.Xml.XmlTextWriter
    ''' <summary>
    ''' Element names whose text is rewritten. Each name is compared with the element's local name
    ''' ignoring case, so "Data" also matches "DATA".
    ''' </summary>
    Dim _datasParaAlterar As String()
    ''' <summary>
    ''' Set by WriteStartElement when the element just opened is in the list, and read by the next
    ''' WriteString.
    ''' </summary>
    Dim _alterar As Boolean
    Sub New(ByVal arquivo As String, ByVal datasParaAlterar As String())
        MyBase.New(arquivo, Encoding.UTF8)
        Me._datasParaAlterar = datasParaAlterar
        ' Writes the XML declaration with standalone="yes" as soon as the writer exists, so
        ' callers go straight to writing elements.
        Me.WriteStartDocument(True)
    End Sub
    ''' <summary>
    ''' The loop does not stop at the first match. A later name cannot clear the flag, so one match
    ''' is enough to set it.
    ''' </summary>
    Public Overrides Sub WriteStartElement(ByVal prefix As String, ByVal localName As String, ByVal ns As String)
        MyBase.WriteStartElement(prefix, localName, ns)
        Me._alterar = False
        Dim data As String
        For Each data In Me._datasParaAlterar
            If data.ToLower = localName.ToLower Then
                Me._alterar = True
            End If
        Next
    End Sub
    Public Overrides Sub WriteString(ByVal text As String)
        If Me._alterar = True Then
            ' Date.Parse follows the current culture, so the text must be a date that culture can
            ' read, or a FormatException reaches the caller. Any time part is dropped.
            text = Date.Parse(text).ToString("yyyy-MM-dd")
            ' The flag is also cleared when any element starts, so an empty matched element does
            ' not mark the text of a later element.
            Me._alterar = False
        End If
        MyBase.WriteString(text)
    End Sub
End Class
#End Region

#Region "TefCliente"

''' <summary>
''' One row of the Cliente table held in fields. Incluir, Alterar and Excluir write it, and
''' LocalizarCodigo reads a row into the properties. Every command uses the shared gTefConn and
''' gTefTrans, and the SQL is built in the shared gSQL text.
''' </summary>
Public Class cTefCliente

    ' Declara as variaveis
    Private mCodigo As Integer
    Private mRazaoSocial As String
    Private mNomeFantasia As String
    Private mCNPJ As String
    Private mEndereco As String
    Private mBairro As String
    Private mCidade As String
    Private mUF As String
    Private mCEP As String
    Private mTelefone As String
    Private mResponsavel As String
    Private mContatoParaSuporte As String
    Private mDataCadastro As Date
    Private mObservacao As String
    Private mFrota As Boolean
    Private mInativo As Boolean
    Private mEmail As String
    Private mCodigoBandeira As Integer

    ' Objetos genericos para o banco de dados
    Private daTabela As OleDbDataAdapter
    ''' <summary>
    ''' Reader opened by Localizar. Campo reads columns of its current row.
    ''' </summary>
    Private drTabela As OleDbDataReader
    ''' <summary>
    ''' Command shared by all methods. Each method replaces it and disposes it when done, except
    ''' Localizar when pFecha is False.
    ''' </summary>
    Private cmd As OleDbCommand

    ' Define a propriedade Codigo
    Property Codigo() As Integer
        Get
            Codigo = mCodigo
        End Get
        Set(ByVal Value As Integer)
            mCodigo = Value
        End Set
    End Property

    ' Define a propriedade RazaoSocial
    Property RazaoSocial() As String
        Get
            RazaoSocial = mRazaoSocial
        End Get
        Set(ByVal Value As String)
            mRazaoSocial = Value
        End Set
    End Property

    ' Define a propriedade NomeFantasia
    Property NomeFantasia() As String
        Get
            NomeFantasia = mNomeFantasia
        End Get
        Set(ByVal Value As String)
            mNomeFantasia = Value
        End Set
    End Property

    ' Define a propriedade CNPJ
    Property CNPJ() As String
        Get
            CNPJ = mCNPJ
        End Get
        Set(ByVal Value As String)
            mCNPJ = Value
        End Set
    End Property

    ' Define a propriedade Endereco
    Property Endereco() As String
        Get
            Endereco = mEndereco
        End Get
        Set(ByVal Value As String)
            mEndereco = Value
        End Set
    End Property

    ' Define a propriedade Bairro
    Property Bairro() As String
        Get
            Bairro = mBairro
        End Get
        Set(ByVal Value As String)
            mBairro = Value
        End Set
    End Property

    ' Define a propriedade Cidade
    Property Cidade() As String
        Get
            Cidade = mCidade
        End Get
        Set(ByVal Value As String)
            mCidade = Value
        End Set
    End Property

    ' Define a propriedade UF
    Property UF() As String
        Get
            UF = mUF
        End Get
        Set(ByVal Value As String)
            mUF = Value
        End Set
    End Property

    ' Define a propriedade CEP
    Property CEP() As String
        Get
            CEP = mCEP
        End Get
        Set(ByVal Value As String)
            mCEP = Value
        End Set
    End Property

    ' Define a propriedade Telefone
    Property Telefone() As String
        Get
            Telefone = mTelefone
        End Get
        Set(ByVal Value As String)
            mTelefone = Value
        End Set
    End Property

    ' Define a propriedade Responsavel
    Property Responsavel() As String
        Get
            Responsavel = mResponsavel
        End Get
        Set(ByVal Value As String)
            mResponsavel = Value
        End Set
    End Property

    ' Define a propriedade ContatoParaSuporte
    Property ContatoParaSuporte() As String
        Get
            ContatoParaSuporte = mContatoParaSuporte
        End Get
        Set(ByVal Value As String)
            mContatoParaSuporte = Value
        End Set
    End Property

    ' Define a propriedade DataCadastro
    Property DataCadastro() As Date
        Get
            DataCadastro = mDataCadastro
        End Get
        Set(ByVal Value As Date)
            mDataCadastro = Value
        End Set
    End Property

    ' Define a propriedade Observacao
    Property Observacao() As String
        Get
            Observacao = mObservacao
        End Get
        Set(ByVal Value As String)
            mObservacao = Value
        End Set
    End Property

    ' Define a propriedade Frota
    Property Frota() As Boolean
        Get
            Frota = mFrota
        End Get
        Set(ByVal Value As Boolean)
            mFrota = Value
        End Set
    End Property

    ' Define a propriedade Inativo
    Property Inativo() As Boolean
        Get
            Inativo = mInativo
        End Get
        Set(ByVal Value As Boolean)
            mInativo = Value
        End Set
    End Property

    ' Define a propriedade Email
    Property Email() As String
        Get
            Email = mEmail
        End Get
        Set(ByVal Value As String)
            mEmail = Value
        End Set
    End Property

    ' Define a propriedade CodigoBandeira
    Property CodigoBandeira() As Integer
        Get
            CodigoBandeira = mCodigoBandeira
        End Get
        Set(ByVal Value As Integer)
            mCodigoBandeira = Value
        End Set
    End Property

    ''' <summary>
    ''' Saves every property into the row whose key is pCodigo. Codigo is also set, so pCodigo holds
    ''' the old key and the Codigo property the new one. For example, pCodigo 5 with Codigo 7 moves
    ''' row 5 to key 7.
    ''' </summary>
    Function Alterar(ByVal pCodigo As Integer) As Boolean

        Alterar = False

        Try

            gSQL = "UPDATE " & "Cliente" & " SET "
            gSQL = gSQL + "Codigo = ?, [Razao Social] = ?, [Nome Fantasia] = ?, CNPJ = ?, Endereco = ?, "
            gSQL = gSQL + "Bairro = ?, Cidade = ?, UF = ?, CEP = ?, Telefone = ?, "
            gSQL = gSQL + "Responsavel = ?, [Contato para Suporte] = ?, [Data do Cadastro] = ?, Observacao = ?, Frota = ?, "
            gSQL = gSQL + "Inativo = ?, Email = ?, [Codigo da Bandeira] = ?"
            gSQL = gSQL + " WHERE Codigo = ?"
            cmd = New OleDbCommand(gSQL, gTefConn)
            cmd.Transaction = gTefTrans
            AdicionaCampos(cmd)
            ' OleDb parameters are positional. The key must come after the 18 field values to fill
            ' the last "?" in the WHERE clause.
            AdicionaParametro(cmd, pCodigo)

            ' Zero affected rows means no row had that key. The result stays False and the attempt
            ' is logged.
            If cmd.ExecuteNonQuery() > 0 Then
                Alterar = True
            Else
                CriaLogSGP(Me.GetType.Name + ":Alterar - Erro ao alterar registro.", Err.Description, gSQL)
            End If

        Catch
            CriaLogSGP(Me.GetType.Name + ":Alterar - Erro não identificado.", Err.Description, gSQL)
        Finally
            cmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Deletes the row with key pCodigo. It returns True only if at least one row was removed.
    ''' </summary>
    Function Excluir(ByVal pCodigo As Integer) As Boolean

        Excluir = False

        Try

            gSQL = "DELETE FROM " & "Cliente"
            ' The key is an Integer, so the text added here holds only digits and an optional
            ' minus sign.
            gSQL = gSQL + " WHERE Codigo = " & CStr(pCodigo)
            cmd = New OleDbCommand(gSQL, gTefConn)
            cmd.Transaction = gTefTrans

            If cmd.ExecuteNonQuery() > 0 Then
                Excluir = True
            Else
                CriaLogSGP(Me.GetType.Name + ":Excluir - Erro ao excluir registro.", Err.Description, gSQL)
            End If

        Catch
            CriaLogSGP(Me.GetType.Name + ":Excluir - Erro não identificado.", Err.Description, gSQL)
        Finally
            cmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Inserts the current property values as a new row and returns True when a row was added.
    ''' </summary>
    Function Incluir() As Boolean
        ' Inclui um registro no banco de dados

        Incluir = False

        Try

            gSQL = "INSERT INTO " & "Cliente" & " ( Codigo, [Razao Social], [Nome Fantasia], CNPJ, Endereco, "
            gSQL = gSQL + "Bairro, Cidade, UF, CEP, Telefone, "
            gSQL = gSQL + "Responsavel, [Contato para Suporte], [Data do Cadastro], Observacao, Frota, "
            gSQL = gSQL + "Inativo, Email, [Codigo da Bandeira] ) VALUES ( "
            ' The 18 markers are filled in column order by AdicionaCampos.
            gSQL = gSQL + "?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ? )"
            cmd = New OleDbCommand(gSQL, gTefConn)
            cmd.Transaction = gTefTrans
            AdicionaCampos(cmd)

            If cmd.ExecuteNonQuery() > 0 Then
                Incluir = True
            Else
                CriaLogSGP(Me.GetType.Name + ":Incluir - Erro ao incluir registro.", Err.Description, gSQL)
            End If

        Catch
            CriaLogSGP(Me.GetType.Name + ":Incluir - Erro não identificado.", Err.Description, gSQL)
        Finally
            cmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reads the row with key pCodigo into the properties and closes the reader. It returns False
    ''' when no row matches or a read fails. If no row matches, the properties keep their earlier
    ''' values.
    ''' </summary>
    Function LocalizarCodigo(ByVal pCodigo As Integer) As Boolean
        ' Localiza um registro no banco de dados através do campo chave

        Dim xCondicao As String = "WHERE Codigo = " & CStr(pCodigo)
        LocalizarCodigo = False

        gSQL = PreparaSQL(xCondicao)
        LocalizarCodigo = Localizar(1, True, True, True)

    End Function

    ''' <summary>
    ''' Runs pSQL and fills a table named "Cliente" in a new DataSet. On failure it logs and returns
    ''' an empty DataSet.
    ''' </summary>
    Function MontaDS(ByVal pSQL As String) As DataSet
        ' Monta um DataSet de acordo com o comando SQL solicitado

        MontaDS = New DataSet()

        Try
            daTabela = New OleDbDataAdapter(pSQL, gTefConn)
            daTabela.SelectCommand.Transaction = gTefTrans
            daTabela.Fill(MontaDS, "Cliente")
        Catch
            CriaLogSGP(Me.GetType.Name + ":MontaDS - Erro não identificado.", Err.Description, pSQL)
            MontaDS = New DataSet()
        Finally
        End Try

    End Function

    ''' <summary>
    ''' The order here must match the column order of the INSERT and the SET list in Alterar. Moving
    ''' a line would put values into the wrong columns.
    ''' </summary>
    Private Sub AdicionaCampos(ByVal pComando As OleDbCommand)
        AdicionaParametro(pComando, mCodigo)
        AdicionaParametro(pComando, mRazaoSocial)
        AdicionaParametro(pComando, mNomeFantasia)
        AdicionaParametro(pComando, mCNPJ)
        AdicionaParametro(pComando, mEndereco)
        AdicionaParametro(pComando, mBairro)
        AdicionaParametro(pComando, mCidade)
        AdicionaParametro(pComando, mUF)
        AdicionaParametro(pComando, mCEP)
        AdicionaParametro(pComando, mTelefone)
        AdicionaParametro(pComando, mResponsavel)
        AdicionaParametro(pComando, mContatoParaSuporte)
        AdicionaParametro(pComando, mDataCadastro)
        AdicionaParametro(pComando, mObservacao)
        AdicionaParametro(pComando, mFrota)
        AdicionaParametro(pComando, mInativo)
        AdicionaParametro(pComando, mEmail)
        AdicionaParametro(pComando, mCodigoBandeira)
    End Sub

    ''' <summary>
    ''' Text fields that are Nothing become database NULL. Integer, Boolean and Date fields are
    ''' never Nothing, so they always pass their value. Dates get an explicit OleDbType.Date instead
    ''' of an inferred type.
    ''' </summary>
    Private Sub AdicionaParametro(ByVal pComando As OleDbCommand, ByVal pValor As Object)
        If pValor Is Nothing Then
            pComando.Parameters.AddWithValue("?", DBNull.Value)
        ElseIf TypeOf pValor Is Date Then
            pComando.Parameters.Add("?", OleDbType.Date).Value = pValor
        Else
            pComando.Parameters.AddWithValue("?", pValor)
        End If
    End Sub

    Private Sub AtribuiValor()
        Dim xLocal As Short

        Try

            ' xLocal records which field was being read, so the log shows where it failed. A NULL
            ' column is read as Nothing: an empty text, False, 0 or the empty date. On a failure
            ' the error goes on to Localizar, which then returns False.
            xLocal = 1
            Codigo = Campo("Codigo")
            xLocal = 2
            RazaoSocial = Campo("Razao Social")
            xLocal = 3
            NomeFantasia = Campo("Nome Fantasia")
            xLocal = 4
            CNPJ = Campo("CNPJ")
            xLocal = 5
            Endereco = Campo("Endereco")
            xLocal = 6
            Bairro = Campo("Bairro")
            xLocal = 7
            Cidade = Campo("Cidade")
            xLocal = 8
            UF = Campo("UF")
            xLocal = 9
            CEP = Campo("CEP")
            xLocal = 10
            Telefone = Campo("Telefone")
            xLocal = 11
            Responsavel = Campo("Responsavel")
            xLocal = 12
            ContatoParaSuporte = Campo("Contato para Suporte")
            xLocal = 13
            DataCadastro = Campo("Data do Cadastro")
            xLocal = 14
            Observacao = Campo("Observacao")
            xLocal = 15
            Frota = Campo("Frota")
            xLocal = 16
            Inativo = Campo("Inativo")
            xLocal = 17
            Email = Campo("Email")
            xLocal = 18
            CodigoBandeira = Campo("Codigo da Bandeira")

        Catch exc As Exception
            CriaLogSGP(Me.GetType.Name + ":AtribuiValor - Erro não identificado.", Err.Description, "xLocal=" & CStr(xLocal))
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads a column of the current reader row by name and turns a database NULL into Nothing.
    ''' </summary>
    Private Function Campo(ByVal pNome As String) As Object
        Campo = drTabela(pNome)
        If IsDBNull(Campo) Then Campo = Nothing
    End Function

    ''' <summary>
    ''' Runs the SELECT in gSQL. pQtdRegistro above 0 limits the row count, pLeRegistro moves to the
    ''' first row, pAtribuiValor copies that row into the properties, and pFecha closes the reader
    ''' and disposes the command afterwards. It returns True when the query ran and, if a row was
    ''' asked for, a row existed.
    ''' </summary>
    Private Function Localizar(ByVal pQtdRegistro As Short, ByVal pLeRegistro As Boolean, ByVal pAtribuiValor As Boolean, ByVal pFecha As Boolean) As Boolean
        Dim Length As Short
        Localizar = False

        Length = Len(gSQL)

        If pQtdRegistro > 0 Then
            ' Inserts the limit after the first six characters, the word SELECT. For example, with
            ' 1, "SELECT Codigo, ..." becomes "SELECT Top 1 Codigo, ...". gSQL itself is changed,
            ' so the logged text shows the limit.
            gSQL = Mid(gSQL, 1, 6) & " Top " & CStr(pQtdRegistro) & Mid(gSQL, 7, Length - 6)
        End If

        Try

            cmd = New OleDbCommand(gSQL, gTefConn)
            cmd.Transaction = gTefTrans
            drTabela = cmd.ExecuteReader()

            If pLeRegistro Then

                If drTabela.Read Then
                    If pAtribuiValor Then
                        AtribuiValor()
                    End If
                    ' Set only after AtribuiValor returns. If AtribuiValor rethrows, the Catch
                    ' below logs and the result stays False.
                    Localizar = True
                End If

            Else

                Localizar = True

            End If

        Catch
            CriaLogSGP(Me.GetType.Name + ":Localizar - Erro não identificado.", Err.Description, gSQL)
        Finally
            ' With pFecha False, the reader and command stay open in drTabela and cmd for further
            ' reads.
            If pFecha = True Then
                If drTabela IsNot Nothing Then drTabela.Close()
                cmd.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Builds the SELECT of all 18 columns in the same order as AdicionaCampos. pCondicao and
    ''' pTipoOrdem are appended as given, for example "WHERE Codigo = 3" and "ORDER BY Codigo". Trim
    ''' removes the trailing spaces left when either is empty.
    ''' </summary>
    Private Function PreparaSQL(ByVal pCondicao As String, Optional ByVal pTipoOrdem As String = "") As String

        PreparaSQL = ""

        ' A ordem influi na chave primaria: Codigo
        PreparaSQL = Trim("SELECT Codigo, [Razao Social], [Nome Fantasia], CNPJ, Endereco, Bairro, Cidade, UF, CEP, Telefone, Responsavel, [Contato para Suporte], [Data do Cadastro], Observacao, Frota, Inativo, Email, [Codigo da Bandeira] FROM " & "Cliente" & " " & pCondicao & " " & pTipoOrdem)

    End Function

End Class

#End Region

#Region "Conexao"

''' <summary>
''' Builds the connection text in the constructor and then manages the shared gTefConn and
''' gTefTrans. The expected order is AbreConexao, an optional IniciaTransacao, the commands,
''' ConfirmaTransacao or DesfazTransacao, and then FechaConexao.
''' </summary>
Public Class cTefConexao

    ' Declara as variaveis
    Private mConexaoDrive As String
    Private mConexaoDiretorio As String
    Private mConexaoBaseDados As String
    Private mConexaoConnectionString As String

    ' Objetos genericos para o banco de dados
    Private cmd As OleDbCommand

    ' Define a propriedade Drive como "Get"
    ReadOnly Property Drive() As String
        Get
            Drive = mConexaoDrive
        End Get
    End Property

    ' Define a propriedade Diretorio como "Get"
    ReadOnly Property Diretorio() As String
        Get
            Diretorio = mConexaoDiretorio
        End Get
    End Property

    ' Define a propriedade BaseDados como "Get"
    ReadOnly Property BaseDados() As String
        Get
            BaseDados = mConexaoBaseDados
        End Get
    End Property

    ' Define a propriedade ConnectionString como "Get"
    ReadOnly Property ConnectionString() As String
        Get
            ConnectionString = mConexaoConnectionString
        End Get
    End Property

    ''' <summary>
    ''' Each call creates and opens a new connection in gTefConn, replacing the one held before. It
    ''' returns False and logs if opening fails.
    ''' </summary>
    Function AbreConexao() As Boolean
        ' Rotina que abre conexão

        AbreConexao = False

        Try

            gTefConn = New OleDbConnection(mConexaoConnectionString)
            gTefConn.Open()
            AbreConexao = True

        Catch
            CriaLogSGP(Me.GetType.Name + ":AbreConexao - Erro inesperado", Err.Description, "mConexaoConnectionString: " & mConexaoConnectionString)
        End Try

    End Function

    ''' <summary>
    ''' Needs a transaction started by IniciaTransacao. Clearing gTefTrans makes later commands run
    ''' outside any transaction.
    ''' </summary>
    Sub ConfirmaTransacao()

        gTefTrans.Commit()
        gTefTrans = Nothing

    End Sub

    Function ConexaoAberta() As Boolean

        ConexaoAberta = False

        ' Reads gTefConn directly, so AbreConexao must have run at least once.
        If gTefConn.State = ConnectionState.Open Then
            ConexaoAberta = True
        End If

    End Function

    ''' <summary>
    ''' Rolls back all work done since IniciaTransacao and clears gTefTrans, as ConfirmaTransacao
    ''' does.
    ''' </summary>
    Sub DesfazTransacao()

        gTefTrans.Rollback()
        gTefTrans = Nothing

    End Sub

    ''' <summary>
    ''' Runs a statement that returns no rows and reports only whether it ran. The affected row
    ''' count is discarded.
    ''' </summary>
    Function ExecutaComandoSQLSemRetorno(ByVal pSQL As String, ByVal pTempo As Short) As Boolean
        ExecutaComandoSQLSemRetorno = False

        Try
            cmd = New OleDbCommand(pSQL, gTefConn)
            cmd.Transaction = gTefTrans
            ' pTempo is in seconds. In ADO.NET a value of 0 means no time limit.
            cmd.CommandTimeout = pTempo
            cmd.ExecuteNonQuery()
            ExecutaComandoSQLSemRetorno = True
        Catch
            CriaLogSGP(Me.GetType.Name + ":ExecutaComandoSQLSemRetorno - Erro inesperado", Err.Description, "pSQL: " & pSQL)
        Finally
            cmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when it actually closed an open connection. A connection that is already
    ''' closed gives False.
    ''' </summary>
    Function FechaConexao() As Boolean
        FechaConexao = False

        Try

            If gTefConn.State = ConnectionState.Open Then
                gTefConn.Close()
                FechaConexao = True
            End If

        Catch exc As Exception
            CriaLogSGP(Me.GetType.Name + ":FechaConexao - Erro inesperado", Err.Description, "State: " & If(gTefConn Is Nothing, "Nothing", CStr(gTefConn.State)))
        End Try

    End Function

    ''' <summary>
    ''' Every command built from now on joins this transaction until it is committed or rolled back.
    ''' </summary>
    Sub IniciaTransacao()

        gTefTrans = gTefConn.BeginTransaction()

    End Sub

    ''' <summary>
    ''' Works like cTefCliente.MontaDS, but the table name is passed in. The adapter is local, so it
    ''' does not change any shared state.
    ''' </summary>
    Function MontaDS(ByVal pSQL As String, ByVal pNomeTabela As String) As DataSet
        Dim daTabela As OleDbDataAdapter

        MontaDS = New DataSet()

        Try

            daTabela = New OleDbDataAdapter(pSQL, gTefConn)
            daTabela.SelectCommand.Transaction = gTefTrans
            daTabela.Fill(MontaDS, pNomeTabela)

        Catch
            CriaLogSGP(Me.GetType.Name + ":MontaDS - Erro inesperado", Err.Description, "pSQL: " & pSQL)
            MontaDS = New DataSet()
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Returns the first column of the first row. When no row comes back, the result is Nothing
    ''' rather than the empty text. On an error it stays "".
    ''' </summary>
    Function MontaDsComApenas1Retorno(ByVal pSQL As String, ByVal pTempo As Short) As String

        MontaDsComApenas1Retorno = ""

        Try
            cmd = New OleDbCommand(pSQL, gTefConn)
            cmd.Transaction = gTefTrans
            cmd.CommandTimeout = pTempo
            MontaDsComApenas1Retorno = cmd.ExecuteScalar
        Catch
            CriaLogSGP(Me.GetType.Name + ":MontaDsComApenas1Retorno - Erro inesperado", Err.Description, "pSQL: " & pSQL)
        Finally
            cmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Resolves the drive and database name from the shared gDrive and gNomeBancoDados, then sets
    ''' the database-type flags and the connection text. Errors are logged, not thrown.
    ''' </summary>
    Sub New()
        Dim xDrive As String

        Try

            Call ChamaDrive()
            xDrive = gDrive
            mConexaoDrive = xDrive
            mConexaoBaseDados = gNomeBancoDados

            ' Passar para SQL
            bdAccess = False
            bdMySql = False
            bdSqlServer = False
            bdOracle = False

            ' The flags are cleared and then only bdSqlServer is set, so the SQL Server branch is
            ' the one that builds the connection text.
            bdSqlServer = True
            If bdAccess = True Then
                mConexaoConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0" _
                                            & ";Persist Security Info=False" _
                                            & ";Data Source=" & mConexaoDrive & mConexaoDiretorio & mConexaoBaseDados
            ElseIf bdSqlServer = True Then
                mConexaoConnectionString = "PROVIDER=SQLOLEDB.1" _
                                            & ";DATA SOURCE=192.168.1.7,4848" _
                                            & ";INITIAL CATALOG=TefBradeza" _
                                            & ";USER ID=sa" _
                                            & ";PASSWORD=" & gSenhaBD & ";"
                mConexaoConnectionString = "PROVIDER=SQLOLEDB.1" _
                                            & ";DATA SOURCE=203.0.113.10,4848" _
                                            & ";INITIAL CATALOG=TefBradeza" _
                                            & ";USER ID=sa" _
                                            & ";PASSWORD=" & gSenhaBD & ";"

            End If

        Catch exc As Exception
            CriaLogSGP(Me.GetType.Name + ":New - Erro inesperado", Err.Description, "mConexaoConnectionString: " & mConexaoConnectionString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the connection's wait time in seconds. If reading it fails, the error is ignored and
    ''' the function returns 0.
    ''' </summary>
    Function TimeOut() As Integer
        ' Tempo de espera da conexao

        Try
            TimeOut = gTefConn.ConnectionTimeout
        Catch exc As Exception
        End Try

    End Function

End Class

#End Region

''' <summary>
''' Holds the connection and transaction shared by both classes. Any code that replaces gTefConn
''' changes what every later command uses.
''' </summary>
Module mTefFuncoesDiversas

    ' Objetos genericos para o banco de dados
    Public gTefConn As OleDbConnection
    ''' <summary>
    ''' Nothing when no transaction is open. Commands then run with no transaction.
    ''' </summary>
    Friend gTefTrans As OleDbTransaction

    ''' <summary>
    ''' Opens a new shared connection from the given text and returns False, after logging, if
    ''' opening fails.
    ''' </summary>
    Private Function OpenGConn(ByVal pStringConexao As String) As Boolean
        OpenGConn = False

        Try
            gTefConn = New OleDbConnection(pStringConexao)
            gTefConn.Open()
            OpenGConn = True
        Catch
            CriaLogSGP("mTefFuncoesDiversas.GetType:OpenGConn - Erro inesperado", Err.Description, "pStringConexao: " & pStringConexao)
        End Try

    End Function

    ''' <summary>
    ''' Closes and disposes the shared connection. Any error, including one from an unset
    ''' connection, is logged and gives False.
    ''' </summary>
    Private Function CloseGConn() As Boolean
        CloseGConn = False
        Try
            gTefConn.Close()
            gTefConn.Dispose()
            CloseGConn = True
        Catch
            CriaLogSGP("mTefFuncoesDiversas.GetType:CloseGConn - Erro inesperado", Err.Description, "")
        End Try
    End Function

End Module
