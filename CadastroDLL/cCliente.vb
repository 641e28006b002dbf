Namespace CadastroDLL

    ''' <summary>A customer (table Cliente): corporate name, address and documents, due-date rule,
    ''' agreement, group, contacts and how its sales are billed.</summary>
    Public Class cCliente
        Inherits cTabela

        ''' <summary>
        ''' This is the single key column passed by both constructors.
        ''' </summary>
        Property Codigo As Integer
        <Coluna("Razao Social")> Property RazaoSocial As String
        Property Endereco As String
        Property Bairro As String
        Property Cidade As String
        Property UF As String
        Property CEP As String
        Property Telefone As String
        Property CGC As String
        <Coluna("Inscricao Estadual")> Property InscricaoEstadual As String
        Property CPF As String
        Property Identidade As String
        <Coluna("Orgao Emissor")> Property OrgaoEmissor As String
        <Coluna("Codigo do Vencimento")> Property CodigoVencimento As Short
        <Coluna("Codigo do Convenio")> Property CodigoConvenio As Short
        Property Empresa As Short
        ''' <summary>
        ''' Inactive customers stay in the table as a flag. ProximoCodigo still counts their codes.
        ''' </summary>
        Property Inativo As Boolean
        <Coluna("Imprime Duplicata")> Property ImprimeDuplicata As Boolean
        Property Email As String
        <Coluna("Forma de Pagamento")> Property FormaPagamento As String
        <Coluna("Gera Nota de Abastecimento")> Property GeraNotaAbastecimento As Boolean
        <Coluna("Imprime Dados ECF")> Property ImprimeDadosECF As Boolean
        <Coluna("Nome do Conjuge")> Property NomeConjuge As String
        <Coluna("CPF do Conjuge")> Property CPFConjuge As String
        <Coluna("Nome da Mae")> Property NomeMae As String
        <Coluna("Codigo do Grupo de Cliente")> Property CodigoGrupoCliente As Short
        <Coluna("Telefone 2")> Property Telefone2 As String
        Property FAX As String
        Property Celular As String
        <Coluna("Data da Alteracao")> Property DataAlteracao As Date
        <Coluna("Desconto Especial")> Property DescontoEspecial As Boolean

        Sub New()
            MyBase.New("Cliente", "Codigo")
        End Sub

        ''' <summary>The same row kept in another table (cClienteNFe).</summary>
        Protected Sub New(ByVal pTabela As String)
            ' A subclass reuses every column of Cliente against another table. Codigo is still the
            ' key.
            MyBase.New(pTabela, "Codigo")
        End Sub

        ''' <summary>A customer's name is its corporate name.</summary>
        Shadows Function LocalizarNome(ByVal pNome As String) As Boolean
            ' Shadows hides the base class's LocalizarNome overloads for callers holding a
            ' cCliente. The search is on [Razao Social], with no ordering.
            Return Localizar("[Razao Social] = ?", "", pNome)
        End Function

        ''' <summary>The code after the highest one; 1 for the first customer.</summary>
        Function ProximoCodigo() As Integer
            ' MemberwiseClone copies this instance with its runtime type. A cClienteNFe therefore
            ' searches ClienteNFe. Because the copy is searched, the last row loads into it, not
            ' into Me.
            Dim lUltimo As cCliente = MemberwiseClone()
            ' A last code of 57 returns 58. When the table is empty, LocalizarUltimo fails and the
            ' method returns 1.
            If lUltimo.LocalizarUltimo() Then Return lUltimo.Codigo + 1
            Return 1
        End Function

    End Class

End Namespace
