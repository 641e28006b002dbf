''' <summary>
''' Consulta dos usuários da comunicação, aberta por MovimentoEnviaMensagemEmail. Recebe em gString
''' a empresa global e o grupo do remetente ("12|@|3|@|") e lista os mesmos usuários que a combo de
''' destinatários; a linha escolhida volta em gString como "[Codigo Global]|@|", e gString vazio
''' quando nada foi escolhido.
''' </summary>
Public Class ConsultaDestinatario
    Inherits BaseConsulta

    Public Sub New()
    End Sub

    Overrides Sub InicializaVariaveis()
        Dim lEmpresaGlobal As Short = Val(RetiraGString(1))
        Dim lGrupoEmpresa As Short = Val(RetiraGString(2))

        Text = "Consulta Destinatário"
        TabelaCadastro = New ComunicaDLL.cUsuarioComunicacao
        lNomeEntidade = "UsuarioComunicacao"
        lNomeClasse = "ConsultaDestinatario"

        lSQLinicial = "SELECT [Codigo Global], Nome, [Empresa Global], [Grupo de Empresa] FROM " & lNomeEntidade & " WHERE [Codigo Global] = 0"
        lSQLcampo = "SELECT [Codigo Global], Nome, [Empresa Global], [Grupo de Empresa] FROM " & lNomeEntidade & " "
        ' A empresa 7 vê todos os usuários; as demais, os da mesma empresa global, os da empresa 7
        ' e os do mesmo grupo, quando há grupo.
        lSQLcondicao = " WHERE ([Empresa Global] = " & CStr(lEmpresaGlobal) & " OR [Empresa Global] = 7"
        If lGrupoEmpresa > 0 Then lSQLcondicao &= " OR [Grupo de Empresa] = " & CStr(lGrupoEmpresa)
        lSQLcondicao &= ")"
        If lEmpresaGlobal = 7 Then lSQLcondicao = " WHERE [Codigo Global] > 0"
        lSQLordem = " ORDER BY Nome"

    End Sub

    Overrides Sub MarcaCelulas()
        gString = ""
        If Val(dtgDados(dtgDados.CurrentRowIndex, 0)) > 0 Then
            gString = dtgDados(dtgDados.CurrentRowIndex, 0) & "|@|"
        End If
    End Sub

End Class
