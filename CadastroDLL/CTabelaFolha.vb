Namespace CadastroDLL

    ''' <summary>The payroll figures of a month (table Tabela_Folha, key [Mes Ano] as "yyyyMM"):
    ''' minimum wage, food basket, family allowance and four bands of values with their
    ''' percentages.</summary>
    Public Class CTabelaFolha
        Inherits cTabela

        ''' <summary>
        ''' The only key column, as the constructor passes it. So there is at most one row of
        ''' figures per month.
        ''' </summary>
        <Coluna("Mes Ano")> Property MesAno As String
        <Coluna("Salario Minimo")> Property SalarioMinimo As Decimal
        <Coluna("Cesta Basica")> Property CestaBasica As Decimal
        ''' <summary>
        ''' The three family-allowance columns are stored as they are. This class computes nothing
        ''' from them.
        ''' </summary>
        <Coluna("Salario Familia 1")> Property SalarioFamilia1 As Decimal
        <Coluna("Salario Familia Acima de")> Property SalarioFamiliaAcimade As Decimal
        <Coluna("Salario Familia 2")> Property SalarioFamilia2 As Decimal
        ''' <summary>
        ''' Bands 1 to 4 each pair a range from ValorInicialN to ValorFinalN with PercentualN. The
        ''' class checks no order or overlap between the bands.
        ''' </summary>
        <Coluna("Valor Inicial 1")> Property ValorInicial1 As Decimal
        <Coluna("Valor Final 1")> Property ValorFinal1 As Decimal
        <Coluna("Percentual 1")> Property Percentual1 As Decimal
        <Coluna("Valor Inicial 2")> Property ValorInicial2 As Decimal
        <Coluna("Valor Final 2")> Property ValorFinal2 As Decimal
        <Coluna("Percentual 2")> Property Percentual2 As Decimal
        <Coluna("Valor Inicial 3")> Property ValorInicial3 As Decimal
        <Coluna("Valor Final 3")> Property ValorFinal3 As Decimal
        <Coluna("Percentual 3")> Property Percentual3 As Decimal
        <Coluna("Valor Inicial 4")> Property ValorInicial4 As Decimal
        <Coluna("Valor Final 4")> Property ValorFinal4 As Decimal
        <Coluna("Percentual 4")> Property Percentual4 As Decimal
        ''' <summary>
        ''' These three free-text notes are not key columns.
        ''' </summary>
        <Coluna("Observacao 1")> Property Observacao1 As String
        <Coluna("Observacao 2")> Property Observacao2 As String
        <Coluna("Observacao 3")> Property Observacao3 As String

        Sub New()
            ' Gives cTabela the table name and its key column. Each property's column name comes
            ' from its Coluna attribute, or from the property name when the attribute is absent.
            MyBase.New("Tabela_Folha", "Mes Ano")
        End Sub

    End Class

End Namespace
