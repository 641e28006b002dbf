''' <summary>
''' Sets up a query screen over the MovimentoBancario table, filtered by the current gEmpresa and
''' ordered by date and movement number. MarcaCelulas keys the selected row by portador, date and
''' movement number in gString.
''' </summary>
Public Class ConMovimentoBancario
    Inherits BaseConsulta

    Public Sub New()
    End Sub

    Overrides Sub InicializaVariaveis()
        Text = "Consulta Movimento Bancário"
        TabelaCadastro = New CadastroDLL.cMovimentoBancario
        lNomeEntidade = "MovimentoBancario"
        lNomeClasse = "ConMovimentoBancario"

        lSQLinicial = "SELECT * FROM " & lNomeEntidade & " WHERE Empresa = 0"
        lSQLcampo = "SELECT Empresa, [Codigo do Portador], Data, [Numero do Movimento],"
        lSQLcampo &= "      Valor, [Debito ou Credito], [Numero do Documento], [Codigo do Historico],"
        lSQLcampo &= "      Complemento, [Codigo do Portador de Origem]"
        lSQLcampo &= "  FROM " & lNomeEntidade & " "
        lSQLcondicao = " WHERE Empresa = " & CStr(gEmpresa)
        lSQLordem = " ORDER BY Data, [Numero do Movimento]"

    End Sub

    Overrides Sub MarcaCelulas()
        gString = ""
        ' Position 0 is Empresa, so the key starts at position 1, Codigo do Portador. A blank or
        ' zero portador gives Val 0 and leaves gString empty. Portador 7 with movement 15 gives
        ' "7|@|<Data>|@|15|@|".
        If Val(dtgDados(dtgDados.CurrentRowIndex, 1)) > 0 Then
            gString = dtgDados(dtgDados.CurrentRowIndex, 1) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 2) & "|@|"
            gString &= dtgDados(dtgDados.CurrentRowIndex, 3) & "|@|"
        End If
    End Sub
End Class
