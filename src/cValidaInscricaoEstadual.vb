''' <summary>
''' Confere a inscrição estadual de uma UF pelos dígitos verificadores, com as regras de cálculo
''' publicadas pelo SINTEGRA para cada unidade da federação. Pontos, traços e barras digitados são
''' ignorados e "ISENTO" é aceito.
''' </summary>
Public Class cValidaInscricaoEstadual

    ''' <summary>
    ''' pUF é a sigla da unidade da federação (o Codigo de UnidadeFederacao), por exemplo "GO".
    ''' </summary>
    Public Function ChecaInscrE(ByVal pUF As String, ByVal pInscricao As String) As Boolean
        Dim mIE As String = ""
        Dim mCaracter As Char
        Dim mTamanho, mDigito, mResto As Integer

        pInscricao = UCase(Trim(pInscricao))
        If pInscricao = "ISENTO" Then Return True
        For Each mCaracter In pInscricao
            If Char.IsDigit(mCaracter) Then mIE &= mCaracter
        Next
        mTamanho = mIE.Length
        If mTamanho = 0 Then Return False

        Select Case UCase(Trim(pUF))
            Case "AC", "DF"
                ' 01 (AC) ou 07 (DF) + 9 dígitos + 2 verificadores
                If mTamanho <> 13 Or Left(mIE, 2) <> IIf(UCase(Trim(pUF)) = "AC", "01", "07") Then Return False
                mDigito = Modulo11(Soma(Left(mIE, 11)))
                Return Right(mIE, 2) = mDigito & Modulo11(Soma(Left(mIE, 11) & mDigito))
            Case "AL", "RN"
                ' 24 (AL) ou 20 (RN); RN tem 9 ou 10 dígitos; verificador = soma x 10 módulo 11
                If Not (mTamanho = 9 Or (mTamanho = 10 And UCase(Trim(pUF)) = "RN")) Or Left(mIE, 2) <> IIf(UCase(Trim(pUF)) = "AL", "24", "20") Then Return False
                mDigito = (Soma(Left(mIE, mTamanho - 1), 10) * 10) Mod 11
                Return Right(mIE, 1) = CStr(mDigito Mod 10)
            Case "AP"
                ' 03 + 6 dígitos + verificador; p e d conforme a faixa dos 8 primeiros dígitos
                If mTamanho <> 9 Or Left(mIE, 2) <> "03" Then Return False
                Dim p, d As Integer
                If Val(Left(mIE, 8)) <= 3017000 Then
                    p = 5 : d = 0
                ElseIf Val(Left(mIE, 8)) <= 3019022 Then
                    p = 9 : d = 1
                End If
                mDigito = 11 - (p + Soma(Left(mIE, 8))) Mod 11
                If mDigito = 10 Then mDigito = 0
                If mDigito = 11 Then mDigito = d
                Return Right(mIE, 1) = CStr(mDigito)
            Case "AM"
                If mTamanho <> 9 Then Return False
                mDigito = Soma(Left(mIE, 8))
                Return Right(mIE, 1) = CStr(IIf(mDigito < 11, 11 - mDigito, Modulo11(mDigito)))
            Case "BA"
                ' 8 ou 9 dígitos, os 2 últimos verificadores, o último calculado primeiro. Módulo 10
                ' quando o 1º dígito (8 dígitos) ou o 2º (9 dígitos) é 0 a 5 ou 8; senão módulo 11.
                If mTamanho <> 8 And mTamanho <> 9 Then Return False
                Dim mModulo As Integer = IIf(InStr("0123458", Mid(mIE, mTamanho - 7, 1)) > 0, 10, 11)
                Dim mSegundo As Integer = ModuloBahia(Soma(Left(mIE, mTamanho - 2)), mModulo)
                Return Right(mIE, 2) = ModuloBahia(Soma(Left(mIE, mTamanho - 2) & mSegundo), mModulo) & mSegundo
            Case "CE", "ES", "PB", "PI", "SC", "SE", "MA", "MS", "PA"
                ' 8 dígitos + verificador; MA começa por 12, MS por 28 e PA por 15
                If mTamanho <> 9 Then Return False
                If InStr("MA12 MS28 PA15", UCase(Trim(pUF))) > 0 And InStr("MA12 MS28 PA15", UCase(Trim(pUF)) & Left(mIE, 2)) = 0 Then Return False
                Return Right(mIE, 1) = CStr(Modulo11(Soma(Left(mIE, 8))))
            Case "GO"
                ' Resto 1 dá 1 na faixa 10103105 a 10119997; a inscrição 11094402 aceita 0 ou 1
                If mTamanho <> 9 Then Return False
                If Left(mIE, 8) = "11094402" Then Return Right(mIE, 1) = "0" Or Right(mIE, 1) = "1"
                mResto = Soma(Left(mIE, 8)) Mod 11
                mDigito = Modulo11(Soma(Left(mIE, 8)))
                If mResto = 1 And Val(Left(mIE, 8)) >= 10103105 And Val(Left(mIE, 8)) <= 10119997 Then mDigito = 1
                Return Right(mIE, 1) = CStr(mDigito)
            Case "MT"
                ' 11 dígitos, completados com zeros à esquerda
                If mTamanho > 11 Then Return False
                mIE = mIE.PadLeft(11, "0"c)
                Return Right(mIE, 1) = CStr(Modulo11(Soma(Left(mIE, 10))))
            Case "MG"
                ' Município (3) + inscrição (6) + ordem (2) + 2 verificadores. O 1º soma os
                ' algarismos dos produtos por 1, 2, 1, 2... com um 0 após o município.
                If mTamanho <> 13 Then Return False
                Dim mProdutos As String = ""
                Dim i As Integer
                For i = 1 To 12
                    mProdutos &= CStr(Val(Mid(Left(mIE, 3) & "0" & Mid(mIE, 4, 8), i, 1)) * (2 - i Mod 2))
                Next
                mDigito = 0
                For i = 1 To mProdutos.Length
                    mDigito += Val(Mid(mProdutos, i, 1))
                Next
                mDigito = (10 - mDigito Mod 10) Mod 10
                Return Right(mIE, 2) = mDigito & Modulo11(Soma(Left(mIE, 11) & mDigito, 11))
            Case "PR"
                If mTamanho <> 10 Then Return False
                mDigito = Modulo11(Soma(Left(mIE, 8), 7))
                Return Right(mIE, 2) = mDigito & Modulo11(Soma(Left(mIE, 8) & mDigito, 7))
            Case "PE"
                ' eFisco: 7 dígitos + 2 verificadores; antiga: 13 dígitos + verificador
                If mTamanho = 9 Then
                    mDigito = Modulo11(Soma(Left(mIE, 7)))
                    Return Right(mIE, 2) = mDigito & Modulo11(Soma(Left(mIE, 7) & mDigito))
                End If
                If mTamanho <> 14 Then Return False
                mDigito = 11 - SomaPesos(mIE, 5, 4, 3, 2, 1, 9, 8, 7, 6, 5, 4, 3, 2) Mod 11
                Return Right(mIE, 1) = CStr(mDigito Mod 10)
            Case "RJ"
                If mTamanho <> 8 Then Return False
                Return Right(mIE, 1) = CStr(Modulo11(Soma(Left(mIE, 7), 7)))
            Case "RS"
                If mTamanho <> 10 Then Return False
                Return Right(mIE, 1) = CStr(Modulo11(Soma(Left(mIE, 9))))
            Case "RO"
                ' Antiga: município (3) + empresa (5) + verificador, só a empresa entra no cálculo;
                ' atual: 13 dígitos + verificador. Total 10 ou 11 dá 0 ou 1.
                If mTamanho = 9 Then
                    mDigito = 11 - Soma(Mid(mIE, 4, 5)) Mod 11
                ElseIf mTamanho = 14 Then
                    mDigito = 11 - Soma(Left(mIE, 13)) Mod 11
                Else
                    Return False
                End If
                Return Right(mIE, 1) = CStr(mDigito Mod 10)
            Case "RR"
                If mTamanho <> 9 Or Left(mIE, 2) <> "24" Then Return False
                Return Right(mIE, 1) = CStr(SomaPesos(mIE, 1, 2, 3, 4, 5, 6, 7, 8) Mod 9)
            Case "SP"
                ' Comércio e indústria: 8 dígitos + verificador + 2 dígitos + verificador, cada
                ' verificador o último algarismo do resto por 11. Produtor rural: P + 8 dígitos +
                ' verificador + 3 dígitos.
                If Left(pInscricao, 1) = "P" Then
                    If mTamanho <> 12 Then Return False
                    Return Mid(mIE, 9, 1) = CStr(SomaPesos(mIE, 1, 3, 4, 5, 6, 7, 8, 10) Mod 11 Mod 10)
                End If
                If mTamanho <> 12 Then Return False
                Return Mid(mIE, 9, 1) = CStr(SomaPesos(mIE, 1, 3, 4, 5, 6, 7, 8, 10) Mod 11 Mod 10) And Right(mIE, 1) = CStr(Soma(Left(mIE, 11), 10) Mod 11 Mod 10)
            Case "TO"
                ' 9 dígitos, ou 11 com o tipo (01, 02, 03 ou 99) nas posições 3 e 4, fora do cálculo
                If mTamanho = 11 Then
                    If InStr(" 01 02 03 99", " " & Mid(mIE, 3, 2)) = 0 Then Return False
                    mIE = Left(mIE, 2) & Mid(mIE, 5)
                ElseIf mTamanho <> 9 Then
                    Return False
                End If
                Return Right(mIE, 1) = CStr(Modulo11(Soma(Left(mIE, 8))))
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Soma dos dígitos por pesos de 2 a pMaior a partir do último dígito, recomeçando em 2: com
    ''' pMaior 9 e 11 dígitos, os pesos são 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2.
    ''' </summary>
    Private Function Soma(ByVal pDigitos As String, Optional ByVal pMaior As Integer = 9) As Integer
        Dim i As Integer
        For i = 0 To pDigitos.Length - 1
            Soma += Val(pDigitos.Chars(pDigitos.Length - 1 - i)) * (2 + i Mod (pMaior - 1))
        Next
    End Function

    ''' <summary>
    ''' Soma dos primeiros dígitos pelos pesos dados, da esquerda para a direita.
    ''' </summary>
    Private Function SomaPesos(ByVal pDigitos As String, ByVal ParamArray pPesos() As Integer) As Integer
        Dim i As Integer
        For i = 0 To pPesos.Length - 1
            SomaPesos += Val(pDigitos.Chars(i)) * pPesos(i)
        Next
    End Function

    ''' <summary>
    ''' Resto 0 ou 1 dá 0; os demais, 11 menos o resto.
    ''' </summary>
    Private Function Modulo11(ByVal pSoma As Integer) As Integer
        Return IIf(pSoma Mod 11 < 2, 0, 11 - pSoma Mod 11)
    End Function

    Private Function ModuloBahia(ByVal pSoma As Integer, ByVal pModulo As Integer) As Integer
        If pModulo = 11 Then Return Modulo11(pSoma)
        Return (10 - pSoma Mod 10) Mod 10
    End Function

End Class
