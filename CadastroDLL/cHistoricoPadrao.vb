Namespace CadastroDLL

    ''' <summary>A standard history text of the financial and bank movements (table
    ''' HistoricoPadrao).</summary>
    Public Class cHistoricoPadrao
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("HistoricoPadrao", "Codigo")
        End Sub

    End Class

End Namespace
