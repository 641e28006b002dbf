Namespace CadastroDLL

    ''' <summary>
    ''' An account of a company's chart of accounts (table Plano_Conta). The code holds digits only,
    ''' 1, 2, 3, 5 or 9 of them; the 9-digit accounts are analytic (Tipo da Conta A), the others
    ''' synthetic (S), and the first 5 digits are the group. Analytic accounts also get a short
    ''' number, the Conta Reduzida.
    ''' </summary>
    Public Class cPlanoConta
        Inherits cTabela

        Property Empresa As Short
        Property Codigo As String
        Property Nome As String
        <Coluna("Codigo do Grupo")> Property CodigoGrupo As String
        <Coluna("Tipo da Conta")> Property TipoConta As String
        <Coluna("Conta Reduzida")> Property ContaReduzida As Short

        Sub New()
            MyBase.New("Plano_Conta", "Empresa", "Codigo")
        End Sub

        Function LocalizarContaReduzida(ByVal pEmpresa As Short, ByVal pContaReduzida As Short) As Boolean
            Return Localizar("Empresa = ? AND [Conta Reduzida] = ?", "Codigo", pEmpresa, pContaReduzida)
        End Function

        ''' <summary>The next free 9-digit account of the group: the group's highest account plus
        ''' one, or the group's first account (group & "0001") when it has none.</summary>
        Function ProximaConta(ByVal pEmpresa As Short, ByVal pGrupo As String) As String
            Dim lUltima As Decimal = Total("SELECT MAX(Codigo) FROM Plano_Conta WHERE Empresa = ? AND Codigo LIKE ? AND LEN(Codigo) = 9", pEmpresa, pGrupo & "%")
            If lUltima = 0 Then Return pGrupo & "0001"
            Return CStr(lUltima + 1)
        End Function

        ''' <summary>The company's highest short number plus one.</summary>
        Function ProximaContaReduzida(ByVal pEmpresa As Short) As Short
            Return Total("SELECT MAX([Conta Reduzida]) FROM Plano_Conta WHERE Empresa = ?", pEmpresa) + 1
        End Function

        ''' <summary>Copies the whole chart of accounts of company pOrigem to company pDestino.</summary>
        Function IncluiDeOutraEmpresa(ByVal pOrigem As Short, ByVal pDestino As Short) As Boolean
            Return Executa("IncluiDeOutraEmpresa", "INSERT INTO Plano_Conta ( Empresa, Codigo, Nome, [Codigo do Grupo], [Tipo da Conta], [Conta Reduzida] )" &
                           " SELECT ?, Codigo, Nome, [Codigo do Grupo], [Tipo da Conta], [Conta Reduzida] FROM Plano_Conta WHERE Empresa = ?", pDestino, pOrigem)
        End Function

    End Class

End Namespace
