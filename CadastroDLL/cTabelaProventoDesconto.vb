Namespace CadastroDLL

    ''' <summary>A payroll earning ("P") or deduction ("D") (table Tabela_Provento_Desconto): its
    ''' value or percentage, and the codes of the items it is calculated on.</summary>
    Public Class cTabelaProventoDesconto
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String
        Property Percentual As Decimal
        Property Valor As Decimal
        Property Fracao As String
        <Coluna("Provento ou Desconto")> Property ProventoouDesconto As String
        Property Automatico As Boolean
        <Coluna("Base para Calculo")> Property BaseparaCalculo As String

        Sub New()
            MyBase.New("Tabela_Provento_Desconto", "Codigo")
        End Sub

    End Class

End Namespace
