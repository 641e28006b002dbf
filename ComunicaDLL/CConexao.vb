Namespace ComunicaDLL

    ''' <summary>
    ''' The communication database's connection: CadastroDLL's CConexao (the same Sgp.ini, the
    ''' same server) on the catalog sgp_comunica, with a shared connection of its own that every
    ''' class of this library uses.
    ''' </summary>
    Public Class CConexao
        Inherits CadastroDLL.CConexao

        ' Conexão compartilhada por todas as classes
        Friend Shared Conn As OleDb.OleDbConnection

        Sub New()
            MyBase.New("sgp_comunica")
        End Sub

        Protected Overrides Property Conexao() As OleDb.OleDbConnection
            Get
                Return Conn
            End Get
            Set(ByVal value As OleDb.OleDbConnection)
                Conn = value
            End Set
        End Property

    End Class

End Namespace
