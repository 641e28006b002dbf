Namespace CadastroDLL

    ''' <summary>A city of the IBGE table (table CidadeIBGE): its code, name and state.</summary>
    Public Class cCidadeIBGE
        Inherits cTabela

        Property Codigo As String
        Property Nome As String
        Property UF As String

        Sub New()
            MyBase.New("CidadeIBGE", "Codigo")
        End Sub

        Overloads Function LocalizarNome(ByVal pUF As String, ByVal pNome As String) As Boolean
            Return Localizar("UF = ? AND Nome = ?", "", pUF, pNome)
        End Function

    End Class

End Namespace
