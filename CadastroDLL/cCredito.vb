Namespace CadastroDLL

    ''' <summary>The credit granted to a customer (table Credito; Tipo de Pessoa 3 for customers):
    ''' limit, approval, condition (Ó, B or R), payment term and the days of delay allowed.</summary>
    Public Class cCredito
        Inherits cTabela

        <Coluna("Tipo de Pessoa")> Property TipoPessoa As Short
        Property Codigo As Integer
        Property Limite As Decimal
        Property Aprovado As Boolean
        Property Condicao As String
        Property Prazo As Short
        <Coluna("Dias de Atraso")> Property DiasAtraso As Short

        Sub New()
            MyBase.New("Credito", "Tipo de Pessoa", "Codigo")
        End Sub

    End Class

End Namespace
