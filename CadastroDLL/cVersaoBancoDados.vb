Namespace CadastroDLL

    ''' <summary>
    ''' The database's update steps (table VersaoBancoDados): each step of a version, in Ordem,
    ''' holds the SQL to run (or "REGISTRO ESPECIAL|@|key|@|" for a routine of the program) and
    ''' is marked Atualizado once applied.
    ''' </summary>
    Public Class cVersaoBancoDados
        Inherits cTabela

        Property Versao As String
        Property Ordem As Short
        Property Descricao As String
        <Coluna("String do Comando")> Property StringComando As String
        Property Atualizado As Boolean

        Sub New()
            MyBase.New("VersaoBancoDados", "Versao", "Ordem")
        End Sub

        ''' <summary>A database older than the update steps has no VersaoBancoDados table: then
        ''' True, and with pAtualiza the table is created, so the steps can be recorded.</summary>
        Function AtualizaVersaoBD(ByVal pAtualiza As Boolean) As Boolean
            If CInt(New CConexao().MontaDsComApenas1Retorno("SELECT COUNT(1) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VersaoBancoDados'", 30)) > 0 Then Return False
            If Not pAtualiza Then Return True
            Return ExecutaComandoSQL("CREATE TABLE VersaoBancoDados ( Versao VARCHAR(20) NOT NULL, Ordem SMALLINT NOT NULL, Descricao VARCHAR(255), [String do Comando] VARCHAR(4000), Atualizado BIT NOT NULL DEFAULT 0, PRIMARY KEY (Versao, Ordem) )")
        End Function

        Function ExisteAtualizacao() As Boolean
            Return New cVersaoBancoDados().LocalizarPrimeiroAtualizar()
        End Function

        ''' <summary>The first step not yet applied, by version and order.</summary>
        Function LocalizarPrimeiroAtualizar() As Boolean
            Return Localizar("Atualizado = 0", "Versao, Ordem")
        End Function

        Function ExecutaComandoSQL(ByVal pSQL As String) As Boolean
            Return New CConexao().ExecutaComandoSQLSemRetorno(pSQL, 400)
        End Function

    End Class

End Namespace
