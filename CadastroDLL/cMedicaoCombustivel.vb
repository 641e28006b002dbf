Namespace CadastroDLL

    ''' <summary>The litres measured in a tank at the start of a day (table MedicaoCombustivel, or
    ''' MedicaoCombustivelLMC for the LMC book).</summary>
    Public Class cMedicaoCombustivel
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        <Coluna("Numero do Tanque")> Property NumeroTanque As Short
        <Coluna("Tipo de Combustivel")> Property TipoCombustivel As String
        Property Quantidade As Decimal

        Sub New()
            MyBase.New("MedicaoCombustivel", "Empresa", "Data", "Numero do Tanque")
        End Sub

        ''' <summary>Litres of the fuel in all its tanks as measured on pData.</summary>
        Function TotalCombustivel(ByVal pEmpresa As Short, ByVal pTipoCombustivel As String, ByVal pData As Date) As Decimal
            Return Total("SELECT SUM(Quantidade) FROM " & NomeTabela & " WHERE Empresa = ? AND [Tipo de Combustivel] = ? AND Data = ?", pEmpresa, pTipoCombustivel, pData)
        End Function

    End Class

End Namespace
