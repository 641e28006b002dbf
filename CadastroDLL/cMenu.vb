Namespace CadastroDLL

    ''' <summary>One entry of a user's menu (table Menu): a program, by type and menu name, with
    ''' its names on disk and internal.</summary>
    Public Class cMenu
        Inherits cTabela

        Property Usuario As Short
        Property Tipo As String
        Property Menu As String
        Property Disco As String
        Property Interno As String

        Sub New()
            MyBase.New("Menu", "Usuario", "Tipo", "Menu")
        End Sub

        Function ExisteProgramaUsuario(ByVal pUsuario As Short, ByVal pTipo As String, ByVal pMenu As String) As Boolean
            Return LocalizarCodigo(pUsuario, pTipo, pMenu)
        End Function

        ''' <summary>Gives user pDestino a copy of the whole menu of user pOrigem; False when the
        ''' origin has no menu or the copy fails.</summary>
        Function CriaMenuUsuario(ByVal pOrigem As Short, ByVal pDestino As Short) As Boolean
            Return Executa("CriaMenuUsuario", "INSERT INTO Menu ( Usuario, Tipo, Menu, Disco, Interno ) SELECT ?, Tipo, Menu, Disco, Interno FROM Menu WHERE Usuario = ?", pDestino, pOrigem)
        End Function

    End Class

End Namespace
