Namespace CadastroDLL

    ''' <summary>A named setting of a company (table ConfiguracaoDiversa): each holds its value in
    ''' the field its kind uses (Verdadeiro, Codigo, Valor, Texto, Data, Hora), CampoUtilizado
    ''' naming it.</summary>
    Public Class cConfiguracaoDiversa
        Inherits cTabela

        Property Empresa As Short
        Property Nome As String
        <Coluna("Campo Utilizado")> Property CampoUtilizado As String
        <Coluna("Quantidade de Casa Decimal")> Property QuantidadeCasaDecimal As Short
        <Coluna("Quantidade de Caracter")> Property QuantidadeCaracter As Short
        Property Data As Date
        Property Hora As Date
        Property Codigo As Integer
        Property Valor As Decimal
        Property Verdadeiro As Boolean
        Property Texto As String

        Sub New()
            MyBase.New("ConfiguracaoDiversa", "Empresa", "Nome")
        End Sub

    End Class

End Namespace
