Namespace CadastroDLL

    ''' <summary>The cash float handed to a shift (table SuprimentoCaixa): one value for each part
    ''' of the cash composition, per company, date, period and island.</summary>
    Public Class cSuprimentoCaixa
        Inherits cTabela

        Property Empresa As Short
        Property Data As Date
        Property Periodo As Short
        <Coluna("Numero da Ilha")> Property NumeroIlha As Short
        <Coluna("Codigo da Composicao")> Property CodigoComposicao As Short
        Property Valor As Decimal

        Sub New()
            MyBase.New("SuprimentoCaixa", "Empresa", "Data", "Periodo", "Numero da Ilha", "Codigo da Composicao")
        End Sub

        ''' <summary>The first row of the company's next date and period.</summary>
        Function LocalizarProximoPerData() As Boolean
            Return Localizar("Empresa = ? AND (Data, Periodo) > (?, ?)", "Data, Periodo, [Numero da Ilha], [Codigo da Composicao]", Empresa, Data, Periodo)
        End Function

        ''' <summary>The first row of the company's previous date and period.</summary>
        Function LocalizarAnteriorPerData() As Boolean
            Return Localizar("Empresa = ? AND (Data, Periodo) < (?, ?)", "Data DESC, Periodo DESC, [Numero da Ilha], [Codigo da Composicao]", Empresa, Data, Periodo)
        End Function

        ''' <summary>Deletes the whole float of the date, period and island.</summary>
        Function ExcluirDataPer(ByVal pEmpresa As Short, ByVal pData As Date, ByVal pPeriodo As Short, ByVal pIlha As Short) As Boolean
            Return Executa("ExcluirDataPer", "DELETE FROM SuprimentoCaixa WHERE Empresa = ? AND Data = ? AND Periodo = ? AND [Numero da Ilha] = ?", pEmpresa, pData, pPeriodo, pIlha)
        End Function

    End Class

End Namespace
