Namespace CadastroDLL

    ''' <summary>A supplier of a company (table Fornecedor): address, documents, contacts and the
    ''' accounts its expenses go to.</summary>
    Public Class cFornecedor
        Inherits cTabela

        ''' <summary>
        ''' Empresa and Codigo together form the key given to the base constructor, so a supplier's
        ''' code is unique only within its company.
        ''' </summary>
        Property Empresa As Short
        Property Codigo As Integer
        Property Nome As String
        Property Endereco As String
        Property Bairro As String
        Property Cidade As String
        Property UF As String
        Property CEP As String
        Property Telefone As String
        ''' <summary>
        ''' Coluna maps the property to a column whose name differs from it, here one with spaces.
        ''' </summary>
        <Coluna("Telefone 2")> Property Telefone2 As String
        Property Fax As String
        Property Vendedor As String
        Property CGC As String
        <Coluna("Inscricao Estadual")> Property InscricaoEstadual As String
        <Coluna("Codigo da Conta")> Property CodigoConta As Short
        <Coluna("Conta Contabil")> Property ContaContabil As String
        <Coluna("Data da Alteracao")> Property DataAlteracao As Date
        Property Inativo As Boolean

        Sub New()
            MyBase.New("Fornecedor", "Empresa", "Codigo")
        End Sub

        ''' <summary>
        ''' The CNPJ is matched against column CGC within the company. The empty second argument
        ''' gives no sort order.
        ''' </summary>
        Function LocalizarCNPJ(ByVal pEmpresa As Short, ByVal pCNPJ As String) As Boolean
            Return Localizar("Empresa = ? AND CGC = ?", "", pEmpresa, pCNPJ)
        End Function

        ''' <summary>Copies every supplier of company pOrigem, codes kept, to company pDestino.</summary>
        Function IncluiDeOutraEmpresa(ByVal pOrigem As Short, ByVal pDestino As Short) As Boolean
            ' The same list names both the INSERT targets and the SELECT sources, so any column
            ' added must go in once and stays aligned in both. Empresa is left out because the
            ' query supplies it separately.
            Const lColunas As String = "Codigo, Nome, Endereco, Bairro, Cidade, UF, CEP, Telefone, [Telefone 2], Fax, Vendedor, CGC, [Inscricao Estadual], [Codigo da Conta], [Conta Contabil], [Data da Alteracao], Inativo"
            ' The first placeholder sets the destination company on every copied row and the
            ' second filters the origin company, so the arguments must go pDestino then pOrigem.
            Return Executa("IncluiDeOutraEmpresa", "INSERT INTO Fornecedor (Empresa, " & lColunas & ") SELECT ?, " & lColunas & " FROM Fornecedor WHERE Empresa = ?", pDestino, pOrigem)
        End Function

    End Class

End Namespace
