Namespace CadastroDLL

    ''' <summary>A person buying under an agreement (table Cliente_Conveniado), numbered within its
    ''' agreement.</summary>
    Public Class cClienteConveniado
        Inherits cTabela

        <Coluna("Codigo do Convenio")> Property CodigoConvenio As Short
        <Coluna("Codigo do Conveniado")> Property CodigoConveniado As Integer
        Property Nome As String

        Sub New()
            MyBase.New("Cliente_Conveniado", "Codigo do Convenio", "Codigo do Conveniado")
        End Sub

        Overloads Function LocalizarNome(ByVal pCodigoConvenio As Short, ByVal pNome As String) As Boolean
            Return Localizar("[Codigo do Convenio] = ? AND Nome = ?", "", pCodigoConvenio, pNome)
        End Function

        ''' <summary>The code after the agreement's highest one; 1 for its first.</summary>
        Function LocalizarProximoCodigo(ByVal pCodigoConvenio As Short) As Integer
            Dim lUltimo As New cClienteConveniado
            If lUltimo.Localizar("[Codigo do Convenio] = ?", "[Codigo do Conveniado] DESC", pCodigoConvenio) Then Return lUltimo.CodigoConveniado + 1
            Return 1
        End Function

    End Class

End Namespace
