Namespace CadastroDLL

    ''' <summary>The XML file of an electronic invoice (table MovimentoNFeXml): per company, series
    ''' and number, the file's name and its contents.</summary>
    Public Class cMovimentoNFeXml
        Inherits cTabela

        Property Empresa As Short
        Property Serie As String
        Property Numero As Integer
        Property Data As Date
        <Coluna("Nome do Arquivo")> Property NomeArquivo As String
        Property Imagem As Byte()

        Sub New()
            MyBase.New("MovimentoNFeXml", "Empresa", "Serie", "Numero")
        End Sub

    End Class

End Namespace
