Namespace CadastroDLL

    ''' <summary>A group of products (table Grupo) with the tax codes (CFOP, CST) and the COFINS and
    ''' PIS rates of its products' entries and sales.</summary>
    Public Class cGrupo
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        <Coluna("CFOP de Entrada")> Property CfopEntrada As String
        <Coluna("CFOP de Saida")> Property CfopSaida As String
        <Coluna("CST de Entrada")> Property CstEntrada As String
        <Coluna("CST de Saida")> Property CstSaida As String
        <Coluna("CST COFINS Entrada")> Property CstCofinsEntrada As String
        <Coluna("CST COFINS Saida")> Property CstCofinsSaida As String
        <Coluna("Aliquota COFINS")> Property AliquotaCofins As Decimal
        <Coluna("CST PIS Entrada")> Property CstPisEntrada As String
        <Coluna("CST PIS Saida")> Property CstPisSaida As String
        <Coluna("Aliquota PIS")> Property AliquotaPis As Decimal

        Sub New()
            MyBase.New("Grupo", "Codigo")
        End Sub

    End Class

End Namespace
