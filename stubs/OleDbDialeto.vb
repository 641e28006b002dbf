' Part of the OLE DB stand-in (see OleDb.vb): rewrites the SQL-Server-style SQL the program sends
' into SQLite's, binds values the way the SQL Server columns held them, and answers the schema
' rowsets. Dates are kept as text "yyyy-MM-dd HH:mm:ss" whichever way they arrive (parameter,
' 'dd/MM/yyyy' literal, #MM/dd/yyyy# literal), so they compare equal and sort right; a time alone
' gets SQL Server's base date 1900-01-01.
Namespace OleDb

    Friend NotInheritable Class Dialeto

        Private Shared mRegistrado As Boolean
        Private Const FormatoData As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>The SQLite file of a SQL Server catalog; catalog names are not case-sensitive
        ''' (BACKUP DATABASE [CheqPosto_data] finds CheqPosto_Data.db). No catalog is the server
        ''' alone (CREATE DATABASE is sent there): an empty database in memory.</summary>
        Shared Function ArquivoBanco(ByVal pCatalogo As String) As String
            If pCatalogo = "" Then Return ":memory:"
            Dim lPasta As String = Environment.GetEnvironmentVariable("SGP_DADOS")
            If String.IsNullOrEmpty(lPasta) Then lPasta = System.IO.Directory.GetCurrentDirectory()
            Dim lArquivo As String = System.IO.Path.Combine(lPasta, pCatalogo & ".db")
            If System.IO.File.Exists(lArquivo) OrElse Not System.IO.Directory.Exists(lPasta) Then Return lArquivo
            Return If(System.IO.Directory.GetFiles(lPasta, "*.db").FirstOrDefault(Function(a) String.Compare(a, lArquivo, True) = 0), lArquivo)
        End Function

        ''' <summary>SQL Server functions the program's SQL calls and SQLite lacks.</summary>
        Shared Sub Registra()
            If mRegistrado Then Return
            Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(FuncaoLen))
            Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(FuncaoConvert))
            Mono.Data.Sqlite.SqliteFunction.RegisterFunction(GetType(FuncaoMonth))
            mRegistrado = True
        End Sub

        ''' <summary>A parameter's value as SQL Server held it.</summary>
        Shared Function Valor(ByVal pValor As Object) As Object
            If pValor Is Nothing Then Return DBNull.Value
            If TypeOf pValor Is Date Then Return TextoData(CDate(pValor))
            If TypeOf pValor Is Boolean Then Return If(CBool(pValor), 1, 0)
            If TypeOf pValor Is Decimal Then Return CDbl(pValor)
            Return pValor
        End Function

        Private Shared Function TextoData(ByVal pData As Date) As String
            If pData.Year = 1 Then pData = New Date(1900, 1, 1).Add(pData.TimeOfDay)
            Return pData.ToString(FormatoData, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Shared Function Data(ByVal pDia As String, ByVal pMes As String, ByVal pAno As String, ByVal pHora As String, ByVal pMinuto As String, ByVal pSegundo As String) As String
            If pAno = "" Then pAno = "1900" : pMes = "1" : pDia = "1"
            Return "'" & TextoData(New Date(CInt(pAno), CInt(pMes), CInt(pDia), CInt(Val(pHora)), CInt(Val(pMinuto)), CInt(Val(pSegundo)))) & "'"
        End Function

        ''' <summary>SQL Server's SQL as SQLite takes it: literals and bracketed names are set aside
        ''' first so that the rewrites only see the statement's own words.</summary>
        Shared Function Traduz(ByVal pSQL As String, ByVal pConexao As OleDbConnection) As String
            Dim lPartes As New List(Of String)
            Dim lSQL As String = Text.RegularExpressions.Regex.Replace(pSQL, "'(?:[^']|'')*'|\[[^\]]*\]",
                Function(m)
                    lPartes.Add(m.Value)
                    Dim lMarca As Char = If(m.Value.StartsWith("'"), ChrW(1), ChrW(2))
                    Return lMarca & (lPartes.Count - 1) & lMarca
                End Function)
            Const Hora As String = "(\d{1,2}):(\d{2})(?::(\d{2}))?"
            ' #MM/dd/yyyy# and #HH:mm:ss# (Access)
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "#(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+" & Hora & ")?#",
                Function(m) Data(m.Groups(2).Value, m.Groups(1).Value, m.Groups(3).Value, m.Groups(4).Value, m.Groups(5).Value, m.Groups(6).Value))
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "#" & Hora & "#",
                Function(m) Data("", "", "", m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value))
            ' 'dd/MM/yyyy' and 'HH:mm:ss' (SQL Server); the string literals are the parts marked 1
            For lIndice As Integer = 0 To lPartes.Count - 1
                Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(lPartes(lIndice), "^'(\d{1,2})/(\d{1,2})/(\d{4})(?:\s+" & Hora & ")?'$")
                If m.Success Then
                    lPartes(lIndice) = Data(m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value, m.Groups(4).Value, m.Groups(5).Value, m.Groups(6).Value)
                Else
                    m = Text.RegularExpressions.Regex.Match(lPartes(lIndice), "^'" & Hora & "'$")
                    If m.Success Then lPartes(lIndice) = Data("", "", "", m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value)
                End If
            Next
            ' + joining strings
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "(?<=\x01\d+\x01\s*)\+|\+(?=\s*\x01\d+\x01)", "||")
            ' CONVERT(type, x) and CONVERT(type(n), x)
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "\bCONVERT\s*\(\s*([A-Za-z]+)(?:\s*\(\s*\d+\s*\))?\s*,", "CONVERT('$1',", Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' a number run into the next keyword ("= 1ORDER BY"), which SQL Server reads apart
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "(?<=\b\d+)(?=(?:ORDER|GROUP|AND|OR|UNION|WHERE|FROM)\b)", " ", Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' CREATE [NON]CLUSTERED INDEX and DROP INDEX table.index
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "\b(?:NON)?CLUSTERED\s+(?=INDEX\b)", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "\bDROP\s+INDEX\s+\w+\.(\w+)", "DROP INDEX $1", Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' ORDER BY table.alias: SQL Server (compatibility level 80) binds a prefixed name to the
            ' select list's alias of that name, the prefix ignored; SQLite takes the alias alone.
            Dim lApelidos As New HashSet(Of String)(Text.RegularExpressions.Regex.Matches(lSQL, "\bAS\s+(\w+)", Text.RegularExpressions.RegexOptions.IgnoreCase).Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value), StringComparer.OrdinalIgnoreCase)
            lSQL = Text.RegularExpressions.Regex.Replace(lSQL, "\bORDER\s+BY\b[^()]*", Function(o) Text.RegularExpressions.Regex.Replace(o.Value, "\b\w+\.(\w+)\b",
                Function(m) If(lApelidos.Contains(m.Groups(1).Value), m.Groups(1).Value, m.Value)), Text.RegularExpressions.RegexOptions.IgnoreCase)
            lSQL = TraduzTop(lSQL)
            lSQL = Servidor.Traduz(lSQL, pConexao)
            Return Text.RegularExpressions.Regex.Replace(lSQL, "[\x01\x02](\d+)[\x01\x02]", Function(m) lPartes(CInt(m.Groups(1).Value)))
        End Function

        ''' <summary>SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n, the LIMIT
        ''' closing that SELECT (the end of the statement or of its parentheses).</summary>
        Private Shared Function TraduzTop(ByVal pSQL As String) As String
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pSQL, "\bSELECT\s+(DISTINCT\s+)?TOP\s+(\d+)\s+", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Do While m.Success
                Dim lFim As Integer = m.Index + m.Length
                Dim lNivel As Integer = 0
                Do While lFim < pSQL.Length
                    If pSQL(lFim) = "("c Then lNivel += 1
                    If pSQL(lFim) = ")"c Then lNivel -= 1
                    If lNivel < 0 OrElse (lNivel = 0 AndAlso pSQL(lFim) = ";"c) Then Exit Do
                    lFim += 1
                Loop
                pSQL = pSQL.Substring(0, m.Index) & "SELECT " & m.Groups(1).Value & pSQL.Substring(m.Index + m.Length, lFim - m.Index - m.Length).TrimEnd() &
                       " LIMIT " & m.Groups(2).Value & pSQL.Substring(lFim)
                m = Text.RegularExpressions.Regex.Match(pSQL, "\bSELECT\s+(DISTINCT\s+)?TOP\s+(\d+)\s+", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Loop
            Return pSQL
        End Function

        <Mono.Data.Sqlite.SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
        Friend Class FuncaoLen
            Inherits Mono.Data.Sqlite.SqliteFunction
            Public Overrides Function Invoke(ByVal pArgumentos() As Object) As Object
                If IsDBNull(pArgumentos(0)) Then Return DBNull.Value
                Return Convert.ToString(pArgumentos(0), Globalization.CultureInfo.InvariantCulture).TrimEnd(" "c).Length
            End Function
        End Class

        ''' <summary>CONVERT('type', x): character types give text, the others a number.</summary>
        <Mono.Data.Sqlite.SqliteFunction(Name:="CONVERT", Arguments:=2, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
        Friend Class FuncaoConvert
            Inherits Mono.Data.Sqlite.SqliteFunction
            Public Overrides Function Invoke(ByVal pArgumentos() As Object) As Object
                If IsDBNull(pArgumentos(1)) Then Return DBNull.Value
                Dim lTexto As String = Convert.ToString(pArgumentos(1), Globalization.CultureInfo.InvariantCulture)
                If CStr(pArgumentos(0)).ToUpper.Contains("CHAR") Then Return lTexto
                Return Double.Parse(lTexto, Globalization.CultureInfo.InvariantCulture)
            End Function
        End Class

        <Mono.Data.Sqlite.SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=Mono.Data.Sqlite.FunctionType.Scalar)>
        Friend Class FuncaoMonth
            Inherits Mono.Data.Sqlite.SqliteFunction
            Public Overrides Function Invoke(ByVal pArgumentos() As Object) As Object
                If IsDBNull(pArgumentos(0)) Then Return DBNull.Value
                Return Date.Parse(CStr(pArgumentos(0)), Globalization.CultureInfo.InvariantCulture).Month
            End Function
        End Class

    End Class

End Namespace
