Namespace CadastroDLL

    ''' <summary>A kind of document a fuel voucher is issued against (table
    ''' TipoDocumentoValeAbastecimento).</summary>
    Public Class cTipoDocumentoValeAbastecimento
        Inherits cTabela

        Property Codigo As Short
        Property Nome As String

        Sub New()
            MyBase.New("TipoDocumentoValeAbastecimento", "Codigo")
        End Sub

    End Class

End Namespace
