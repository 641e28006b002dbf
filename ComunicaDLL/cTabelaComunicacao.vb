Namespace ComunicaDLL

    ''' <summary>The base of this library's data classes: CadastroDLL's cTabela, on the
    ''' communication database's connection (CConexao of this library).</summary>
    Public MustInherit Class cTabelaComunicacao
        Inherits CadastroDLL.cTabela

        Protected Sub New(ByVal pTabela As String, ByVal ParamArray pChave() As String)
            MyBase.New(pTabela, pChave)
        End Sub

        Protected Overrides ReadOnly Property Conexao() As OleDb.OleDbConnection
            Get
                Return CConexao.Conn
            End Get
        End Property

    End Class

End Namespace
