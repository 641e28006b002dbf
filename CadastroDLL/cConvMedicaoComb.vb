Namespace CadastroDLL

    ''' <summary>A line of the company's table converting a tank's dipstick measure into litres
    ''' (table Conversao_Medicao_Combustivel), one column a tank size (10, 15, 20, 30 thousand
    ''' litres).</summary>
    Public Class cConvMedicaoComb
        Inherits cTabela

        Property Empresa As Short
        Property Medida As Short
        <Coluna("Medicao tanque 10")> Property MedicaoTanque10 As Decimal
        <Coluna("Medicao tanque 15")> Property MedicaoTanque15 As Decimal
        <Coluna("Medicao tanque 20")> Property MedicaoTanque20 As Decimal
        <Coluna("Medicao tanque 30")> Property MedicaoTanque30 As Decimal

        Sub New()
            MyBase.New("Conversao_Medicao_Combustivel", "Empresa", "Medida")
        End Sub

    End Class

End Namespace
