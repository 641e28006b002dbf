''' <summary>
''' Encodes a password by uppercasing it and raising each character code by 28, and decodes by
''' lowering each code by 28, so decoding gives back the uppercase form rather than the original
''' case.
''' </summary>
Module mdl_senha
    Public Function Kriptografa(ByVal pSenha As String) As String

        Dim i As Short, carac As Short

        Dim tamanho As Short = Len(pSenha)
        pSenha = UCase(pSenha)
        For i = 1 To tamanho

            ' For example, "A" (code 65) becomes code 93, which is "]".
            carac = Asc(Mid(pSenha, i, 1)) + 28
            Mid(pSenha, i, 1) = Chr(carac)
        Next

        Kriptografa = pSenha

    End Function

    Public Function DesKriptografa(ByVal pSenha As String) As String

        Dim i As Short, carac As Short

        Dim tamanho As Short = Len(pSenha)

        For i = 1 To tamanho

            carac = Asc(Mid(pSenha, i, 1)) - 28
            Mid(pSenha, i, 1) = Chr(carac)
        Next

        DesKriptografa = pSenha

    End Function
End Module
