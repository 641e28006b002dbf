Namespace CadastroDLL

    ''' <summary>
    ''' The shared plumbing of the data classes. A data class is one row of one table held in its
    ''' properties: each public read/write property is a column, of the property's name or of the
    ''' name its Coluna attribute gives (Coluna("") marks a property that is no column), and the
    ''' key columns are named to New. Every command runs on CConexao's shared connection with "?"
    ''' parameters; failures are logged and returned as False, or as an empty DataSet.
    ''' </summary>
    Public MustInherit Class cTabela

        Private mTabela As String
        Private ReadOnly mChave As String()
        Private Shared ReadOnly mCampos As New Dictionary(Of Type, List(Of KeyValuePair(Of Reflection.PropertyInfo, String)))

        Protected Sub New(ByVal pTabela As String, ByVal ParamArray pChave() As String)
            mTabela = pTabela
            mChave = pChave
        End Sub

        ''' <summary>The columns of this class, in the order its properties are declared.</summary>
        Private Function Campos() As List(Of KeyValuePair(Of Reflection.PropertyInfo, String))
            SyncLock mCampos
                If Not mCampos.ContainsKey(Me.GetType) Then
                    Dim lLista As New List(Of KeyValuePair(Of Reflection.PropertyInfo, String))
                    For Each lPropriedade As Reflection.PropertyInfo In Me.GetType.GetProperties()
                        If lPropriedade.CanRead AndAlso lPropriedade.CanWrite AndAlso lPropriedade.GetIndexParameters.Length = 0 Then
                            Dim lColuna As ColunaAttribute = Attribute.GetCustomAttribute(lPropriedade, GetType(ColunaAttribute))
                            Dim lNome As String = If(lColuna Is Nothing, lPropriedade.Name, lColuna.Nome)
                            If lNome <> "" Then lLista.Add(New KeyValuePair(Of Reflection.PropertyInfo, String)(lPropriedade, lNome))
                        End If
                    Next
                    mCampos(Me.GetType) = lLista
                End If
                Return mCampos(Me.GetType)
            End SyncLock
        End Function

        ''' <summary>The table; a class whose rows stand in several tables of one layout
        ''' (Movimento_Bomba, Movimento_Bomba_LMC, ...) is pointed at one of them.</summary>
        <Coluna("")> Property NomeTabela() As String
            Get
                Return mTabela
            End Get
            Set(ByVal value As String)
                mTabela = value
            End Set
        End Property

        ''' <summary>"[a], [b], ..." for the given columns.</summary>
        Private Shared Function Lista(ByVal pColunas As IEnumerable(Of String), Optional ByVal pSufixo As String = "") As String
            Return String.Join(", ", pColunas.Select(Function(c) "[" & c & "]" & pSufixo))
        End Function

        Private Function Colunas() As IEnumerable(Of String)
            Return Campos.Select(Function(c) c.Value)
        End Function

        ''' <summary>"[k1] = ? AND [k2] = ?" over the key columns.</summary>
        Protected Function CondicaoChave() As String
            Return String.Join(" AND ", mChave.Select(Function(c) "[" & c & "] = ?"))
        End Function

        ''' <summary>The current values of the key's properties.</summary>
        Private Function ValoresChave() As Object()
            Return mChave.Select(Function(c) Campos.First(Function(p) p.Value = c).Key.GetValue(Me, Nothing)).ToArray()
        End Function

        ''' <summary>The connection the commands run on: CConexao's; ComunicaDLL's classes run on
        ''' the communication database's.</summary>
        Protected Overridable ReadOnly Property Conexao() As OleDb.OleDbConnection
            Get
                Return CConexao.Conn
            End Get
        End Property

        Private Function Comando(ByVal pSQL As String, ByVal pValores As IEnumerable(Of Object)) As OleDb.OleDbCommand
            Dim lComando As New OleDb.OleDbCommand(pSQL, Conexao)
            For Each lValor As Object In pValores
                ' A zero date (CDate("00:00:00")) is no date: written as Null, as the program's sqlData does.
                If lValor Is Nothing OrElse (TypeOf lValor Is Date AndAlso CDate(lValor) = Date.MinValue) Then
                    lComando.Parameters.AddWithValue("?", DBNull.Value)
                ElseIf TypeOf lValor Is Date Then
                    lComando.Parameters.Add("?", OleDb.OleDbType.Date).Value = lValor
                Else
                    lComando.Parameters.AddWithValue("?", lValor)
                End If
            Next
            Return lComando
        End Function

        ''' <summary>Runs a statement; True when it touched a row.</summary>
        Protected Function Executa(ByVal pMetodo As String, ByVal pSQL As String, ByVal ParamArray pValores() As Object) As Boolean
            Executa = False
            Try
                If Comando(pSQL, pValores).ExecuteNonQuery() > 0 Then
                    Executa = True
                Else
                    CConexao.CriaLog(Me.GetType.Name & ":" & pMetodo & " - Nenhum registro afetado.", "", pSQL)
                End If
            Catch ex As Exception
                CConexao.CriaLog(Me.GetType.Name & ":" & pMetodo & " - Erro não identificado.", ex.Message, pSQL)
            End Try
        End Function

        ''' <summary>The number pSQL's first column gives (a SUM or COUNT over "?" parameters); 0
        ''' when it gives none.</summary>
        Protected Function Total(ByVal pSQL As String, ByVal ParamArray pValores() As Object) As Decimal
            Total = 0
            Try
                Dim lValor As Object = Comando(pSQL, pValores).ExecuteScalar()
                If lValor IsNot Nothing AndAlso Not IsDBNull(lValor) Then Total = CDec(lValor)
            Catch ex As Exception
                CConexao.CriaLog(Me.GetType.Name & ":Total - Erro não identificado.", ex.Message, pSQL)
            End Try
        End Function

        ''' <summary>Reads the first row of SELECT TOP 1 ... WHERE pCondicao ORDER BY pOrdem into
        ''' the properties; False when there is none.</summary>
        Protected Function Localizar(ByVal pCondicao As String, ByVal pOrdem As String, ByVal ParamArray pValores() As Object) As Boolean
            Localizar = False
            Dim lSQL As String = "SELECT TOP 1 " & Lista(Colunas) & " FROM " & mTabela
            If pCondicao <> "" Then lSQL &= " WHERE " & pCondicao
            If pOrdem <> "" Then lSQL &= " ORDER BY " & pOrdem
            Try
                Using lLeitor As OleDb.OleDbDataReader = Comando(lSQL, pValores).ExecuteReader()
                    If lLeitor.Read() Then
                        For Each lCampo As KeyValuePair(Of Reflection.PropertyInfo, String) In Campos()
                            Dim lValor As Object = lLeitor(lCampo.Value)
                            If IsDBNull(lValor) Then lValor = If(lCampo.Key.PropertyType Is GetType(String), "", Nothing)
                            ' A time alone is stored on SQL Server's base date; it reads back as a time alone.
                            If TypeOf lValor Is Date AndAlso CDate(lValor).Date = #1/1/1900# Then lValor = New Date(CDate(lValor).TimeOfDay.Ticks)
                            lCampo.Key.SetValue(Me, CTypeDynamic(lValor, lCampo.Key.PropertyType), Nothing)
                        Next
                        Localizar = True
                    End If
                End Using
            Catch ex As Exception
                CConexao.CriaLog(Me.GetType.Name & ":Localizar - Erro não identificado.", ex.Message, lSQL)
            End Try
        End Function

        Function Incluir() As Boolean
            Return Executa("Incluir", "INSERT INTO " & mTabela & " ( " & Lista(Colunas) & " ) VALUES ( " & String.Join(", ", Campos.Select(Function(c) "?")) & " )",
                           Campos.Select(Function(c) c.Key.GetValue(Me, Nothing)).ToArray())
        End Function

        ''' <summary>Writes every column over the row whose key is pChave (so the key itself can
        ''' change, as in cTefCliente).</summary>
        Function Alterar(ByVal ParamArray pChave() As Object) As Boolean
            Return Executa("Alterar", "UPDATE " & mTabela & " SET " & Lista(Colunas, " = ?") & " WHERE " & CondicaoChave(),
                           Campos.Select(Function(c) c.Key.GetValue(Me, Nothing)).Concat(pChave).ToArray())
        End Function

        Function Excluir(ByVal ParamArray pChave() As Object) As Boolean
            Return Executa("Excluir", "DELETE FROM " & mTabela & " WHERE " & CondicaoChave(), pChave)
        End Function

        Function LocalizarCodigo(ByVal ParamArray pChave() As Object) As Boolean
            Return Localizar(CondicaoChave(), "", pChave)
        End Function

        Function LocalizarPrimeiro() As Boolean
            Return Localizar("", Lista(mChave))
        End Function

        Function LocalizarUltimo() As Boolean
            Return Localizar("", Lista(mChave, " DESC"))
        End Function

        Function LocalizarNome(ByVal pNome As String) As Boolean
            Return Localizar("Nome = ?", "", pNome)
        End Function

        ''' <summary>For tables whose key begins with Empresa: the company's row of the highest
        ''' key.</summary>
        Function LocalizarUltimo(ByVal pEmpresa As Short) As Boolean
            Return Localizar("Empresa = ?", Lista(mChave, " DESC"), pEmpresa)
        End Function

        ''' <summary>For tables whose key begins with Empresa: the company's row of that name.</summary>
        Function LocalizarNome(ByVal pEmpresa As Short, ByVal pNome As String) As Boolean
            Return Localizar("Empresa = ? AND Nome = ?", Lista(mChave), pEmpresa, pNome)
        End Function

        ''' <summary>The row after the current one in key order.</summary>
        Function LocalizarProximo() As Boolean
            Return Localizar("(" & Lista(mChave) & ") > (" & String.Join(", ", mChave.Select(Function(c) "?")) & ")", Lista(mChave), ValoresChave())
        End Function

        Function LocalizarAnterior() As Boolean
            Return Localizar("(" & Lista(mChave) & ") < (" & String.Join(", ", mChave.Select(Function(c) "?")) & ")", Lista(mChave, " DESC"), ValoresChave())
        End Function

        ''' <summary>A DataSet holding pSQL's rows in a table of this class's table name, the DataSet
        ''' named as its table: Mono's DataGrid, given a new DataSet while bound, first lists it
        ''' under the DataSet's name and clears the columns of a table style that name does not match.
        ''' pValores are the values of pSQL's ? marks, in order.</summary>
        Function MontaDS(ByVal pSQL As String, ByVal ParamArray pValores() As Object) As DataSet
            MontaDS = New DataSet(mTabela)
            Try
                Dim lAdaptador As New OleDb.OleDbDataAdapter(Comando(pSQL, pValores))
                lAdaptador.Fill(MontaDS, mTabela)
            Catch ex As Exception
                CConexao.CriaLog(Me.GetType.Name & ":MontaDS - Erro não identificado.", ex.Message, pSQL)
                MontaDS = New DataSet()
            End Try
        End Function

    End Class

End Namespace
