Namespace CadastroDLL

    ''' <summary>A tax rate as a fiscal printer knows it (table Aliquota): the printer's serial
    ''' number, the rate's code, its code in the printer and the percentage.</summary>
    Public Class cAliquota
        Inherits cTabela

        <Coluna("Serie ECF")> Property SerieECF As String
        Property Codigo As Short
        Property Nome As String
        <Coluna("Codigo Fiscal")> Property CodigoFiscal As String
        <Coluna("Aliquota do Imposto")> Property Aliquota As Decimal

        Sub New()
            MyBase.New("Aliquota", "Serie ECF", "Codigo")
        End Sub

        Overloads Function LocalizarNome(ByVal pSerieECF As String, ByVal pNome As String) As Boolean
            Return Localizar("[Serie ECF] = ? AND Nome = ?", "", pSerieECF, pNome)
        End Function

        ''' <summary>The rate of code pCodigo, whatever the printer.</summary>
        Function LocalizarCodigoAliquota(ByVal pCodigo As Short) As Boolean
            Return Localizar("Codigo = ?", "[Serie ECF]", pCodigo)
        End Function

    End Class

End Namespace
