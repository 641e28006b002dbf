Namespace CadastroDLL

    ''' <summary>A program of the system (table Programa), known by its name on disk: the name
    ''' shown in the menu, the internal name the start opens, its type (CA, CO, GR, MO, RE) and
    ''' whether it is configurable (S/N).</summary>
    Public Class cPrograma
        Inherits cTabela

        Property Codigo As Short
        <Coluna("Nome para Menu")> Property NomeparaMenu As String
        <Coluna("Nome Interno")> Property NomeInterno As String
        <Coluna("Nome no Disco")> Property NomenoDisco As String
        Property Observacao As String
        Property Tipo As String
        Property Configuravel As String

        Sub New()
            MyBase.New("Programa", "Nome no Disco")
        End Sub

        Shadows Function LocalizarCodigo(ByVal pCodigo As Integer) As Boolean
            Return Localizar("Codigo = ?", "", pCodigo)
        End Function

        Function LocalizarNomeDisco(ByVal pNomeDisco As String) As Boolean
            Return MyBase.LocalizarCodigo(pNomeDisco)
        End Function

        Function LocalizarTipoNome(ByVal pTipo As String, ByVal pNomeMenu As String) As Boolean
            Return Localizar("Tipo = ? AND [Nome para Menu] = ?", "", pTipo, pNomeMenu)
        End Function

        Function LocalizarNomeMenu(ByVal pNomeMenu As String, ByVal pTipo As String) As Boolean
            Return LocalizarTipoNome(pTipo, pNomeMenu)
        End Function

        ''' <summary>The highest code plus one; 1 when there is no program.</summary>
        Function ProximoCodigo() As Short
            Dim lPrograma As New cPrograma
            If lPrograma.Localizar("", "Codigo DESC") Then Return lPrograma.Codigo + 1
            Return 1
        End Function

    End Class

End Namespace
