Namespace CadastroDLL

    ''' <summary>A customer registered at the till for one company (table ClienteTemporario) until
    ''' it gets its definitive code in Cliente.</summary>
    Public Class cClienteTemporario
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As Integer
        <Coluna("Codigo Definitivo")> Property CodigoDefinitivo As Integer
        <Coluna("Razao Social")> Property RazaoSocial As String
        Property Endereco As String
        Property Bairro As String
        Property Cidade As String
        Property UF As String
        Property CEP As String
        Property CNPJ As String
        <Coluna("Inscricao Estadual")> Property InscricaoEstadual As String
        Property CPF As String
        Property Identidade As String
        <Coluna("Orgao Emissor")> Property OrgaoEmissor As String
        Property Telefone As String

        Sub New()
            MyBase.New("ClienteTemporario", "Empresa", "Codigo")
        End Sub

        Overloads Function LocalizarNome(ByVal pEmpresa As Short, ByVal pNome As String) As Boolean
            Return Localizar("Empresa = ? AND [Razao Social] = ?", "", pEmpresa, pNome)
        End Function

        ''' <summary>The code after the highest one of any company, so it is free in all of them.</summary>
        Function ProximoCodigo() As Integer
            Dim lUltimo As New cClienteTemporario
            If lUltimo.Localizar("", "Codigo DESC") Then Return lUltimo.Codigo + 1
            Return 1
        End Function

    End Class

End Namespace
