' Keeps the application's shared state (connections, session company and user, INI paths, open
' text files, the gSQL statement buffer and the ECF channel) and the helpers that use it. The sql
' helpers append literals to gSQL and the prepara functions return them, each in Access or SQL
' Server form as bdAccess and bdSqlServer select. Other helpers validate keys and check digits,
' mask text, shift dates and write daily logs. Several results travel as "|@|"-separated strings
' that RetiraGString and RetiraString split. Each public EcfQuick routine opens the DLLG2 driver,
' clears and adds parameters, executes, reads the error code and closes, all through gQuickCanal.
Option Strict Off
Option Explicit On
Imports OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.IO
Imports Bematech.Fiscal
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module sgp_variaveis_globais

    Public Conectar As CadastroDLL.CConexao
    Public ConectarNuvem As CadastroDLL.cConexaoNuvem
    Public connSGP As OleDbConnection

    ''' <summary>
    ''' Connection to the central server's sgp_data catalogue. AbreConexaoBancoCentral creates and
    ''' opens it and FechaConexaoBancoCentral closes it. GravaAuditoriaServidorCentral and
    ''' MontaDSServidorCentral run their commands on it, so they need it opened first.
    ''' </summary>
    Public gConnCentral As OleDbConnection
    ''' <summary>
    ''' This module only reads it, as the adapter connection in MontaDsPista.
    ''' </summary>
    Public gConnPista As OleDbConnection
    Public gConnAzureMobile As OdbcConnection

    Public Const CB_SHOWDROPDOWN As Short = 335

    ''' <summary>
    ''' Access level code; NivelAcesso turns 1 to 5 into a name, and GravaSgpNetCadastroIni writes
    ''' it out as NivelAcessoUsuario.
    ''' </summary>
    Public gNivelAcesso As Short
    Public gLMC As Short
    ''' <summary>
    ''' Current user code. GravaAuditoria and GravaAuditoriaServidorCentral stamp it on every audit
    ''' row, and it is the first key of the central sequence lookup.
    ''' </summary>
    Public gUsuario As Short
    ''' <summary>
    ''' GravaSgpNetCadastroIni writes it as a three-digit field, so company 7 appears as
    ''' Empresa=007.
    ''' </summary>
    Public gEmpresa As Short
    Public gNomeEmpresa As String
    Public gCaixaUnificado As Boolean
    Public gCidadeEmpresa As String
    Public gNomeConta As String
    Public gBanco As Short
    Public gTipoDoc As Short
    Public gTamanhoImpressora As Short
    Public gContaBancaria As String
    Public gData As Date
    Public gDataDef As Date
    Public gValor As Decimal
    Public gNomeUsuario As Object
    ''' <summary>
    ''' Shared hand-off string whose fields end in "|@|". BuscaConfiguracaoConsulta fills it,
    ''' RetiraGString splits it and FinalizaProcessoCaixa writes it to the return INI, so each of
    ''' them sees whatever the last writer left.
    ''' </summary>
    Public gString As String
    Public gStringChamada As String
    Public gDrive As String
    ''' <summary>
    ''' ChamaDrive reads this from the INI and makes it the current directory, which is where the
    ''' daily logs and the BioCriaImprime files are created under relative names.
    ''' </summary>
    Public gDiretorioData As String
    ''' <summary>
    ''' FinalizaProcessoCaixa puts this straight after "C:" and before a file name, so it has to
    ''' begin and end with a path separator.
    ''' </summary>
    Public gDiretorioAplicativo As String
    Public gNomeBancoDados As String
    Public gNomeInternoBD As String
    Public gImpressoraMatricial As Boolean
    Public gTefString As String
    Public gTefResposta As Boolean
    Public gArquivoTXT As Scripting.TextStream
    ''' <summary>
    ''' One handle shared by BioCriaImprime, GravaSgpNetCadastroIni and EnviaEmail. The latter two
    ''' replace it with their own file and close it, so they must not run between BioCriaImprime and
    ''' BioFechaImprime, while BioImprime still writes to it.
    ''' </summary>
    Public gArquivoTMP As Scripting.TextStream
    ''' <summary>
    ''' Receives the printable copy of each BioImprime line; BioCriaImprime opens it and
    ''' BioFechaImprime closes and clears it.
    ''' </summary>
    Public gArquivoTMV As Scripting.TextStream
    Public gArquivoHTML As Scripting.TextStream
    ''' <summary>
    ''' Writer that FinalizaProcessoCaixa opens, flushes and closes within a single call.
    ''' </summary>
    Public gArquivoGravacao As System.IO.StreamWriter
    Public gAutomacao As Boolean
    Public gQtdPeriodo As Short
    Public gDataDemonstracao As Date
    Public gDataLimiteUso As Date
    Public gFormAberto As Boolean
    ''' <summary>
    ''' INI path from which AutomacaoCompanyNesteCompu reads the automation brand; the other INI
    ''' readers here use gNomeArquivoINI instead.
    ''' </summary>
    Public gSgpIni As String
    Public gCodigoPadrao As Short
    Public gCodigoFinanceiro As Short
    Public gPortadorFinanceiro As Short
    Public gNumeroEmailInicial As Integer
    Public gEmpresaGlobal As Short
    Public gUsuarioGlobal As Integer
    Public gInternetBandaLarga As Boolean
    Public gVersaoSGP As String
    ''' <summary>
    ''' Statement buffer. sqlBoolean, sqlData, sqlHora, sqlNumero, sqlTexto, sqlValor and sqlValor4
    ''' only append to it, so the caller assigns the statement head first.
    ''' GravaAuditoriaServidorCentral assigns it from scratch twice, discarding anything a caller
    ''' was building.
    ''' </summary>
    Public gSQL As String
    ''' <summary>
    ''' Dialect switch read by the sql and prepara helpers, with Access tested before SQL Server.
    ''' When neither this nor bdSqlServer is True, the sql helpers append nothing and preparaData,
    ''' preparaHora, preparaTexto and preparaBooleano return an empty string.
    ''' </summary>
    Public bdAccess As Boolean
    Public bdMySql As Boolean
    Public bdSqlServer As Boolean
    Public bdOracle As Boolean
    Public gConnectionString As String
    Public gStringConexaoAzureMobile As String
    ''' <summary>
    ''' The gCfg fields are written as start and end pairs into the [Liberacao] section by
    ''' GravaSgpNetCadastroIni.
    ''' </summary>
    Public gCfgDataI As Date
    Public gCfgDataF As Date
    Public gCfgEmpresaI As Short
    Public gCfgEmpresaF As Short
    Public gCfgPeriodoI As String
    Public gCfgPeriodoF As String

    ''' <summary>
    ''' Character codes of A, Z, a, z, 0 and 9 in ASCII.
    ''' </summary>
    Public Const ASC_AA As Short = 65
    Public Const ASC_ZZ As Short = 90
    Public Const ASC_a As Short = 97
    Public Const ASC_z As Short = 122
    Public Const ASC_0 As Short = 48
    Public Const ASC_9 As Short = 57

    ''' <summary>
    ''' Port name for the ECF. EcfQuickIniciaDriver loads it from the INI only while it is empty and
    ''' keeps it for every later call, so a changed INI value takes effect only after this is
    ''' cleared.
    ''' </summary>
    Public gPortaECF As String
    ''' <summary>
    ''' Handle returned by DLLG2_IniciaDriver. Each public EcfQuick routine sets it to -1 before
    ''' opening the driver, so its Catch can tell whether a driver was opened and needs closing.
    ''' </summary>
    Public gQuickCanal As Integer

    Declare Function SystemParametersInfo Lib "User32" Alias "SystemParametersInfoA" (ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    ''' <summary>
    ''' ANSI profile-file functions behind WriteINI and ReadINI.
    ''' </summary>
    Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    Declare Function GetLogicalDrives Lib "kernel32" () As Integer
    Declare Function SendMessageLong Lib "User32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    '=== Funções da DLL de comunicação com a ECF Quick ===
    Declare Sub DLLG2_AdicionaParam Lib "DLLG2.dll" (ByVal Handle As Integer, ByVal NomeParam As String, ByVal ValorParam As String, ByVal TipoParam As Integer)
    ''' <summary>
    ''' Every DLLG2 function that takes Handle is passed gQuickCanal, the value that
    ''' DLLG2_IniciaDriver returned.
    ''' </summary>
    Declare Function DLLG2_EncerraDriver Lib "DLLG2.dll" (ByVal Handle As Integer) As Integer
    Declare Function DLLG2_ExecutaComando Lib "DLLG2.dll" (ByVal Handle As Integer, ByVal Comando As String) As Integer
    Declare Function DLLG2_IniciaDriver Lib "DLLG2.dll" (ByVal Canal As String) As Integer
    Declare Function DLLG2_LeRegistrador Lib "DLLG2.dll" (ByVal Handle As Integer, ByVal NomeRegistrador As String, ByVal NomeComando As String, ByVal TamNomeComando As Integer) As Integer
    Declare Function DLLG2_LimpaParams Lib "DLLG2.dll" (ByVal Handle As Integer) As Integer
    Declare Function DLLG2_ListaParams Lib "DLLG2.dll" (ByVal Handle As Integer, ByVal LstParams As String, ByVal TamLstParams As Integer) As String
    Declare Function DLLG2_ObtemCodErro Lib "DLLG2.dll" (ByVal Handle As Integer) As Integer
    Declare Function DLLG2_ObtemRetornos Lib "DLLG2.dll" (ByVal Handle As Integer, ByVal Retornos As String, ByVal TamRetorno As Integer) As String
    Declare Function DLLG2_ObtemNomeLog Lib "DLLG2.dll" (ByVal NomeArquivo As String, ByVal TamNomeArquivo As Integer) As String
    Declare Sub DLLG2_SetaArquivoLog Lib "DLLG2.dll" (ByVal NomeArquivo As String)
    Declare Function DLLG2_Versao Lib "DLLG2.dll" (ByVal Versao As String, ByVal TamVersao As Integer) As String

    ''' <summary>
    ''' Password spliced into the SQLOLEDB connection string by AbreConexaoBancoCentral. For a
    ''' cloudapp.net host that function replaces it with the INI value, and the replacement stays
    ''' here for later calls.
    ''' </summary>
    Public gSenhaBD As String = "<DB_PASSWORD>"

    ''' <summary>
    ''' FileSystemObject shared by the file helpers for FileExists, DeleteFile, MoveFile and
    ''' CreateTextFile.
    ''' </summary>
    Public gArqTxt As New Scripting.FileSystemObject
    ''' <summary>
    ''' INI read by most callers of ReadINI, such as ChamaDrive, fEcfInstalada,
    ''' EcfQuickIniciaDriver, AbreConexaoBancoCentral and EnviaMensagemEmail.
    ''' </summary>
    Public gNomeArquivoINI As String = "c:\Bradeza.Net\Sgp.ini"

    '---3600 - Função para ler o arquivo Auto_Met.ini -----------------------------
    Public Function ReadINI(ByRef Section As String, ByRef Key As String, ByRef FileName As String) As String
        Dim rc As String
        Dim strBuffer As String
        ' The 255-character NUL buffer limits a value to 254 characters. GetPrivateProfileString
        ' returns how many characters it copied and Left$ keeps just those, so a missing key,
        ' which yields the empty default, comes back as an empty string.
        strBuffer = (New String(Chr(0), 255))
        rc = GetPrivateProfileString(Section, Key, "", strBuffer, Len(strBuffer), FileName)
        ReadINI = Left$(strBuffer, rc)
    End Function
    '---3600 - Função para escrever no arquivo Auto_Met.ini ----------------------
    Public Sub WriteINI(ByRef Section As String, ByRef Key As String, ByRef Text As String, ByRef FileName As String)
        Dim rc As Integer
        ' The profile API creates the file, the section and the key when they are absent, and
        ' overwrites an existing value.
        rc = WritePrivateProfileString(Section, Key, Text, FileName)
    End Sub


    Public Function NivelAcesso(ByVal pNivelAcesso As Integer) As String
        ' Codes 1 to 5 run from Desenvolvimento down to Digitação; zero, negative numbers and
        ' anything above 5 give "Não Identificado".
        Select Case pNivelAcesso
            Case 1
                NivelAcesso = "Desenvolvimento"
            Case 2
                NivelAcesso = "Diretoria"
            Case 3
                NivelAcesso = "Gerência"
            Case 4
                NivelAcesso = "Operação"
            Case 5
                NivelAcesso = "Digitação"
            Case Else
                NivelAcesso = "Não Identificado"
        End Select
    End Function

    Public Function VerificaCaracterEspecial(ByVal xString As String) As String
        Dim mCaracter As Short
        Dim mString As String

        ' Copies the text one character at a time and writes every apostrophe twice, so "d'agua"
        ' becomes "d''agua", the form a quoted SQL literal needs. Empty input returns empty.
        ' sqlTexto, PreparaDadosGenerico and the central audit lookup rely on it.
        mString = ""
        For mCaracter = 1 To Len(xString)
            mString = mString & Mid(xString, mCaracter, 1)
            If Mid(xString, mCaracter, 1) = "'" Then
                mString = mString & "'"
            End If
        Next
        VerificaCaracterEspecial = mString
    End Function

    Public Sub ValidaInteiro(ByRef pTecla As Short)
        ' Works on a key code passed by reference. Anything outside "0" to "9" other than code 8
        ' is set to 0, which discards the key; digits and 8 are left unchanged.
        Select Case Chr(pTecla)
            Case Is < "0", Is > "9"                      'somente aceita caracteres numericos inteiros
                If pTecla <> 8 Then                      'mas permite "backspace"
                    pTecla = 0                           'despreza caracteres invalidos
                End If
        End Select
    End Sub    '----------------------------------------------------------------------------

    Public Sub ValidaLetraEspaco(ByRef tecla As Short)
        ' Letters are upper-cased in place, so a typed "a" comes back as 65. Space passes
        ' unchanged, code 8 passes, and any other key becomes 0.
        Select Case UCase(Chr(tecla))
            Case "A" To "Z", " " 'somente aceita de A - Z
                tecla = Asc(UCase(Chr(tecla)))
            Case Else
                If tecla <> 8 Then 'mas permite "backspace"
                    tecla = 0 'despreza caracteres invalidos
                End If
        End Select

    End Sub '-------------------------------------------------------------------

    Sub ValidaLetraMaiuscula(ByRef tecla As Short)
        ' Same rule as ValidaLetraEspaco but without the space, which is zeroed like any other
        ' non-letter.
        Select Case UCase(Chr(tecla))
            Case "A" To "Z" 'somente aceita de A - Z
                tecla = Asc(UCase(Chr(tecla)))
            Case Else
                If tecla <> 8 Then 'mas permite "backspace"
                    tecla = 0 'despreza caracteres invalidos
                End If
        End Select

    End Sub '-------------------------------------------------------------------


    'subrotina para validar pontos, virgula e numeros ----------------------------
    Public Sub ValidaValor(ByRef nTecla As Short)

        ' Codes 3, 22 and 24 are left untouched. "." and "," jump past the digit check and are
        ' kept, so either decimal separator is accepted; any other non-digit except 8 becomes 0.
        If nTecla = 3 Or nTecla = 22 Or nTecla = 24 Then

        Else
            If Chr(nTecla) = "." Or Chr(nTecla) = "," Then GoTo valor_X
            Select Case Chr(nTecla)
                Case Is < "0", Is > "9"       'somente aceita caracteres numericos
                    If nTecla <> 8 Then       'mas permite "backspace"
                        nTecla = 0            'despreza caracteres invalidos
                    End If
            End Select
valor_X:
        End If

        Exit Sub
    End Sub
    Public Function ValidaData(ByVal pData As Object) As Boolean
        Dim boRetorno As Boolean

        boRetorno = False

        ' IsDate guards the Year calls, so a value that is not a date returns False instead of
        ' failing.
        If IsDate(pData) Then
            ' Only years 2000 to 2100, both included, are valid.
            If Year(pData) >= 2000 And Year(pData) <= 2100 Then
                boRetorno = True
            End If
        End If

        ValidaData = boRetorno

    End Function

    Public Function VerificaHD() As Boolean
        Dim mSerialHD As String

        VerificaHD = False
        ' Compares the serial that Drive_Serial.DriveSerial reports for drive C with the fixed
        ' strings below. No branch sets False again, so one match is enough, and an unlisted
        ' serial leaves the initial False.
        mSerialHD = Drive_Serial.DriveSerial(Left("C:", 1))
        If mSerialHD = "-122079569" Or mSerialHD = "863639016" Or mSerialHD = "945754871" Then 'CADASTRO, RETAGUARDA E CN
            VerificaHD = True
        End If
        If mSerialHD = "761599448" Or mSerialHD = "1029372315" Or mSerialHD = "111111111" Then '0001 - MATRIZ
            VerificaHD = True
        End If
        If mSerialHD = "224533471" Or mSerialHD = "224533471" Or mSerialHD = "224533471" Then  '0001 - CONVENIENCIA
            VerificaHD = True
        End If
        If mSerialHD = "224533471" Or mSerialHD = "84805636" Or mSerialHD = "139464973" Or mSerialHD = "-1942610848" Then
            VerificaHD = True
        End If
        If mSerialHD = "708255205" Or mSerialHD = "997201396" Or mSerialHD = "171579397" Then
            VerificaHD = True
        End If
        If mSerialHD = "360190167" Or mSerialHD = "120788224" Or mSerialHD = "55907547" Or mSerialHD = "824186125" Or mSerialHD = "979638274" Then  '0003 - LOJA
            VerificaHD = True
        End If
        If mSerialHD = "889788127" Or mSerialHD = "-1815979963" Then
            VerificaHD = True
        End If
        If mSerialHD = "407573996" Or mSerialHD = "693704412" Then
            VerificaHD = True
        End If
        If mSerialHD = "556602853" Then
            VerificaHD = True
        End If
        If mSerialHD = "271062998" Or mSerialHD = "571020000" Then
            VerificaHD = True
        End If
        If mSerialHD = "610210271" Or mSerialHD = "628364762" Or mSerialHD = "846530529" Or mSerialHD = "124197106" Then
            VerificaHD = True
        End If
        If mSerialHD = "292034005" Or mSerialHD = "442307058" Or mSerialHD = "441848834" Then
            VerificaHD = True
        End If
        If mSerialHD = "792201185" Or mSerialHD = "1025579474" Then
            VerificaHD = True
        End If
        If mSerialHD = "-1973366755" Or mSerialHD = "-1965278184" Or mSerialHD = "-1973382836" Then
            VerificaHD = True
        End If

    End Function


    Public Sub sqlBoolean(ByVal pDelimitador As Short, ByVal pString1 As String, ByVal pString2 As String)
        ' pDelimitador 1 means pString1 is the value and pString2 the text that follows it; 2
        ' means pString1 is the leading text and pString2 the value. The other sql helpers use the
        ' same convention. Access takes the value as written; SQL Server writes 1 for exactly
        ' "True" and 0 for anything else, so (1, "True", ", ") appends "1, ".
        If bdAccess Then
            If pDelimitador = 1 Then
                gSQL = gSQL & pString1 & pString2
            ElseIf pDelimitador = 2 Then
                gSQL = gSQL & pString1 & pString2
            End If
        ElseIf bdSqlServer Then
            If pDelimitador = 1 Then
                If pString1 = "True" Then
                    gSQL = gSQL & 1 & pString2
                Else
                    gSQL = gSQL & 0 & pString2
                End If
            ElseIf pDelimitador = 2 Then
                If pString2 = "True" Then
                    gSQL = gSQL & pString1 & "1"
                Else
                    gSQL = gSQL & pString1 & "0"
                End If
            End If
        End If
    End Sub

    Public Sub sqlData(ByVal xDelimitador As Short, ByVal xString1 As String, ByVal xString2 As String)

        ' Access gets the date as #mm/dd/yyyy#. SQL Server gets 'dd/MM/yyyy', or the word Null
        ' when the value is the text "00:00:00".
        If bdAccess Then
            If xDelimitador = 1 Then
                gSQL = gSQL & "#" & VB6.Format(xString1, "mm/dd/yyyy") & "#" & xString2
            ElseIf xDelimitador = 2 Then
                gSQL = gSQL & xString1 & "#" & VB6.Format(xString2, "mm/dd/yyyy") & "#"
            End If
        ElseIf bdSqlServer Then
            If xDelimitador = 1 Then
                If xString1 = "00:00:00" Then
                    gSQL = gSQL & "Null" & xString2
                Else
                    gSQL = gSQL & "'" & VB6.Format(xString1, "dd/MM/yyyy") & "'" & xString2
                End If
            ElseIf xDelimitador = 2 Then
                If xString2 = "00:00:00" Then
                    gSQL = gSQL & xString1 & "Null"
                Else
                    gSQL = gSQL & xString1 & "'" & VB6.Format(xString2, "dd/MM/yyyy") & "'"
                End If
            End If
        End If
    End Sub

    Public Sub sqlHora(ByVal pDelimitador As Short, ByVal pString1 As String, ByVal pString2 As String)

        ' In both dialects the text "00:00:00" becomes Null. Otherwise Access gets #HH:mm:ss# and
        ' SQL Server 'HH:mm:ss', the latter through CDate, so the value must parse as a time.
        If bdAccess Then
            If pDelimitador = 1 Then
                If pString1 = "00:00:00" Then
                    gSQL = gSQL & "Null" & pString2
                Else
                    gSQL = gSQL & "#" & VB6.Format(pString1, "HH:mm:ss") & "#" & pString2
                End If
            ElseIf pDelimitador = 2 Then
                If pString2 = "00:00:00" Then
                    gSQL = gSQL & pString1 & "Null"
                Else
                    gSQL = gSQL & pString1 & "#" & VB6.Format(pString2, "HH:mm:ss") & "#"
                End If
            End If
        ElseIf bdSqlServer Then
            If pDelimitador = 1 Then
                If pString1 = "00:00:00" Then
                    gSQL = gSQL & "Null" & pString2
                Else
                    gSQL = gSQL & "'" & Format(CDate(pString1), "HH:mm:ss") & "'" & pString2
                End If
            ElseIf pDelimitador = 2 Then
                If pString2 = "00:00:00" Then
                    gSQL = gSQL & pString1 & "Null"
                Else
                    gSQL = gSQL & pString1 & "'" & Format(CDate(pString2), "HH:mm:ss") & "'"
                End If
            End If
        End If

    End Sub

    Public Sub sqlNumero(ByVal xDelimitador As Short, ByVal xString1 As String, ByVal xString2 As String)

        ' CInt converts the value before it is appended, so the text must be numeric and within
        ' Integer range. A fraction is rounded to the nearest integer, with halves going to the
        ' even neighbour. Both dialects receive the same digits.
        If bdAccess Then
            If xDelimitador = 1 Then
                gSQL = gSQL & CStr(CInt(xString1)) & xString2
            ElseIf xDelimitador = 2 Then
                gSQL = gSQL & xString1 & CStr(CInt(xString2))
            End If
        ElseIf bdSqlServer Then
            If xDelimitador = 1 Then
                gSQL = gSQL & CInt(xString1) & xString2
            ElseIf xDelimitador = 2 Then
                gSQL = gSQL & xString1 & CInt(xString2)
            End If
        End If
    End Sub

    Public Sub sqlTexto(ByVal xDelimitador As Short, ByVal xString1 As String, ByVal xString2 As String)

        ' Both dialects wrap the value in apostrophes after VerificaCaracterEspecial has doubled
        ' any apostrophe inside it, so (2, "Nome = ", "d'agua") appends Nome = 'd''agua'.
        If bdAccess Then
            If xDelimitador = 1 Then
                gSQL = gSQL & "'" & VerificaCaracterEspecial(xString1) & "'" & xString2
            ElseIf xDelimitador = 2 Then
                gSQL = gSQL & xString1 & "'" & VerificaCaracterEspecial(xString2) & "'"
            End If
        ElseIf bdSqlServer Then
            If xDelimitador = 1 Then
                gSQL = gSQL & "'" & VerificaCaracterEspecial(xString1) & "'" & xString2
            ElseIf xDelimitador = 2 Then
                gSQL = gSQL & xString1 & "'" & VerificaCaracterEspecial(xString2) & "'"
            End If
        End If
    End Sub

    Public Sub sqlValor(ByVal xDelimitador As Short, ByVal xString1 As String, ByVal xString2 As String)
        ' The value is formatted with ten integer digits and two decimals (four for SQL Server).
        ' Position 11, which holds the separator in both the positive and the negative pattern, is
        ' overwritten with ".", so a comma-decimal culture still yields SQL-style numbers: 1234,5
        ' becomes 0000001234.50. Only the delimited string is reformatted; the other is appended
        ' as passed.
        If bdAccess Then
            If xDelimitador = 1 Then
                xString1 = VB6.Format(CDec(xString1), "0000000000.00;-000000000.00")
                Mid(xString1, 11, 1) = "."
            ElseIf xDelimitador = 2 Then
                xString2 = VB6.Format(CDec(xString2), "0000000000.00;-000000000.00")
                Mid(xString2, 11, 1) = "."
            End If
            gSQL = gSQL & xString1 & xString2
        ElseIf bdSqlServer Then
            If xDelimitador = 1 Then
                xString1 = VB6.Format(CDec(xString1), "0000000000.0000;-000000000.0000")
                Mid(xString1, 11, 1) = "."
            ElseIf xDelimitador = 2 Then
                xString2 = VB6.Format(CDec(xString2), "0000000000.0000;-000000000.0000")
                Mid(xString2, 11, 1) = "."
            End If
            gSQL = gSQL & xString1 & xString2
        End If

    End Sub

    Public Sub sqlValor4(ByVal xDelimitador As Short, ByVal xString1 As String, ByVal xString2 As String)
        ' Eight integer digits and four decimals, with position 9 forced to ".", so 2,5 becomes
        ' 00000002.5000. Only the Access branch exists, so under SQL Server nothing is appended.
        If bdAccess Then
            If xDelimitador = 1 Then
                xString1 = VB6.Format(CDec(xString1), "00000000.0000;-0000000.0000")
                Mid(xString1, 9, 1) = "."
            ElseIf xDelimitador = 2 Then
                xString2 = VB6.Format(CDec(xString2), "00000000.0000;-0000000.0000")
                Mid(xString2, 9, 1) = "."
            End If
            gSQL = gSQL & xString1 & xString2
        End If

    End Sub
    Public Function SubstituiAcentuacao(ByVal pTexto As String) As String
        Dim mCaracter As Short

        ' The Mid statement replaces each listed accented letter in place, keeping the length, so
        ' "Ação" becomes "Acao". ª, º and ° become a or o, and characters not listed, such as à or
        ' ü, pass through unchanged.
        For mCaracter = 1 To pTexto.Length
            If Mid(pTexto, mCaracter, 1) = "ã" Or Mid(pTexto, mCaracter, 1) = "â" Or Mid(pTexto, mCaracter, 1) = "á" Or Mid(pTexto, mCaracter, 1) = "ª" Then
                Mid(pTexto, mCaracter, 1) = "a"
            ElseIf Mid(pTexto, mCaracter, 1) = "Ã" Or Mid(pTexto, mCaracter, 1) = "Â" Or Mid(pTexto, mCaracter, 1) = "Á" Then
                Mid(pTexto, mCaracter, 1) = "A"
            ElseIf Mid(pTexto, mCaracter, 1) = "é" Or Mid(pTexto, mCaracter, 1) = "ê" Then
                Mid(pTexto, mCaracter, 1) = "e"
            ElseIf Mid(pTexto, mCaracter, 1) = "É" Or Mid(pTexto, mCaracter, 1) = "Ê" Then
                Mid(pTexto, mCaracter, 1) = "E"
            ElseIf Mid(pTexto, mCaracter, 1) = "í" Then
                Mid(pTexto, mCaracter, 1) = "i"
            ElseIf Mid(pTexto, mCaracter, 1) = "Í" Then
                Mid(pTexto, mCaracter, 1) = "I"
            ElseIf Mid(pTexto, mCaracter, 1) = "õ" Or Mid(pTexto, mCaracter, 1) = "ô" Or Mid(pTexto, mCaracter, 1) = "ó" Then
                Mid(pTexto, mCaracter, 1) = "o"
            ElseIf Mid(pTexto, mCaracter, 1) = "Õ" Or Mid(pTexto, mCaracter, 1) = "Ô" Or Mid(pTexto, mCaracter, 1) = "Ó" Then
                Mid(pTexto, mCaracter, 1) = "O"
            ElseIf Mid(pTexto, mCaracter, 1) = "ú" Then
                Mid(pTexto, mCaracter, 1) = "u"
            ElseIf Mid(pTexto, mCaracter, 1) = "Ú" Then
                Mid(pTexto, mCaracter, 1) = "U"
            ElseIf Mid(pTexto, mCaracter, 1) = "ç" Then
                Mid(pTexto, mCaracter, 1) = "c"
            ElseIf Mid(pTexto, mCaracter, 1) = "Ç" Then
                Mid(pTexto, mCaracter, 1) = "C"
            ElseIf Mid(pTexto, mCaracter, 1) = "º" Or Mid(pTexto, mCaracter, 1) = "°" Then
                Mid(pTexto, mCaracter, 1) = "o"
            End If
        Next
        SubstituiAcentuacao = pTexto

    End Function

    Public Function AbreConexaoBancoCentral(ByVal pNomeFormulario As String, ByVal pIpServidorCentral As String) As Boolean

        Dim mStringConexao As String
        Dim mRetorno As Boolean

        mRetorno = False
        Try

            ' A host containing cloudapp.net switches the password to the [SGBD] cloud key of the
            ' INI before the connection string is built; any other host uses gSenhaBD as it
            ' stands.
            If pIpServidorCentral Like "*cloudapp.net*" Then
                gSenhaBD = ReadINI("SGBD", "Senha do Servidor Central da Nuvem", gNomeArquivoINI)
            End If
            mStringConexao = "PROVIDER=SQLOLEDB.1;DATA SOURCE=" & pIpServidorCentral & ";INITIAL CATALOG=sgp_data;USER ID=sa;PASSWORD=" & gSenhaBD & ";"

            ' gConnCentral is replaced before Open, so after a failed open it holds the new,
            ' unopened connection rather than the previous one.
            gConnCentral = New OleDbConnection(mStringConexao)

            gConnCentral.Open()

            mRetorno = True


        Catch

            'GERA LOG AUDITORIA
            GravaAuditoria(1, pNomeFormulario, 22, "Erro ao acessar servidor:" & vbCrLf & pIpServidorCentral)

            ' Before this message the failure is written through GravaAuditoria as operation 22
            ' with sequence 1. That audit goes through CadastroDLL, not gConnCentral. The function
            ' then returns False.
            MessageBox.Show(Err.Description, "Erro ao abrir conexao com banco de dados do servidor central", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return mRetorno

    End Function

    Public Function AutomacaoCompanyNesteCompu() As Boolean

        Dim mCaminho As String
        Dim mRetorno As Boolean
        Dim mSecao As String
        Dim mChave As String
        Dim mIdentificacao As String

        ' True only when all of these hold: the brand under [CUPOM FISCAL] in gSgpIni is exactly
        ' "COMPANY", the brand's own INI exists, its [LOCALIZACAO] computer matches this host name
        ' regardless of case, and its "Apenas Visualizar" value is NAO in any case. Any miss
        ' returns False.
        mRetorno = False

        mSecao = "CUPOM FISCAL"
        mChave = "Marca da Automacao"
        mIdentificacao = ReadINI(mSecao, mChave, gSgpIni)
        If mIdentificacao = "COMPANY" Then
            mCaminho = "C:\Bradeza\AutoBradezaCompany\AutoBradezaCompany.INI"
            If gArqTxt.FileExists(mCaminho) Then
                mSecao = "LOCALIZACAO"
                mChave = "Computador com automacao"
                If UCase(ReadINI(mSecao, mChave, mCaminho)) = UCase(System.Net.Dns.GetHostName) Then
                    mSecao = "OUTRAS"
                    mChave = "Apenas Visualizar"
                    If UCase(ReadINI(mSecao, mChave, mCaminho)) = "NAO" Then
                        mRetorno = True
                    End If
                End If
            End If
        End If
        Return mRetorno

    End Function

    Public Sub AguardaSegundos(ByVal pSegundos As Short)
        ' Blocks the calling thread. The product is computed as Integer, so even the largest
        ' Short, 32767, gives 32,767,000 ms without overflow.
        System.Threading.Thread.Sleep(pSegundos * 1000)
    End Sub
    Public Sub AguardaMS(ByVal pMileSegundos As Short)
        ' Blocks the calling thread for the given milliseconds; 0 only gives up the rest of the
        ' time slice.
        System.Threading.Thread.Sleep(pMileSegundos)
    End Sub
    Public Function BioCriaImprime() As String
        Dim mNomeArquivoTmv As String

        ' The name is the two-digit day followed by hhmmss, so day 7 at 14:05:09 gives
        ' 07140509.TMV. Both files are created in the current directory, which ChamaDrive sets.
        ' Two calls within the same second reuse the names and overwrite the files, since
        ' CreateTextFile is asked to overwrite.
        mNomeArquivoTmv = VB6.Format(DateAndTime.Day(Today), "00") & VB6.Format(TimeOfDay, "hhmmss") & ".TMV"

        gArquivoTMV = gArqTxt.CreateTextFile(mNomeArquivoTmv, True, False)

        ' The extension starts at position 10 of the 12-character name, so this turns 07140509.TMV
        ' into 07140509.TMP, the name that is returned.
        Mid(mNomeArquivoTmv, 10, 3) = "TMP"

        gArquivoTMP = gArqTxt.CreateTextFile(mNomeArquivoTmv, True, False)

        Return mNomeArquivoTmv
    End Function
    Public Sub BioImprime(ByVal pString As String)
        ' Every line goes unchanged to the TMP file. The TMV copy gets a blank line for the two
        ' page-reset commands, nothing for any other line starting with "@@", and, for plain text,
        ' only what follows its first 15 characters. BioCriaImprime has to run first so both
        ' handles exist.
        gArquivoTMP.WriteLine(pString)
        If pString = "@@Printer.NewPage" Or pString = "@@Printer.CurrentY = 0" Then
            gArquivoTMV.WriteLine(" ")
        ElseIf Mid(pString, 1, 2) = "@@" Then 'esta variavel esta no form uPrintf.frm para definir os comandos para impressora laser
        Else
            gArquivoTMV.WriteLine(Mid(pString, 16, Len(pString) - 15))
        End If
    End Sub
    Public Sub BioFechaImprime()
        ' Closes and clears both handles, so a later BioImprime fails until BioCriaImprime opens a
        ' new pair.
        gArquivoTMV.Close()
        gArquivoTMP.Close()
        gArquivoTMV = Nothing
        gArquivoTMP = Nothing
    End Sub

    Public Function BuscaConfiguracaoConsulta(ByVal x_programa As String) As Boolean 'So utilizado na versao SQL
        Dim mLocalizou As Boolean
        Dim mCfgConsulta As New CadastroDLL.cConfiguracaoPesquisa

        ' On a hit, gString becomes Campo|@|Operador|@|Condicao|@|, so RetiraGString(1) to (3)
        ' return the three parts. On a miss, gString is left as it was and False is returned.
        BuscaConfiguracaoConsulta = False

        mLocalizou = mCfgConsulta.LocalizarPrograma(x_programa)
        If mLocalizou Then
            BuscaConfiguracaoConsulta = True

            gString = mCfgConsulta.Campo & "|@|"
            gString = gString & mCfgConsulta.Operador & "|@|"
            gString = gString & mCfgConsulta.Condicao & "|@|"
        End If
    End Function

    Public Function CalculaDataAbastecimentoVencimento(ByVal mCodigoVencimento As Short, ByVal mDataHoje As Date) As String
        Dim mDia1, mDia2, mDia3 As Short
        Dim mVcto1 As Date
        Dim mData1, mData2, mData3 As String
        Dim xOperacao, xData As String
        Dim xQuantidade, mDia As Short
        Dim mCfgVenci As New CadastroDLL.cVencimento

        ' Returns start|@|end|@|due|@|, which RetiraString(1) to (3) read back. An unknown code
        ' leaves the three strings unset, so the result is just "|@||@||@|".
        CalculaDataAbastecimentoVencimento = ""
        If mCfgVenci.LocalizarCodigo(mCodigoVencimento) Then
            ' Bands are tested from 1: a day past Dia1Final picks band 1, otherwise a day past
            ' Dia2Final picks band 2, otherwise band 3. On day 20 with Dia1Final 15, band 1
            ' applies.
            If DateAndTime.Day(mDataHoje) > mCfgVenci.Dia1Final Then
                mDia1 = mCfgVenci.Dia1Inicial
                mDia2 = mCfgVenci.Dia1Final
                mDia3 = mCfgVenci.Dia1Vencimento
            Else
                If DateAndTime.Day(mDataHoje) > mCfgVenci.Dia2Final Then
                    mDia1 = mCfgVenci.Dia2Inicial
                    mDia2 = mCfgVenci.Dia2Final
                    mDia3 = mCfgVenci.Dia2Vencimento
                Else
                    mDia1 = mCfgVenci.Dia3Inicial
                    mDia2 = mCfgVenci.Dia3Final
                    mDia3 = mCfgVenci.Dia3Vencimento
                End If
            End If
            ' Start (mData2) and end (mData1) are the band's first and last days placed in the
            ' current month. The due date mData3 is the end plus the band's Vencimento days.
            mData2 = VB6.Format(mDia1, "00") & "/" & VB6.Format(mDataHoje, "mm") & "/" & VB6.Format(mDataHoje, "yyyy")
            mData1 = VB6.Format(mDia2, "00") & "/" & VB6.Format(mDataHoje, "mm") & "/" & VB6.Format(mDataHoje, "yyyy")

            ' A day the month lacks is walked down until IsDate accepts it, so day 31 in a 30-day
            ' month becomes 30.
            Do While IsDate(mData1) = False
                mDia = Mid(mData1, 1, 2) - 1
                Mid(mData1, 1, 2) = VB6.Format(mDia, "00")
            Loop
            mVcto1 = CDate(mData1)
            mData3 = VB6.Format(Date.FromOADate(mVcto1.ToOADate + mDia3), "dd/mm/yyyy")

            ' An end still in the future moves back one month, and a start after the end moves
            ' back too, so the period closes on or before the given day. With band 1 to 15 and
            ' Vencimento 10, on day 20 this gives start day 1, end day 15 and due day 25 of the
            ' same month.
            If CDate(mData1) > mDataHoje Then
                xData = mData1
                xOperacao = "-"
                xQuantidade = 1
                mData1 = VB6.Format(fMudaMes(xData, xOperacao, xQuantidade), "dd/mm/yyyy")
            End If
            If CDate(mData2) > CDate(mData1) Then
                xData = mData2
                xOperacao = "-"
                xQuantidade = 1
                mData2 = VB6.Format(fMudaMes(xData, xOperacao, xQuantidade), "dd/mm/yyyy")
            End If

            ' The end is clamped again after a possible month shift, and the due date is
            ' recomputed from the corrected end.
            Do While IsDate(mData1) = False
                mDia = Mid(mData1, 1, 2) - 1
                Mid(mData1, 1, 2) = VB6.Format(mDia, "00")
            Loop
            mVcto1 = CDate(mData1)
            mData3 = VB6.Format(Date.FromOADate(mVcto1.ToOADate + mDia3), "dd/mm/yyyy")

            ' A due date before the end, which only a negative Vencimento produces, moves one
            ' month forward and is then clamped like the others.
            If CDate(mData3) < CDate(mData1) Then
                xData = mData3
                xOperacao = "+"
                xQuantidade = 1
                mData3 = VB6.Format(fMudaMes(xData, xOperacao, xQuantidade), "dd/mm/yyyy")
            End If

            Do While IsDate(mData3) = False
                mDia = Mid(mData3, 1, 2) - 1
                Mid(mData3, 1, 2) = VB6.Format(mDia, "00")
            Loop
        End If

        CalculaDataAbastecimentoVencimento = mData2 & "|@|" & mData1 & "|@|" & mData3 & "|@|"

    End Function


    Public Function CalculaDigito5(ByVal x_codigo As Integer) As Short
        Dim mCodigo As String
        Dim mDigito As Short
        Dim mSoma As Short

        ' Pads the code to five digits and weights them 6, 5, 4, 3, 2. The loop stops at the first
        ' multiple of 11 strictly above the sum, so the gap is 1 to 11, and only its last digit is
        ' returned. Code 123 gives 4+6+6=16, next multiple 22, digit 6; a sum of 22 gives
        ' 33-22=11, digit 1; a gap of 10 gives 0.
        mCodigo = VB6.Format(x_codigo, "00000")
        mDigito = Mid(mCodigo, 1, 1) * 6 + Mid(mCodigo, 2, 1) * 5 + Mid(mCodigo, 3, 1) * 4 + Mid(mCodigo, 4, 1) * 3 + Mid(mCodigo, 5, 1) * 2
        mSoma = 0
        Do While mDigito >= mSoma
            mSoma = mSoma + 11
        Loop
        mCodigo = CStr(mSoma - mDigito)
        If mCodigo = 0 Then 'se resto for maior que o digito antecessor
            mCodigo = 1
        End If

        mCodigo = VB6.Format(mCodigo, "00000")

        mCodigo = Mid(mCodigo, 5, 1)

        Return Val(mCodigo)

    End Function

    Public Function CalculaDigitoCNPJ(ByVal pCNPJ As String) As Boolean
        Dim mQuantidadeCaracter As Short
        Dim mDigito1, mDigito2 As Short
        Dim mSoma As Decimal
        Dim mRetorno As Boolean

        mSoma = 0
        mRetorno = False

        ' An empty CNPJ counts as valid. One shorter than 14 characters only shows a message and
        ' returns False. A wrong check pair is reported together with the digits the code
        ' computed.
        If pCNPJ.Length = 0 Then
            mRetorno = True
        Else
            If pCNPJ.Length < 14 Then
                MessageBox.Show("O CNPJ informado está menor que 14 dígitos!", "CNPJ Inválido!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' First digit: weights 5, 4, 3, 2 and then 9 down to 2 over the twelve base
                ' digits. A remainder of 0 or 1 gives 0, otherwise 11 minus the remainder. For
                ' base 112223330001 the sum is 102, remainder 3, digit 8.
                For mQuantidadeCaracter = 1 To 4
                    mSoma = mSoma + Val(Mid(pCNPJ, mQuantidadeCaracter, 1)) * (6 - mQuantidadeCaracter)
                Next mQuantidadeCaracter
                For mQuantidadeCaracter = 5 To 12
                    mSoma = mSoma + Val(Mid(pCNPJ, mQuantidadeCaracter, 1)) * (14 - mQuantidadeCaracter)
                Next mQuantidadeCaracter
                mSoma = mSoma - Int(mSoma / 11) * 11
                If mSoma = 1 Or mSoma = 0 Then
                    mDigito1 = 0
                Else
                    mDigito1 = 11 - mSoma
                End If

                ' Second digit: weights 6 down to 2 and then 9 down to 3, plus twice the first
                ' digit. For the same base, 104+16=120, remainder 10, digit 1, so the expected
                ' pair is 81.
                mSoma = 0
                For mQuantidadeCaracter = 1 To 5
                    mSoma = mSoma + Val(Mid(pCNPJ, mQuantidadeCaracter, 1)) * (7 - mQuantidadeCaracter)
                Next mQuantidadeCaracter
                For mQuantidadeCaracter = 6 To 12
                    mSoma = mSoma + Val(Mid(pCNPJ, mQuantidadeCaracter, 1)) * (15 - mQuantidadeCaracter)
                Next mQuantidadeCaracter
                mSoma = mSoma + (mDigito1 * 2)
                mSoma = mSoma - Int(mSoma / 11) * 11
                If mSoma = 1 Or mSoma = 0 Then
                    mDigito2 = 0
                Else
                    mDigito2 = 11 - mSoma
                End If
                ' The one-character substrings are compared with the computed Short digits through
                ' the implicit conversion that Option Strict Off allows.
                If Mid(pCNPJ, 13, 1) = mDigito1 And Mid(pCNPJ, 14, 1) = mDigito2 Then
                    mRetorno = True
                Else
                    MessageBox.Show("O CNPJ: " & Mid(pCNPJ, 1, 2) & "." & Mid(pCNPJ, 3, 3) & "." & Mid(pCNPJ, 6, 3) & "/" & Mid(pCNPJ, 9, 4) & "-" & Mid(pCNPJ, 13, 2) & " está com o dígito errado!" & vbLf & "O dígito correto é: " & Chr(34) & CStr(mDigito1) & CStr(mDigito2) & Chr(34), "Dígito de CNPJ Inválido!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If

        Return mRetorno

    End Function

    Public Function CalculaDigitoCPF(ByVal x_cpf As String) As Boolean
        Dim mQuantidadeCaracter As Short
        Dim mDigito1, mDigito2 As Short
        Dim mSoma As Decimal

        ' Same scheme as the CNPJ check: weights 10 down to 2 for the first digit, 11 down to 3
        ' plus twice the first for the second. For base 111444777 the sums are 162 (remainder 8,
        ' digit 3) and 198+6=204 (remainder 6, digit 5), giving 35. No length test is made here.
        mSoma = 0
        For mQuantidadeCaracter = 1 To 9
            mSoma = mSoma + Val(Mid(x_cpf, mQuantidadeCaracter, 1)) * (11 - mQuantidadeCaracter)
        Next mQuantidadeCaracter
        mSoma = mSoma - Int(mSoma / 11) * 11
        If mSoma = 1 Or mSoma = 0 Then
            mDigito1 = 0
        Else
            mDigito1 = 11 - mSoma
        End If

        mSoma = 0
        For mQuantidadeCaracter = 1 To 9
            mSoma = mSoma + Val(Mid(x_cpf, mQuantidadeCaracter, 1)) * (12 - mQuantidadeCaracter)
        Next mQuantidadeCaracter
        mSoma = mSoma + (mDigito1 * 2)
        mSoma = mSoma - Int(mSoma / 11) * 11
        If mSoma = 1 Or mSoma = 0 Then
            mDigito2 = 0
        Else
            mDigito2 = 11 - mSoma
        End If

        If Mid(x_cpf, 10, 1) = mDigito1 And Mid(x_cpf, 11, 1) = mDigito2 Then
            CalculaDigitoCPF = True
        Else
            CalculaDigitoCPF = False
            MsgBox("O CPF: " & Mid(x_cpf, 1, 3) & "." & Mid(x_cpf, 4, 3) & "." & Mid(x_cpf, 7, 3) & "-" & Mid(x_cpf, 10, 2) & " está com o dígito errado!" & vbLf & "O dígito correto é: " & Chr(34) & CStr(mDigito1) & CStr(mDigito2) & Chr(34), vbInformation, "Dígito de CPF Inválido!")
        End If

    End Function

    Public Function CalculaEspacoHD(ByVal pEnviaMensagem As String, ByVal lNotificaUsuario As Boolean, ByVal lEnviaEmail As Boolean) As String
        Dim wPerLivre As Decimal
        Dim wEspLivre, wTamTotal As Long
        Dim wTxtMensagem As String

        Dim objWMIService As Management.ManagementClass
        Dim objItems As Management.ManagementObjectCollection
        Dim objItem As Management.ManagementObject

        Try

            ' Enumerates Win32_LogicalDisk through WMI and acts only on the instance named C:,
            ' returning its volume serial text, or an empty string when no such instance exists.
            objWMIService = New Management.ManagementClass("Win32_LogicalDisk")
            objItems = objWMIService.GetInstances()
            CalculaEspacoHD = ""

            For Each objItem In objItems
                If objItem("Name") = "C:" Then

                    '---------Número de Série--------------------------
                    CalculaEspacoHD = objItem.Properties("VolumeSerialNumber").Value.ToString

                    '-------- Espaço Livre --------------------------------
                    Dim i As UInt64 = objItem("FreeSpace")
                    ' The UInt64 byte counts are turned into decimal megabytes by dividing by 1000
                    ' twice. 50,000,000,000 bytes free of 500,000,000,000 gives 50,000 MB of
                    ' 500,000 MB, 10 percent.
                    wEspLivre = i.ToString()
                    wEspLivre = wEspLivre / 1000 / 1000 'converte para MB

                    '-------- Espaço Total --------------------------------
                    Dim t As UInt64 = objItem("Size")
                    wTamTotal = t.ToString()
                    wTamTotal = wTamTotal / 1000 / 1000  'converte para MB

                    '-------- Espaço Livre - % -------------------------
                    wPerLivre = (wEspLivre * 100) / wTamTotal

                    ' At 15 percent free or less, a warning text is built with the company, date
                    ' and time, host name and address. It is shown only when lNotificaUsuario is
                    ' True.
                    If wPerLivre <= 15 Then
                        wTxtMensagem = "Empresa: " & gNomeEmpresa & vbCrLf & "Data: " & fMascaraData(Now.Date) & " as " & fMascaraHora(Now.ToShortTimeString) & vbCrLf & "O Computador:" & PegaIpNome() & " IP:" & PegaIpNumero() & vbCrLf & vbCrLf
                        wTxtMensagem = wTxtMensagem & "Restricao de espaco no HD." & vbCrLf
                        wTxtMensagem = wTxtMensagem & "Capacidade " & Format(wTamTotal, "###,###,###,###") & " MB" & vbCrLf
                        wTxtMensagem = wTxtMensagem & "Espaco Livre " & Format(wEspLivre, "###,###,###,###") & " MB" & vbCrLf
                        wTxtMensagem = wTxtMensagem & "Percentual Livre: " & Format(wPerLivre, "##0.00") & "%"
                        If lNotificaUsuario = True Then
                            MessageBox.Show(wTxtMensagem, "Espaço de HD Crítico!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If


                End If
            Next

        Catch ex As Exception
            ' Error number 5 is passed over silently; any other error is shown under the
            ' PreencheDrive title.
            If Err.Number <> 5 Then
                MessageBox.Show(ErrorToString(), "Erro: PreencheDrive.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Function

    Public Function fContemLetra(ByVal x_string As String) As Boolean
        Dim mQuantidadeCaracter As Short

        ' Turns True at the first ASCII letter from A to Z or a to z, so "12a" is True. Empty text
        ' and text made only of digits, symbols or accented letters such as "é" return False.
        fContemLetra = False
        mQuantidadeCaracter = Len(x_string)
        If mQuantidadeCaracter = 0 Then
            Exit Function
        End If
        For mQuantidadeCaracter = 1 To Len(x_string)
            If (Mid(x_string, mQuantidadeCaracter, 1) >= "A" And Mid(x_string, mQuantidadeCaracter, 1) <= "Z") Or (Mid(x_string, mQuantidadeCaracter, 1) >= "a" And Mid(x_string, mQuantidadeCaracter, 1) <= "z") Then
                fContemLetra = True
                Exit For
            End If
        Next mQuantidadeCaracter
    End Function

    Public Function GravaAuditoria(ByVal pSequencia As Integer, ByVal pNomeInternoPrograma As String, ByVal pOperacao As Integer, Optional ByVal pObservacao As String = "") As Boolean
        'Registro de Auditoria - Quem, O que, Quanto, Onde e Quando ele fez?
        Dim mObjetoAuditoria As New CadastroDLL.cAuditoria
        Dim mRetorno As Boolean
        Dim Hostname As Object
        Dim Host As Net.IPHostEntry
        Dim IPS() As Net.IPAddress
        Dim j As Integer

        ' Host name and the first DNS address are resolved before the Try, so a lookup failure
        ' reaches the caller instead of the message below.
        Hostname = Net.Dns.GetHostName
        Host = Net.Dns.GetHostByName(Hostname)
        IPS = Host.AddressList
        j = 0

        Try
            mObjetoAuditoria.CodigoUsuario = gUsuario
            ' Formatting Now and parsing it back leaves only the date in Data and only the time in
            ' Hora.
            mObjetoAuditoria.Data = CDate(Format(Now(), "dd/MM/yyyy"))
            mObjetoAuditoria.Hora = CDate(Format(Now(), "HH:mm:ss"))
            mObjetoAuditoria.Sequencia = pSequencia
            mObjetoAuditoria.NomeInternoPrograma = pNomeInternoPrograma
            mObjetoAuditoria.Operacao = pOperacao
            mObjetoAuditoria.Computador = Hostname & " - " & IPS(j).ToString
            ' A "host - address" label longer than 30 characters is rebuilt from the first 14
            ' characters of the host, a hyphen and the address. A 20-character host with a
            ' 13-character address gives 36, which becomes 14+1+13=28.
            If (mObjetoAuditoria.Computador.Length > 30) Then
                mObjetoAuditoria.Computador = Mid(Hostname, 1, 14) & "-" & IPS(j).ToString
            End If
            mObjetoAuditoria.Observacao = pObservacao
            ' Returns what cAuditoria.Incluir reports; after an exception the message is shown and
            ' False is returned.
            mRetorno = mObjetoAuditoria.Incluir()

        Catch Ex As Exception
            MessageBox.Show(ErrorToString(), "Erro: Grava Auditoria.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try

        Return mRetorno

    End Function

    Public Function GravaAuditoriaServidorCentral(ByVal pSequencia As Integer, ByVal pNomeInternoPrograma As String, ByVal pOperacao As Integer, ByVal pObservacao As String) As Boolean
        'Registro de Auditoria - Quem, O que, Quanto, Onde e Quando ele fez?
        Dim Hostname As Object
        Dim Host As Net.IPHostEntry
        Dim IPS() As Net.IPAddress
        Dim j As Integer
        Dim mCmd As OleDbCommand
        Dim mDataAtual As Date
        Dim mHoraAtual As Date
        Dim mComputador As String
        Dim mRegistrosServidorCentral As OleDbDataReader
        Dim mSequenciaNova As Short
        Dim mRetorno As Boolean

        Hostname = Net.Dns.GetHostName
        Host = Net.Dns.GetHostByName(Hostname)
        IPS = Host.AddressList
        j = 0

        ' Date and time are taken once, so the sequence lookup and the insert use the same second.
        mDataAtual = CDate(Format(Now(), "dd/MM/yyyy"))
        mHoraAtual = CDate(Format(Now(), "HH:mm:ss"))

        mRetorno = False
        mComputador = Hostname & " - " & IPS(j).ToString
        If (mComputador.Length > 30) Then
            mComputador = Mid(Hostname, 1, 14) & "-" & IPS(j).ToString
        End If

        Try
            Try
                '============================================================
                '=== VERIFICA ULTIMA SEQUENCIA NO SERVIDOR CENTRAL E INCREMENTA ESTE VALOR ===
                mSequenciaNova = 1

                ' The next sequence is one more than the highest stored for the same user, date,
                ' second, program and operation, or 1 if there is none, so two audits in the same
                ' second get 1 and 2. If the lookup fails, its message is shown and 1 is used.
                gSQL = "SELECT TOP 1 Sequencia FROM Auditoria"
                gSQL = gSQL & " WHERE [Codigo do Usuario] = " & gUsuario
                gSQL = gSQL & " AND Data = " & preparaData(mDataAtual)
                gSQL = gSQL & " AND Hora = " & preparaHora(mHoraAtual)
                gSQL = gSQL & " AND [Nome Interno do Programa] = " & preparaTexto(VerificaCaracterEspecial(pNomeInternoPrograma))
                gSQL = gSQL & " AND Operacao = " & pOperacao
                gSQL = gSQL & " ORDER BY Sequencia DESC"
                mCmd = New OleDbCommand(gSQL, gConnCentral)
                mRegistrosServidorCentral = mCmd.ExecuteReader
                If mRegistrosServidorCentral.Read Then
                    mSequenciaNova = mRegistrosServidorCentral.Item("Sequencia") + 1
                End If
                mRegistrosServidorCentral.Close()
                mCmd.Dispose()
                '============================================================

            Catch
                MessageBox.Show(ErrorToString(), "Erro ao buscar sequencia de auditoria no servidor central.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            '============================================================
            '=== GRAVA DADOS NO BANCO DO SERVIDOR CENTRAL ===
            Try

                ' The insert builds gSQL from scratch through the sql helpers, with the
                ' observation cut to 80 characters.
                gSQL = "INSERT INTO Auditoria ( [Codigo do Usuario], Data, Hora, Sequencia, [Nome Interno do Programa], "
                gSQL = gSQL & "Operacao, Computador, Observacao ) "
                gSQL = gSQL & "VALUES ( "
                sqlNumero(1, CStr(gUsuario), ", ")
                sqlData(1, CStr(mDataAtual), ", ")
                sqlHora(1, CStr(mHoraAtual), ", ")
                sqlNumero(1, CStr(mSequenciaNova), ", ")
                sqlTexto(1, pNomeInternoPrograma, ", ")
                sqlNumero(1, pOperacao, ", ")
                sqlTexto(1, mComputador, ", ")
                sqlTexto(1, Mid(pObservacao, 1, 80), " )")
                mCmd = New OleDbCommand(gSQL, gConnCentral)
                ' Zero affected rows is written to CriaLogSGP together with the statement, without
                ' a message box. An exception shows a message and logs in the same way.
                If mCmd.ExecuteNonQuery > 0 Then
                    mRetorno = True
                Else
                    CriaLogSGP(pNomeInternoPrograma & ":GravaAuditoriaServidorCentral - Não foi possível incluir.", Err.Description, gSQL)
                End If


            Catch
                MessageBox.Show("Erro ao Incluir Registro (Auditoria).", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                CriaLogSGP(pNomeInternoPrograma & ":GravaAuditoriaServidorCentral - Erro inesperado", Err.Description, gSQL)

            Finally
                mCmd.Dispose()
            End Try
            '============================================================

        Catch
            MessageBox.Show(ErrorToString(), "Erro: Grava Auditoria.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        Return mRetorno

    End Function

    Public Function GravaConfiguracaoConsulta(ByVal x_programa As String, ByVal x_campo As String, ByVal x_operador As String, ByVal x_condicao As String) As Boolean 'So utilizado na versao SQL
        Dim mObjetoConfiguracao As New CadastroDLL.cConfiguracaoPesquisa
        Dim mRetorno As Boolean

        mRetorno = False

        ' Counterpart of BuscaConfiguracaoConsulta: stores the field, operator and condition under
        ' the program name and returns what Atualiza reports.
        mObjetoConfiguracao.Programa = x_programa
        mObjetoConfiguracao.Campo = x_campo
        mObjetoConfiguracao.Operador = x_operador
        mObjetoConfiguracao.Condicao = x_condicao

        If mObjetoConfiguracao.Atualiza(x_programa) Then
            mRetorno = True
        End If

        Return mRetorno

    End Function

    Public Function GravaMovimentoMensagem(ByVal pCodigoGlobalEmitente As Short, _
                                           ByVal pCodigoGlobalDestinatario As Short, _
                                           ByVal pEnviarComo As Short, _
                                           ByVal pEmailRemetente As String, _
                                           ByVal pEmailDestinatario As String, _
                                           ByVal pAssunto As String, _
                                           ByVal pMensagem As String, _
                                           ByVal pTipoMensagem As Short) As Boolean
        Dim mMovimentoMensagem As New CadastroDLL.cMovimentoMensagem
        Dim mUsuarios As New ComunicaDLL.cUsuarioComunicacao
        Dim mRetorno As Boolean

        mRetorno = False

        Try
            ' Sender and recipient are looked up by global code through the same object. A code
            ' that is not found leaves that side's fields at their defaults, and the row is still
            ' inserted.
            If mUsuarios.LocalizarCodigo(pCodigoGlobalEmitente) Then
                mMovimentoMensagem.GrupoEmpresa = mUsuarios.GrupoEmpresa
                mMovimentoMensagem.EmpresaGeral = mUsuarios.EmpresaGlobal
                mMovimentoMensagem.EmpresaLocal = mUsuarios.EmpresaLocal
                mMovimentoMensagem.CodigoRemetente = mUsuarios.CodigoGlobal
                mMovimentoMensagem.NomeRemetente = mUsuarios.Nome
            End If
            If mUsuarios.LocalizarCodigo(pCodigoGlobalDestinatario) Then
                mMovimentoMensagem.EmpresaGeralDestinatario = mUsuarios.EmpresaGlobal
                mMovimentoMensagem.CodigoDestinatario = mUsuarios.CodigoGlobal
                mMovimentoMensagem.NomeDestinatario = mUsuarios.Nome
            End If
            ' Both sequence numbers are set to 1 here, and both IP fields receive the local
            ' address from PegaIpNumero.
            mMovimentoMensagem.CodigoSequenciaGeral = 1
            mMovimentoMensagem.CodigoSequenciaLocal = 1
            mMovimentoMensagem.EnviarComo = pEnviarComo
            mMovimentoMensagem.EmailRemetente = pEmailRemetente
            mMovimentoMensagem.EmailDestinatario = pEmailDestinatario
            mMovimentoMensagem.Assunto = pAssunto
            mMovimentoMensagem.Mensagem = pMensagem
            mMovimentoMensagem.TipoMensagem = pTipoMensagem
            ' Formatting and parsing Now drops the fractions of a second.
            mMovimentoMensagem.CriadoEm = CDate(Format(Now(), "dd/MM/yyyy") & " " & Format(Now(), "HH:mm:ss"))
            mMovimentoMensagem.IPComputador = PegaIpNumero()
            mMovimentoMensagem.IPInternet = PegaIpNumero()
            ' EnviadoEm and SincronizadacomServidorEm get the time 00:00:00 with no date part,
            ' alongside MensagemLida False and an empty Status.
            mMovimentoMensagem.EnviadoEm = CDate("00:00:00")
            mMovimentoMensagem.MensagemLida = False
            mMovimentoMensagem.SincronizadacomServidorEm = CDate("00:00:00")
            mMovimentoMensagem.Status = ""
            mRetorno = mMovimentoMensagem.Incluir


        Catch
            MessageBox.Show(ErrorToString(), "Erro: GravaMovimentoMensagem.", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try

        Return mRetorno
    End Function


    Public Function GravaSgpNetCadastroIni(ByRef pNomePrograma As String) As Boolean
        Dim mCaminhoTmp As String
        Dim mTam As Long
        Dim mCaminho As String
        Dim mRetorno As Boolean
        Dim mErro As System.Exception

        Try
            ' The file is written under a .tmp name and renamed to .ini only after Close, so a
            ' reader never sees a half-written INI. Both old files are deleted first because
            ' MoveFile fails when the target exists.
            mCaminho = "C:\Bradeza.Net\SgpNet\SgpNetTemporario.ini"
            mRetorno = False
            mTam = Len(mCaminho)
            ' The last three characters, "ini", become "tmp", giving SgpNetTemporario.tmp.
            mCaminhoTmp = Mid(mCaminho, 1, mTam - 3) & "tmp"
            If gArqTxt.FileExists(mCaminhoTmp) Then
                gArqTxt.DeleteFile(mCaminhoTmp)
            End If
            If gArqTxt.FileExists(mCaminho) Then
                gArqTxt.DeleteFile(mCaminho)
            End If
            ' Reuses the shared gArquivoTMP handle and closes it at the end.
            gArquivoTMP = gArqTxt.CreateTextFile(mCaminhoTmp, True, False)
            gArquivoTMP.WriteLine("[Empresa]")
            ' Format "000" writes company 7 as 007. The [ContaBancaria] lines that follow always
            ' carry the fixed values 0 and x.
            gArquivoTMP.WriteLine("Empresa=" & Format(gEmpresa, "000"))
            gArquivoTMP.WriteLine("NomeEmpresa=" & gNomeEmpresa)
            gArquivoTMP.WriteLine("CidadeEmpresa=" & gCidadeEmpresa)
            gArquivoTMP.WriteLine(" ")
            gArquivoTMP.WriteLine("[Programa]")
            gArquivoTMP.WriteLine("Programa=" & pNomePrograma)
            gArquivoTMP.WriteLine(" ")
            gArquivoTMP.WriteLine("[Usuario]")
            gArquivoTMP.WriteLine("Usuario=" & gUsuario)
            gArquivoTMP.WriteLine("NomeUsuario=" & gNomeUsuario)
            gArquivoTMP.WriteLine("NivelAcessoUsuario=" & gNivelAcesso)
            gArquivoTMP.WriteLine(" ")
            gArquivoTMP.WriteLine("[Outras]")
            gArquivoTMP.WriteLine("DataDef=" & gDataDef)
            gArquivoTMP.WriteLine("FlagLmc=" & gLMC)
            gArquivoTMP.WriteLine("ImpressoraMatricial=" & gImpressoraMatricial)
            gArquivoTMP.WriteLine("CaixaUnificado=" & gCaixaUnificado)
            gArquivoTMP.WriteLine(" ")
            gArquivoTMP.WriteLine("[ContaBancaria]")
            gArquivoTMP.WriteLine("ContaBancaria=0")
            gArquivoTMP.WriteLine("NomeContaBancaria=x")
            gArquivoTMP.WriteLine(" ")
            gArquivoTMP.WriteLine("[Liberacao]")
            gArquivoTMP.WriteLine("EmpresaInicial=" & gCfgEmpresaI)
            gArquivoTMP.WriteLine("EmpresaFinal=" & gCfgEmpresaF)
            gArquivoTMP.WriteLine("DataInicial=" & gCfgDataI)
            gArquivoTMP.WriteLine("DataFinal=" & gCfgDataF)
            gArquivoTMP.WriteLine("PeriodoInicial=" & gCfgPeriodoI)
            gArquivoTMP.WriteLine("PeriodoFinal=" & gCfgPeriodoF)
            gArquivoTMP.WriteLine(" ")
            gArquivoTMP.WriteLine("[Automacao]")
            gArquivoTMP.WriteLine("Automacao=" & gAutomacao)
            gArquivoTMP.WriteLine(" ")
            gArquivoTMP.WriteLine("[String]")
            gArquivoTMP.WriteLine("String de Chamada=" & gStringChamada)
            gArquivoTMP.Close()
            gArqTxt.MoveFile(mCaminhoTmp, mCaminho)
            mRetorno = True

        Catch mErro
            MessageBox.Show("Erro ao gravar Sgp_Cadastro.ini!" & vbCrLf & Err.Description, "Erro Interno!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return mRetorno

    End Function

    Public Sub Imprime(ByVal f_coluna As Decimal, ByVal f_linha As Decimal, ByVal f_string As String, ByVal f_local As Short)
        If f_local = 0 Then Exit Sub
    End Sub

    ''' <summary>
    ''' The reports' DrawString. libgdiplus places text in pixels whatever the page unit, so text on a
    ''' page in millimetres is drawn in pixels, at the same place and size.
    ''' </summary>
    Public Sub DesenhaTexto(ByVal pGrafico As Graphics, ByVal pTexto As String, ByVal pFonte As Font, ByVal pPincel As Brush, ByVal pRetangulo As RectangleF, ByVal pFormato As StringFormat)
        ' The conversion runs only for millimetre pages at scale 1. DpiX/25.4 pixels per
        ' millimetre rescale the rectangle, so at 96 dpi X=10 mm becomes about 37.8 px. The page
        ' unit is set back to millimetres afterwards, so the caller's later drawing is unaffected.
        If pGrafico.PageUnit = GraphicsUnit.Millimeter AndAlso pGrafico.PageScale = 1 Then
            Dim mX As Single = pGrafico.DpiX / 25.4F, mY As Single = pGrafico.DpiY / 25.4F
            pGrafico.PageUnit = GraphicsUnit.Pixel
            pGrafico.DrawString(pTexto, pFonte, pPincel, New RectangleF(pRetangulo.X * mX, pRetangulo.Y * mY, pRetangulo.Width * mX, pRetangulo.Height * mY), pFormato)
            pGrafico.PageUnit = GraphicsUnit.Millimeter
        Else
            pGrafico.DrawString(pTexto, pFonte, pPincel, pRetangulo, pFormato)
        End If
    End Sub

    Sub centerform(ByRef AnyForm As System.Windows.Forms.Form)
        ' Only a form in Normal state is moved. The twip conversions cancel out, so the position
        ' is half the free screen space: an 800-pixel form on a 1920-pixel screen gets Left 560.
        If AnyForm.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            AnyForm.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(AnyForm.Height)) / 2)
            AnyForm.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(AnyForm.Width)) / 2)
        End If
    End Sub
    Public Function ImprimeCentralizadoB(ByVal f_string As String, ByVal f_coluna_i As Decimal, ByVal f_coluna_f As Decimal, ByVal f_linha As Decimal, ByVal f_local As Short) As String
        ' Text that Val reads as zero, such as "0", "0,00" or non-numeric text, becomes an empty
        ' string, which is returned and passed to Imprime; anything else passes unchanged.
        If Val(f_string) = 0 Then
            ImprimeCentralizadoB = ""
        Else
            ImprimeCentralizadoB = f_string
        End If
        Call Imprime(f_coluna_i, f_linha, ImprimeCentralizadoB, f_local)
    End Function


    '-------------------------------------------------------------------------
    'imprime string centralizada a partir de um local
    Public Function ImprimeString(ByVal f_string As String, ByVal f_coluna As Decimal, ByVal f_linha As Decimal, ByVal f_local As Short) As String
        ImprimeString = f_string
        Call Imprime(f_coluna, f_linha, ImprimeString, f_local)
    End Function

    Public Function fMesExtensoParaNumero(ByVal pMes As String) As Short
        ' The name is upper-cased first, so "março" and "MARCO" both give 3. An unknown name
        ' leaves the function's default, 0.
        Select Case UCase(pMes)
            Case "JANEIRO"
                fMesExtensoParaNumero = 1
            Case "FEVEREIRO"
                fMesExtensoParaNumero = 2
            Case "MARCO"
                fMesExtensoParaNumero = 3
            Case "MARÇO"
                fMesExtensoParaNumero = 3
            Case "ABRIL"
                fMesExtensoParaNumero = 4
            Case "MAIO"
                fMesExtensoParaNumero = 5
            Case "JUNHO"
                fMesExtensoParaNumero = 6
            Case "JULHO"
                fMesExtensoParaNumero = 7
            Case "AGOSTO"
                fMesExtensoParaNumero = 8
            Case "SETEMBRO"
                fMesExtensoParaNumero = 9
            Case "OUTUBRO"
                fMesExtensoParaNumero = 10
            Case "NOVEMBRO"
                fMesExtensoParaNumero = 11
            Case "DEZEMBRO"
                fMesExtensoParaNumero = 12
            Case Else

        End Select

    End Function

    Public Function fMudaMes(ByVal mData As String, ByRef mOperacao As String, ByRef mQuantidade As Short) As Date

        Dim mDia, mMes, mAno As Short
        Dim mData1 As String

        ' Moves the date one month: "+" goes forward, anything else goes back, and December and
        ' January wrap the year. The day is kept and walked down until it is valid, so day 31
        ' moved back from March gives 28 or 29 February.
        mDia = DateAndTime.Day(mData)
        mMes = Month(mData)
        mAno = Year(mData)
        If mOperacao = "+" Then
            If mMes = 12 Then
                mMes = 0
                mAno = mAno + 1
            End If
            mMes = mMes + 1
        Else
            If mMes = 1 Then
                mMes = 13
                mAno = mAno - 1
            End If
            mMes = mMes - 1
        End If
        mData1 = VB6.Format(mDia, "00") & "/" & VB6.Format(mMes, "00") & "/" & VB6.Format(mAno, "0000")
        Do While IsDate(mData1) = False
            mDia = mDia - 1
            Mid(mData1, 1, 2) = VB6.Format(mDia, "00")
        Loop
        fMudaMes = mData1

    End Function

    Public Function fNomeSemelhante(ByVal pNome1 As String, ByVal pNome2 As String) As Boolean
        Dim mNome1(), mNome2() As String
        Dim mPosicao As Short

        ' Splits both names on single spaces and returns True when any word of pNome2 matches the
        ' first word of pNome1, ignoring case, so "POSTO" against "AUTO POSTO" is True. Because
        ' the comparison uses Like, *, ? and # in that first word act as wildcards.
        mNome1 = pNome1.Split(New [Char]() {" "})
        mNome2 = pNome2.Split(New [Char]() {" "})

        fNomeSemelhante = False
        For mPosicao = 0 To mNome2.Length - 1
            If UCase(mNome2(mPosicao)) Like UCase(mNome1(0)) Then
                fNomeSemelhante = True
                Exit For
            End If
        Next mPosicao

    End Function

    Public Function fTiraCodigoProduto5(ByVal f_codigo As String, ByVal f_tipo As String) As Integer

        fTiraCodigoProduto5 = 0
        ' Codes shorter than four characters give 0, and four-character codes get a leading zero.
        ' "1234" becomes "01234", so "g" returns 1 from the first two characters and "c" returns
        ' 234 from characters 3 to 5. Any other type letter also gives 0.
        If Len(f_codigo) < 4 Then
            Exit Function
        End If
        If Len(f_codigo) = 4 Then
            f_codigo = "0" & f_codigo
        End If
        If f_tipo = "g" Then    'codigo de grupo
            fTiraCodigoProduto5 = Val(Mid(f_codigo, 1, 2))
        ElseIf f_tipo = "c" Then   'codigo de cidade
            fTiraCodigoProduto5 = Val(Mid(f_codigo, 3, 3))
        End If

    End Function


    '-------------------------------------------------------------------------
    'imprime string centralizada a partir de um local e até determinado local
    '< == se local = 0 (monitor) > == se local = 0 (impressora)
    Public Function ImprimeCentralizado(ByVal f_string As String, ByVal f_coluna_i As Decimal, ByVal f_coluna_f As Decimal, ByVal f_linha As Decimal, ByVal f_local As Short) As String
        ImprimeCentralizado = f_string
        If f_local = 1 Then
            'impressora
        Else
            'monitor
        End If
        Call Imprime(f_coluna_i, f_linha, ImprimeCentralizado, f_local)
    End Function

    Public Function ImprimeValorB(ByVal pValor As String, ByVal pColunaInicial As Decimal, ByVal pColunaFinal As Decimal, ByVal pLinha As Decimal, ByVal pLocal As Short) As String
        ' Same zero-to-blank rule as ImprimeCentralizadoB: a value that Val reads as 0 is returned
        ' and passed on as an empty string.
        If Val(pValor) = 0 Then
            ImprimeValorB = ""
        Else
            ImprimeValorB = pValor
        End If
        Call Imprime(pColunaInicial, pLinha, ImprimeValorB, pLocal)
    End Function

    '-------------------------------------------------------------------------
    'testa se um valor ja contem uma casa decimal
    Public Function fValidaValor(ByVal pValor As String) As Decimal
        Dim mValorConvertido As Decimal
        Dim x As Short
        Dim mLen As Short
        Dim mPosPonto As Boolean
        Dim mValorNegativo As Boolean

        ' Turns a typed amount such as "1.234,56" into a Decimal. Scanning from the right, the
        ' first non-digit met, other than "-", becomes the decimal point and every other non-digit is dropped, so
        ' either "." or "," can be the decimal mark as long as it is the rightmost separator.
        ' Empty input skips the scan and gives 0.
        mPosPonto = False
        mValorNegativo = False

        If pValor = "" Then
        Else
            ' The sign is recorded before the scan, which can cut the "-" out of the text, and is
            ' applied after Val, so "-1,5" gives -1.5.
            If Mid(pValor, 1, 1) = "-" Then
                mValorNegativo = True
            End If
            mLen = Len(pValor)
            ' Trace of "1.234,56": the comma at position 6 becomes ".", then the dot at position 2
            ' is cut out by rebuilding the string behind a leading space, keeping the length at 8.
            ' This gives " 1234.56", and Val returns 1234.56.
            For x = Len(pValor) To 1 Step -1
                If Not IsNumeric(Mid(pValor, x, 1)) Then
                    If mPosPonto = False And Mid(pValor, x, 1) <> "-" Then
                        Mid(pValor, x, 1) = "."
                        mPosPonto = True
                    Else
                        pValor = " " & Mid(pValor, 1, x - 1) & Mid(pValor, x + 1, mLen - x)
                    End If
                End If
            Next
        End If
        mValorConvertido = Val(Trim(pValor))
        If mValorNegativo Then
            mValorConvertido = Decimal.Negate(mValorConvertido)
        End If

        fValidaValor = mValorConvertido

    End Function

    '--------------------------------------------------------------------------------------
    'formata string de valor para representar casa de milhar e acerta os espaços em branco
    Public Function fValidaValor1(ByVal pValor As String) As Decimal
        Dim x As Short

        If pValor = "" Then
        Else
            ' Expects exactly one decimal digit: the character at position length-1 becomes ".",
            ' so "1234,5" reads as 1234.5.
            x = Len(Trim(pValor)) - 1
            Mid(pValor, x, 1) = "."
        End If

        ' For 7 to 9 characters, a thousands separator at position 2, 3 or 4 is overwritten by
        ' shifting the leading digits right behind a space, so "12.345,6" becomes " 12345.6",
        ' which is 12345.6.
        If Len(Trim(pValor)) = 7 Then
            Mid(pValor, 1, 2) = " " & Mid(pValor, 1, 1)
        ElseIf Len(Trim(pValor)) = 8 Then
            Mid(pValor, 1, 3) = " " & Mid(pValor, 1, 2)
        ElseIf Len(Trim(pValor)) = 9 Then
            Mid(pValor, 1, 4) = " " & Mid(pValor, 1, 3)
        End If

        fValidaValor1 = Val(Trim(pValor))

    End Function

    '-----------------------------------------------------------------------------
    'formata string de valor para representar casa de milhar
    Public Function fValidaValor2(ByVal pValor As String) As Decimal
        Dim x As Short

        ' A single digit gets ".00" appended. Then the character three from the end becomes ".",
        ' so "5" reads as 5 and "1234,56" reads as 1234.56.
        If Len(Trim(pValor)) = 1 Then
            pValor = pValor & ".00"
        End If
        If pValor = "" Then
        Else
            x = Len(Trim(pValor)) - 2
            Mid(pValor, x, 1) = "."
        End If

        ' Lengths 8 to 10 drop a thousands separator at position 2 to 4 in the same way as
        ' fValidaValor1, so "1.234,56" becomes " 1234.56".
        If Len(Trim(pValor)) = 8 Then
            Mid(pValor, 1, 2) = " " & Mid(pValor, 1, 1)
        ElseIf Len(Trim(pValor)) = 9 Then
            Mid(pValor, 1, 3) = " " & Mid(pValor, 1, 2)
        ElseIf Len(Trim(pValor)) = 10 Then
            Mid(pValor, 1, 4) = " " & Mid(pValor, 1, 3)
        End If

        fValidaValor2 = Val(Trim(pValor))

    End Function

    '-------------------------------------------------------------------------
    'formata string de valor para representar 4 casa de milhar
    Public Function fValidaValor4(ByVal pValor As String) As Decimal
        Dim x As Short

        If pValor = "" Then
        Else
            ' Four decimals: position length-4 becomes ".", and lengths 10 to 12 lose the
            ' thousands separator the same way, so "1.234,5678" gives 1234.5678.
            x = Len(Trim(pValor)) - 4
            Mid(pValor, x, 1) = "."
        End If
        If Len(Trim(pValor)) = 10 Then
            Mid(pValor, 1, 2) = " " & Mid(pValor, 1, 1)
        ElseIf Len(Trim(pValor)) = 11 Then
            Mid(pValor, 1, 3) = " " & Mid(pValor, 1, 2)
        ElseIf Len(Trim(pValor)) = 12 Then
            Mid(pValor, 1, 4) = " " & Mid(pValor, 1, 3)
        End If
        fValidaValor4 = Val(Trim(pValor))
    End Function

    Public Sub FinalizaProcessoCaixa()
        Dim mNomeArquivoINI As String
        Dim mNomeArquivoTMP As String
        Dim mErro As System.Exception

        ' gString is written to the .TMP file and then renamed to .INI, so the INI only ever
        ' appears complete. Both old files are removed first because File.Move does not overwrite
        ' an existing file.
        mNomeArquivoTMP = "C:" & gDiretorioAplicativo & "Retorno_VB.NET2003_Fim.TMP"
        mNomeArquivoINI = "C:" & gDiretorioAplicativo & "Retorno_VB.NET2003_Fim.INI"
        Try
            If System.IO.File.Exists(mNomeArquivoINI) Then
                System.IO.File.Delete(mNomeArquivoINI)
            End If
            If System.IO.File.Exists(mNomeArquivoTMP) Then
                System.IO.File.Delete(mNomeArquivoTMP)
            End If
            ' The writer is opened in append mode, but the file was just deleted, so it always
            ' starts empty.
            gArquivoGravacao = New System.IO.StreamWriter(mNomeArquivoTMP, True)
            gArquivoGravacao.WriteLine("[Outras]")
            gArquivoGravacao.WriteLine("gString=" & gString)
            gArquivoGravacao.Flush()
            gArquivoGravacao.Close()
            If System.IO.File.Exists(mNomeArquivoTMP) Then
                System.IO.File.Move(mNomeArquivoTMP, mNomeArquivoINI)
            End If
        Catch mErro
            MessageBox.Show(Err.Description, "Erro ao criar arquivo de retorno.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Function fMascaraCNPJ(ByRef pCNPJ As String) As String
        Dim mCNPJMascarado As String

        mCNPJMascarado = ""
        ' Only a value of 14 characters after trimming is masked, so "11222333000181" becomes
        ' "11.222.333/0001-81"; any other length is returned unchanged.
        If Len(Trim(pCNPJ)) = 14 Then
            mCNPJMascarado = Mid(pCNPJ, 1, 2) & "." & Mid(pCNPJ, 3, 3) & "." & Mid(pCNPJ, 6, 3) & "/" & Mid(pCNPJ, 9, 4) & "-" & Mid(pCNPJ, 13, 2)
        Else
            mCNPJMascarado = pCNPJ
        End If
        fMascaraCNPJ = mCNPJMascarado

    End Function

    Public Function fMascaraCPF(ByRef pCPF As String) As String
        Dim mCPFMascarado As String

        mCPFMascarado = ""
        ' Eleven characters become ###.###.###-##, so "11144477735" gives "111.444.777-35"; other
        ' lengths come back unchanged.
        If Len(Trim(pCPF)) = 11 Then
            mCPFMascarado = Mid(pCPF, 1, 3) & "." & Mid(pCPF, 4, 3) & "." & Mid(pCPF, 7, 3) & "-" & Mid(pCPF, 10, 2)
        Else
            mCPFMascarado = pCPF
        End If
        fMascaraCPF = mCPFMascarado

    End Function

    Public Function fMascaraContaContabil(ByVal pConta As String) As String

        ' Lengths 1, 2, 3, 5 and 9 are split into levels of 1, 1, 1, 2 and 4 digits, so
        ' "123456789" becomes "1.2.3.45.6789". Lengths 4, 6 to 8 and above 9 are returned as they
        ' are.
        If Len(Trim(pConta)) = 1 Then
            Return Mid(pConta, 1, 1)
        ElseIf Len(Trim(pConta)) = 2 Then
            Return Mid(pConta, 1, 1) & "." & Mid(pConta, 2, 1)
        ElseIf Len(Trim(pConta)) = 3 Then
            Return Mid(pConta, 1, 1) & "." & Mid(pConta, 2, 1) & "." & Mid(pConta, 3, 1)
        ElseIf Len(Trim(pConta)) = 5 Then
            Return Mid(pConta, 1, 1) & "." & Mid(pConta, 2, 1) & "." & Mid(pConta, 3, 1) & "." & Mid(pConta, 4, 2)
        ElseIf Len(Trim(pConta)) = 9 Then
            Return Mid(pConta, 1, 1) & "." & Mid(pConta, 2, 1) & "." & Mid(pConta, 3, 1) & "." & Mid(pConta, 4, 2) & "." & Mid(pConta, 6, 4)
        Else
            Return pConta
        End If

    End Function

    Public Function fMascaraTelefone(ByVal pTelefone As String) As String
        ' Seven and eight digits get a hyphen before the last four. Ten and eleven digits also put
        ' the first three in parentheses, so "1234567890" becomes "(123) 456-7890". Other lengths
        ' stay as typed.
        If pTelefone.Trim.Length = 7 Then
            Return Mid(pTelefone, 1, 3) & "-" & Mid(pTelefone, 4, 4)
        ElseIf pTelefone.Trim.Length = 8 Then
            Return Mid(pTelefone, 1, 4) & "-" & Mid(pTelefone, 5, 4)
        ElseIf pTelefone.Trim.Length = 10 Then
            Return "(" & Mid(pTelefone, 1, 3) & ") " & Mid(pTelefone, 4, 3) & "-" & Mid(pTelefone, 7, 4)
        ElseIf pTelefone.Trim.Length = 11 Then 'SP
            Return "(" & Mid(pTelefone, 1, 3) & ") " & Mid(pTelefone, 4, 4) & "-" & Mid(pTelefone, 8, 4)
        Else
            Return pTelefone
        End If

    End Function

    Public Function fMascaraData(ByVal pData As String) As String
        Dim mPosicao As Integer
        Dim mDataMascarada As String

        ' Any "/" means the text is already a date, which is parsed and rewritten as dd/MM/yyyy.
        ' Digit-only text of 8 characters is read as ddMMyyyy; 7 lacks the day's leading zero; 6
        ' and 5 are the same with a two-digit year that gets "20" put in front.
        For mPosicao = 1 To Len(pData)
            If Mid(pData, mPosicao, 1) = "/" Then
                fMascaraData = Format(CDate(pData), "dd/MM/yyyy")
                Exit Function
            End If
        Next

        mPosicao = Len(pData)
        If mPosicao = 8 Then
            mDataMascarada = Mid(pData, 1, 2) & "/" & Mid(pData, 3, 2) & "/" & Mid(pData, 5, 4)
        ElseIf mPosicao = 7 Then
            mDataMascarada = "0" & Mid(pData, 1, 1) & "/" & Mid(pData, 2, 2) & "/" & Mid(pData, 4, 4)
        ElseIf mPosicao = 6 Then
            mDataMascarada = Mid(pData, 1, 2) & "/" & Mid(pData, 3, 2) & "/20" & Mid(pData, 5, 4)
        ElseIf mPosicao = 5 Then
            mDataMascarada = "0" & Mid(pData, 1, 1) & "/" & Mid(pData, 2, 2) & "/20" & Mid(pData, 4, 4)
        Else
            mDataMascarada = pData
        End If
        fMascaraData = mDataMascarada

    End Function

    Public Function fMascaraHora(ByVal pHora As String) As String
        Dim mPosicao As Integer
        Dim mHoraMascarada As String

        ' Text containing ":" is parsed and rewritten as HH:mm:ss. Otherwise 6 down to 1 digits
        ' are padded out, so "930" gives "09:30:00" and "7" gives "07:00:00".
        For mPosicao = 1 To Len(pHora)
            If Mid(pHora, mPosicao, 1) = ":" Then
                Return Format(CDate(pHora), "HH:mm:ss")
            End If
        Next

        mPosicao = Len(pHora)
        If mPosicao = 6 Then
            mHoraMascarada = Mid(pHora, 1, 2) & ":" & Mid(pHora, 3, 2) & ":" & Mid(pHora, 5, 2)
        ElseIf mPosicao = 5 Then
            mHoraMascarada = "0" & Mid(pHora, 1, 1) & ":" & Mid(pHora, 2, 2) & ":" & Mid(pHora, 4, 2)
        ElseIf mPosicao = 4 Then
            mHoraMascarada = Mid(pHora, 1, 2) & ":" & Mid(pHora, 3, 2) & ":00"
        ElseIf mPosicao = 3 Then
            mHoraMascarada = "0" & Mid(pHora, 1, 1) & ":" & Mid(pHora, 2, 2) & ":00"
        ElseIf mPosicao = 2 Then
            mHoraMascarada = pHora & ":00:00"
        ElseIf mPosicao = 1 Then
            mHoraMascarada = "0" & pHora & ":00:00"
        Else
            mHoraMascarada = pHora
        End If
        fMascaraHora = mHoraMascarada

    End Function

    Public Function fDataPrimeiroDiaMes(ByVal pData As Date) As Date
        ' Builds "01/month/year" and parses it, so the day becomes 1 and any time of day is
        ' dropped.
        Return CDate("01/" & CStr(pData.Month) & "/" & CStr(pData.Year))
    End Function
    Public Function fDataUltimoDiaMes(ByVal pData As Date) As Date
        Dim mData As Date

        ' Takes the first day of the next month, year included, and steps back one day, so a
        ' December date rolls into January, and February gives 28 or 29.
        mData = CDate("01/" & CStr(pData.AddMonths(1).Month) & "/" & CStr(pData.AddMonths(1).Year))

        Return mData.AddDays(-1)
    End Function
    Public Function fDataPrimeiroDiaMesAnterior(ByVal pData As Date) As String
        Dim mData As String

        Try
            mData = Format(pData, "dd/MM/yyyy")
            ' Setting the day to 15 before subtracting 31 days lands in the previous month
            ' whatever its length: day 12 of a 28-day month, day 15 of a 31-day month. The day is
            ' then forced to 01. An error returns pData's own date.
            Mid(mData, 1, 2) = "15"
            mData = Format(CDate(mData).AddDays(-31), "dd/MM/yyyy")

            Mid(mData, 1, 2) = "01"
            Return mData

        Catch ex As Exception
            Return Format(pData, "dd/MM/yyyy")

        End Try

    End Function
    Public Function fDataUltimoDiaMesAnterior(ByVal pData As Date) As String
        Dim mData As String

        Try
            mData = Format(pData, "dd/MM/yyyy")
            Mid(mData, 1, 2) = "15"
            mData = Format(CDate(mData).AddDays(-31), "dd/MM/yyyy")

            ' The day is set to 31 and lowered until IsDate accepts it, so a previous month of 30
            ' days ends on 30.
            Mid(mData, 1, 2) = "31"
            Do While IsDate(mData) = False
                Mid(mData, 1, 2) = Val(Mid(mData, 1, 2)) - 1
            Loop
            Return mData

        Catch ex As Exception
            Return Format(pData, "dd/MM/yyyy")

        End Try

    End Function
    Public Function fQuantidadeDiaMes(ByVal pData As Date) As Short
        Dim mDiaMes As Date

        ' The count is the day number of the day before the first of the following month, so a
        ' date in April gives 30.
        mDiaMes = CDate("01/" & CStr(pData.AddMonths(1).Month) & "/" & CStr(pData.Year))
        pData = mDiaMes.AddDays(-1)
        Return pData.Day

    End Function
    Public Function fDesmascaraCNPJ(ByRef pCNPJ As String) As String
        Dim mCNPJDesmascarado As String

        mCNPJDesmascarado = ""
        ' Only 18 characters, the length fMascaraCNPJ produces, are stripped back to the 14
        ' digits; any other length is returned unchanged.
        If Len(Trim(pCNPJ)) = 18 Then
            mCNPJDesmascarado = Mid(pCNPJ, 1, 2) & Mid(pCNPJ, 4, 3) & Mid(pCNPJ, 8, 3) & Mid(pCNPJ, 12, 4) & Mid(pCNPJ, 17, 2)
        Else
            mCNPJDesmascarado = pCNPJ
        End If
        fDesmascaraCNPJ = mCNPJDesmascarado

    End Function

    Public Function fDesmascaraCPF(ByRef pCPF As String) As String
        Dim mCPFDesmascarado As String

        mCPFDesmascarado = ""
        If Len(Trim(pCPF)) = 14 Then
            mCPFDesmascarado = Mid(pCPF, 1, 3) & Mid(pCPF, 5, 3) & Mid(pCPF, 9, 3) & Mid(pCPF, 13, 2)
        Else
            mCPFDesmascarado = pCPF
        End If
        fDesmascaraCPF = mCPFDesmascarado

    End Function

    Public Function fDesmascaraContaContabil(ByVal pConta As String) As String

        ' Reverses fMascaraContaContabil by taking the characters at the fixed digit positions of
        ' each masked length, so "1.2.3.45.6789" (13 characters) gives "123456789". Other lengths
        ' come back unchanged.
        If Len(Trim(pConta)) = 1 Then
            Return Mid(pConta, 1, 1)
        ElseIf Len(Trim(pConta)) = 3 Then
            Return Mid(pConta, 1, 1) & Mid(pConta, 3, 1)
        ElseIf Len(Trim(pConta)) = 5 Then
            Return Mid(pConta, 1, 1) & Mid(pConta, 3, 1) & Mid(pConta, 5, 1)
        ElseIf Len(Trim(pConta)) = 8 Then
            Return Mid(pConta, 1, 1) & Mid(pConta, 3, 1) & Mid(pConta, 5, 1) & Mid(pConta, 7, 2)
        ElseIf Len(Trim(pConta)) = 13 Then
            Return Mid(pConta, 1, 1) & Mid(pConta, 3, 1) & Mid(pConta, 5, 1) & Mid(pConta, 7, 2) & Mid(pConta, 10, 4)
        Else
            Return pConta
        End If

    End Function

    Public Function fDesmascaraNumeroString(ByVal pNumeroMascarado As String) As String
        Dim mNumero As String
        Dim mPosicao As Short

        mNumero = ""
        ' Keeps only the ASCII digits, so "12.345-6" becomes "123456", and text with no digits
        ' becomes empty.
        For mPosicao = 1 To Len(pNumeroMascarado)
            If Mid(pNumeroMascarado, mPosicao, 1) >= "0" And Mid(pNumeroMascarado, mPosicao, 1) <= "9" Then
                mNumero = mNumero & Mid(pNumeroMascarado, mPosicao, 1)
            End If
        Next
        Return mNumero
    End Function

    Public Function fDesmascaraTelefone(ByVal pTelefone As String) As String
        Dim mPosicao As Short
        Dim mNaoNumerico As Boolean

        mNaoNumerico = False
        'verifica se os caracteres digitados já estão apenas numéricos
        For mPosicao = 1 To pTelefone.Length
            If Not IsNumeric(Mid(pTelefone, mPosicao, 1)) Then
                mNaoNumerico = True
                Exit For
            End If
        Next mPosicao

        ' Empty text finds no non-digit and is returned unchanged, like any digit-only input.
        If Not mNaoNumerico Then
            Return pTelefone

        Else
            ' Each length matches a mask from fMascaraTelefone: 8 and 9 drop the hyphen, 14 and 15
            ' drop the parentheses, space and hyphen, so "(123) 456-7890" gives "1234567890". Any
            ' other length is returned as typed.
            If pTelefone.Trim.Length = 8 Then
                Return Mid(pTelefone, 1, 3) & Mid(pTelefone, 5, 4)
            ElseIf pTelefone.Trim.Length = 9 Then
                Return Mid(pTelefone, 1, 4) & Mid(pTelefone, 6, 4)
            ElseIf pTelefone.Trim.Length = 14 Then 'SP
                Return Mid(pTelefone, 2, 3) & Mid(pTelefone, 7, 3) & Mid(pTelefone, 11, 4)
            ElseIf pTelefone.Trim.Length = 15 Then
                Return Mid(pTelefone, 2, 3) & Mid(pTelefone, 7, 4) & Mid(pTelefone, 12, 4)
            Else
                Return pTelefone
            End If
        End If
    End Function

    Public Function fDesmascaraData(ByVal pData As String) As String
        Dim mPosicao As Short
        Dim mDataDesmascarada As String

        ' Only exactly 10 characters, as in dd/MM/yyyy, lose positions 3 and 6; any other length
        ' is returned unchanged.
        mPosicao = Len(pData)
        If mPosicao = 10 Then
            mDataDesmascarada = Mid(pData, 1, 2) & Mid(pData, 4, 2) & Mid(pData, 7, 4)
        Else
            mDataDesmascarada = pData
        End If
        fDesmascaraData = mDataDesmascarada

    End Function

    Public Function fDesmascaraHora(ByVal pHora As String) As String
        Dim mPosicao As Short
        Dim mHoraDesmascarada As String

        ' Exactly 8 characters, as in hh:mm:ss, become six digits, so "09:30:00" gives "093000".
        mPosicao = Len(pHora)
        If mPosicao = 8 Then
            mHoraDesmascarada = Mid(pHora, 1, 2) & Mid(pHora, 4, 2) & Mid(pHora, 7, 2)
        Else
            mHoraDesmascarada = pHora
        End If
        fDesmascaraHora = mHoraDesmascarada

    End Function

    Public Function fEcfInstalada() As Boolean
        Dim mEcfInstalada As String

        fEcfInstalada = False
        On Error GoTo Erro

        ' True only for the exact text "SIM" under [CUPOM FISCAL] in gNomeArquivoINI. A missing
        ' key, any other text or an error gives False.
        mEcfInstalada = ReadINI("CUPOM FISCAL", "ECF Instalada", gNomeArquivoINI)
        If mEcfInstalada = "SIM" Then
            fEcfInstalada = True
            Exit Function
        End If
Erro:
    End Function

    Public Function FechaConexaoBancoCentral() As Boolean

        Dim mRetorno As Boolean
        mRetorno = False

        Try
            ' When gConnCentral was never created by AbreConexaoBancoCentral, Close throws, the
            ' message is shown and False is returned.
            gConnCentral.Close()
            mRetorno = True

        Catch
            MessageBox.Show(Err.Description, "Erro ao fechar conexao com banco de dados do servidor central", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return mRetorno

    End Function

    '-------------------------------------------------------------------------
    'imprime valor a partir de um local e até determinado local
    '< == se local = 0 (monitor) > == se local = 0 (impressora)
    Public Function ImprimeValor(ByVal f_valor As String, ByVal f_coluna_i As Decimal, ByVal f_coluna_f As Decimal, ByVal f_linha As Decimal, ByVal f_local As Short) As String
        ImprimeValor = f_valor
        Call Imprime(f_coluna_i, f_linha, ImprimeValor, f_local)
    End Function

    Public Function ImprimeTexto(ByVal f_string As String, ByVal f_coluna_i As Decimal, ByVal f_coluna_f As Decimal, ByVal f_linha As Decimal, ByVal f_local As Short) As String
        Dim mQuantidadeCaracter As Short

        ImprimeTexto = ""
        ' Both columns are narrowed by 0.08 before Imprime receives the start column.
        f_coluna_i = f_coluna_i + 0.08
        f_coluna_f = f_coluna_f - 0.08
        ' The loop grows the text one character at a time until it holds the whole string, so the
        ' result equals f_string; text that is empty or only spaces returns "".
        Do
            If Trim(f_string) = "" Then
                Exit Do
            End If
            mQuantidadeCaracter = mQuantidadeCaracter + 1
            ImprimeTexto = Mid(f_string, 1, mQuantidadeCaracter)
            If Len(f_string) = mQuantidadeCaracter Then
                Exit Do
            End If
        Loop
        Call Imprime(f_coluna_i, f_linha, ImprimeTexto, f_local)

        Return ImprimeTexto
    End Function

    Public Function EnviaEmail(ByVal pRemetente As String, ByVal pDestinatario As String, ByVal pTitulo As String, ByVal pMensagem As String, ByVal pArquivoAnexo As String) As Boolean
        Dim mNomeArquivoTmp As String
        Dim xRetorno As Integer

        EnviaEmail = False

        ' Hands the message to the external cEmail.exe through a fixed INI at C:\EnviaEmail.Ini,
        ' deleting any old copy first.
        mNomeArquivoTmp = "C:\EnviaEmail.Ini"

        If gArqTxt.FileExists(mNomeArquivoTmp) Then
            gArqTxt.DeleteFile(mNomeArquivoTmp)
        End If

        gArquivoTMP = gArqTxt.CreateTextFile(mNomeArquivoTmp, True, False)
        gArquivoTMP.WriteLine("[DADOS DO EMAIL]")
        gArquivoTMP.WriteLine("Remetente=" & pRemetente)
        gArquivoTMP.WriteLine("Destinatario=" & pDestinatario)
        gArquivoTMP.WriteLine("Titulo=" & pTitulo)
        gArquivoTMP.WriteLine("Mensagem=" & pMensagem)
        gArquivoTMP.WriteLine("Arquivo Anexo=" & pArquivoAnexo)
        gArquivoTMP.Close()

        ' Shell waits for the program to exit with no time limit, which is what lets the INI be
        ' deleted straight after. The function returns True once the program has ended, whatever
        ' it did.
        xRetorno = Shell("C:\Bradeza\cEmail\cEmail.exe", vbNormalFocus, True, -1)

        gArqTxt.DeleteFile(mNomeArquivoTmp)

        EnviaEmail = True

    End Function

    Public Function EnviaMensagemEmail(ByVal pEmpresa As String, ByVal pNomeEmpresa As String, ByVal pAssunto As String, ByVal pMensagem As String, _
                                       ByVal pConcluido As Boolean, ByVal pNumeroEmailInicial As Integer) As Boolean
        ' Queues the message as the company's next EmailEnviado row, from and to the addresses of
        ' Sgp.ini's [Email]; the start's Timer1 sends it (LoopVerificaEnviaEmail).
        Dim EmailEnviado As New CadastroDLL.cEmailEnviado
        Dim mNumero As Integer = 1

        ' The number is one more than the company's last stored email, or 1 for the first.
        ' pEmpresa must be numeric text in Short range, since CShort converts it.
        If EmailEnviado.LocalizarUltimo(CShort(pEmpresa)) Then
            mNumero = EmailEnviado.Numero + 1
        End If

        ' A fresh object is built for the insert, so no field of the row just looked up carries
        ' over.
        EmailEnviado = New CadastroDLL.cEmailEnviado
        EmailEnviado.Empresa = CShort(pEmpresa)
        EmailEnviado.Numero = mNumero
        EmailEnviado.EmailRemetente = ReadINI("Email", "Email do Remetente", gNomeArquivoINI)
        EmailEnviado.EmailDestinatario = ReadINI("Email", "Email do Destinatario", gNomeArquivoINI)
        EmailEnviado.Assunto = pAssunto
        EmailEnviado.Mensagem = pMensagem
        EmailEnviado.CriadoEm = Now
        EmailEnviado.EmailConcluido = pConcluido
        EmailEnviado.EmailEnviado = False

        Return EmailEnviado.Incluir()

    End Function

    Public Sub CentraForm(ByRef unForm As System.Windows.Forms.Form)
        ' centraliza todos os formularios
        unForm.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(unForm.Width)) / 2)
        unForm.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(unForm.Height)) / 2)
    End Sub

    ''' <summary>
    ''' Teclas de função das telas, tratadas no KeyDown de cada formulário: F3 confirma (pOk), Esc e
    ''' F2 saem (pSair), como um clique no botão; botão oculto ou desabilitado não responde. pOk é
    ''' Nothing nas telas sem Ok.
    ''' </summary>
    Public Sub TeclaFuncao(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal pOk As System.Windows.Forms.Button, ByVal pSair As System.Windows.Forms.Button)
        If e.KeyCode = Keys.F3 And Not pOk Is Nothing Then
            pOk.PerformClick()
        ElseIf e.KeyCode = Keys.Escape Or e.KeyCode = Keys.F2 Then
            pSair.PerformClick()
        End If
    End Sub

    Public Function ChamaDrive() As String
        Try
            Dim mreg1 As String

            mreg1 = "LOCAL"
            ' Reads the drive, data directory, application directory and database names from
            ' [LOCAL]. Profile lookups ignore case, so "Local" finds the same section.
            gDrive = ReadINI(mreg1, "Drive", gNomeArquivoINI)
            mreg1 = "LOCAL"
            gDiretorioData = ReadINI(mreg1, "Diretorio BD", gNomeArquivoINI)
            mreg1 = "LOCAL"
            gDiretorioAplicativo = ReadINI(mreg1, "Diretorio Aplicativo", gNomeArquivoINI)
            mreg1 = "LOCAL"
            gNomeBancoDados = ReadINI(mreg1, "Nome do Banco de Dados", gNomeArquivoINI)
            mreg1 = "Local"
            gNomeInternoBD = ReadINI(mreg1, "Nome Interno BD", gNomeArquivoINI)

            ' Switching to the data directory makes it the current directory, where the daily logs
            ' and the BioCriaImprime files are created under relative names.
            ChDrive(gDrive)
            ChDir(gDiretorioData)

        Catch
            MessageBox.Show(Err.Description, "Erro: ChamaDrive", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Public Function FazExtenso(ByVal pValor As Decimal) As String
        Dim wValorExtenso As String
        Dim wExtensoU(9), wExtensoD(9), wExtensoC(9), wExtensoT(9) As String
        Dim wExtenso As String

        wExtenso = ""
        wExtensoU(1) = "Um ": wExtensoU(2) = "Dois "
        wExtensoU(3) = "Três "
        wExtensoU(4) = "Quatro "
        wExtensoU(5) = "Cinco "
        wExtensoU(6) = "Seis "
        wExtensoU(7) = "Sete "
        wExtensoU(8) = "Oito "
        wExtensoU(9) = "Nove "

        wExtensoD(0) = "Dez "
        wExtensoD(1) = "Onze "
        wExtensoD(2) = "Doze "
        wExtensoD(3) = "Treze "
        wExtensoD(4) = "Quatrorze "
        wExtensoD(5) = "Quinze "
        wExtensoD(6) = "Dezesseis "
        wExtensoD(7) = "Dezesete "
        wExtensoD(8) = "Dezoito "
        wExtensoD(9) = "Dezenove "

        wExtensoT(2) = "Vinte "
        wExtensoT(3) = "Trinta "
        wExtensoT(4) = "Quarenta "
        wExtensoT(5) = "Cinquenta "
        wExtensoT(6) = "Sessenta "
        wExtensoT(7) = "Setenta "
        wExtensoT(8) = "Oitenta "
        wExtensoT(9) = "Noventa "

        wExtensoC(1) = "Cento "
        wExtensoC(2) = "Duzentos "
        wExtensoC(3) = "Trezentos "
        wExtensoC(4) = "Quatrocentos "
        wExtensoC(5) = "Quinhentos "
        wExtensoC(6) = "Seiscentos "
        wExtensoC(7) = "Setecentos "
        wExtensoC(8) = "Oitocentos "
        wExtensoC(9) = "Novecentos "

        FazExtenso = ""
        ' The value becomes 13 characters. Positions 5 to 7 hold hundreds, tens and units of
        ' thousands, 8 to 10 hundreds, tens and units, 11 the separator, and 12 to 13 the cents.
        ' The words come from those positions; positions 1 to 10 together choose Real or Reais.
        wValorExtenso = VB6.Format(pValor, "0000000000.00")

        '   centena de milhão ( cento e cem milhões )
        If Val(Mid(wValorExtenso, 5, 1)) > 0 Then
            ' Exactly 100 thousand reads "Cem Mil". Other hundreds of thousands take the C table,
            ' followed by "e" when tens or units of thousands follow, or by "Mil" when both are
            ' zero.
            If Val(Mid(wValorExtenso, 5, 3)) = 100 Then   ' teste se é Cem Milhões
                FazExtenso = FazExtenso & "Cem Mil "
            Else
                FazExtenso = FazExtenso & wExtensoC(Val(Mid(wValorExtenso, 5, 1)))
                If Val(Mid(wValorExtenso, 6, 2)) > 0 Then
                    FazExtenso = FazExtenso & "e "
                Else
                    FazExtenso = FazExtenso & "Mil "
                End If
            End If
        End If

        ' dezena e unidade de milhão (onze..dezenove)
        If Val(Mid(wValorExtenso, 6, 1)) = 1 Then
            ' A tens digit of 1 uses the D table for 10 to 19 thousand. Higher tens use the T
            ' table, adding "e" before a unit or "Mil" when the unit is zero.
            FazExtenso = FazExtenso & wExtensoD(Val(Mid(wValorExtenso, 7, 1))) & "Mil "
        End If
        'dezena ( vinte até noventa e nove )
        If Val(Mid(wValorExtenso, 6, 1)) > 1 Then     ' 20078 é vinte
            FazExtenso = FazExtenso & wExtensoT(Val(Mid(wValorExtenso, 6, 1)))
            If Val(Mid(wValorExtenso, 7, 1)) > 0 Then  ' teste se é vinte (20 )
                FazExtenso = FazExtenso & "e "

            Else                          ' teste se é cem milhões
                FazExtenso = FazExtenso & "Mil "
            End If

        End If

        '   unidades  ( 1 até 9 )
        If Val(Mid(wValorExtenso, 7, 1)) > 0 And Val(Mid(wValorExtenso, 6, 1)) <> 1 Then
            ' The unit of thousands is spoken with "Mil" unless the 10-to-19 branch already
            ' covered it.
            FazExtenso = FazExtenso & wExtensoU(Val(Mid(wValorExtenso, 7, 1))) & "Mil "
        End If

        '   centena 101 até 999
        If Val(Mid(wValorExtenso, 5, 3)) > 0 And Val(Mid(wValorExtenso, 8, 3)) > 0 Then
            ' An "e" joins the thousands to a non-zero lower group, as in "Um Mil e Duzentos".
            FazExtenso = FazExtenso & "e "
        End If


        'centenas
        If Val(Mid(wValorExtenso, 8, 1)) > 0 Then
            ' The lower group repeats the thousands logic without "Mil": exactly 100 is "Cem",
            ' other hundreds are followed by "e" when tens or units follow.
            If Val(Mid(wValorExtenso, 8, 3)) = 100 Then   ' teste se é Cem
                FazExtenso = FazExtenso & "Cem "
            Else
                FazExtenso = FazExtenso & wExtensoC(Val(Mid(wValorExtenso, 8, 1)))
                If Val(Mid(wValorExtenso, 9, 2)) > 0 Then
                    FazExtenso = FazExtenso & "e "
                End If
            End If
        End If

        ' dezena e unidade ( 10 a 19 )
        If Val(Mid(wValorExtenso, 9, 1)) = 1 Then
            FazExtenso = FazExtenso & wExtensoD(Val(Mid(wValorExtenso, 10, 1)))
        End If

        'dezenas ( 20 até 99 )
        If Val(Mid(wValorExtenso, 9, 1)) > 1 Then      ' 027 é Vinte e Sete
            FazExtenso = FazExtenso & wExtensoT(Val(Mid(wValorExtenso, 9, 1)))

            If Val(Mid(wValorExtenso, 10, 1)) > 0 Then  ' teste se é Vinte (20 )
                FazExtenso = FazExtenso & "e "
            End If

        End If

        ' unidades (1 até 9 )
        If Val(Mid(wValorExtenso, 10, 1)) > 0 And Val(Mid(wValorExtenso, 9, 1)) <> 1 Then
            FazExtenso = FazExtenso & wExtensoU(Val(Mid(wValorExtenso, 10, 1)))
        End If

        ' Val of positions 1 to 10 is the amount in whole reais: exactly 1 gives "Real", more
        ' gives "Reais", and zero gives neither.
        If Val(Mid(wValorExtenso, 1, 10)) = 1 Then         ' 1, 001, 0001
            FazExtenso = FazExtenso & "Real "
        ElseIf Val(Mid(wValorExtenso, 1, 10)) > 1 Then
            FazExtenso = FazExtenso & "Reais "

        End If

        ' An "e" separates the reais from non-zero cents; the cents then follow the same tens and
        ' units rules.
        If Val(Mid(wValorExtenso, 12, 2)) > 0 Then
            FazExtenso = FazExtenso & "e "
        End If

        '   Centavos
        'dezena  e unidade 10 a 19
        If Val(Mid(wValorExtenso, 12, 1)) = 1 Then
            FazExtenso = FazExtenso & wExtensoD(Val(Mid(wValorExtenso, 13, 1)))
        End If

        'dezenas 20 a 99
        If Val(Mid(wValorExtenso, 12, 1)) > 1 Then      ' 027 é Vinte e Sete
            FazExtenso = FazExtenso & wExtensoT(Val(Mid(wValorExtenso, 12, 1)))

            If Val(Mid(wValorExtenso, 13, 1)) > 0 Then  ' teste se é Vinte (20 )
                FazExtenso = FazExtenso & "e "
            End If

        End If

        ' unidades 1 até 9 ( 1 até 9 )
        If Val(Mid(wValorExtenso, 13, 1)) > 0 And Val(Mid(wValorExtenso, 12, 1)) <> 1 Then
            FazExtenso = FazExtenso & wExtensoU(Val(Mid(wValorExtenso, 13, 1)))
        End If

        ' One cent gives "Centavo", more give "Centavos", and zero cents add nothing.
        If Val(Mid(wValorExtenso, 12, 2)) = 1 Then
            FazExtenso = FazExtenso & "Centavo "
        ElseIf Val(Mid(wValorExtenso, 12, 2)) > 1 Then
            FazExtenso = FazExtenso & "Centavos "
        End If

        'Inclui o "." no final do texto por extenso
        Mid(FazExtenso, Len(Trim(FazExtenso)) + 1, 1) = "."

        ' Every word ends in a space, so the Mid statement above overwrites the last space with a
        ' period. For 1234.56 the text is "Um Mil e Duzentos e Trinta e Quatro Reais e Cinquenta e
        ' Seis Centavos."
        wExtenso = FazExtenso
        Return wExtenso

    End Function
    Public Sub FazExtensoMes(ByVal data_x As String, ByRef mes_x As String)
        ' Each name is padded with spaces to nine characters, the length of "Fevereiro", so that
        ' columns line up in fixed-width output.
        Select Case Month(CDate(data_x))
            Case 1
                mes_x = "Janeiro  "
            Case 2
                mes_x = "Fevereiro"
            Case 3
                mes_x = "Março    "
            Case 4
                mes_x = "Abril    "
            Case 5
                mes_x = "Maio     "
            Case 6
                mes_x = "Junho    "
            Case 7
                mes_x = "Julho    "
            Case 8
                mes_x = "Agosto   "
            Case 9
                mes_x = "Setembro "
            Case 10
                mes_x = "Outubro  "
            Case 11
                mes_x = "Novembro "
            Case 12
                mes_x = "Dezembro "
        End Select
    End Sub

    Public Function ConverteMesExtenso(ByVal pMes As Short) As String
        ' Names come without padding, and a number outside 1 to 12 returns Nothing.
        Select Case pMes
            Case 1
                ConverteMesExtenso = "Janeiro"
            Case 2
                ConverteMesExtenso = "Fevereiro"
            Case 3
                ConverteMesExtenso = "Março"
            Case 4
                ConverteMesExtenso = "Abril"
            Case 5
                ConverteMesExtenso = "Maio"
            Case 6
                ConverteMesExtenso = "Junho"
            Case 7
                ConverteMesExtenso = "Julho"
            Case 8
                ConverteMesExtenso = "Agosto"
            Case 9
                ConverteMesExtenso = "Setembro"
            Case 10
                ConverteMesExtenso = "Outubro"
            Case 11
                ConverteMesExtenso = "Novembro"
            Case 12
                ConverteMesExtenso = "Dezembro"
        End Select

    End Function
    Public Function MontaDSServidorCentral(ByVal pSQL As String, ByVal pNomeTabela As String) As DataSet
        Dim mAdapter As OleDbDataAdapter
        Dim mDS As New DataSet

        Try

            ' Fill opens gConnCentral itself when it is closed and then leaves it closed again, as
            ' DataAdapter.Fill does. An error shows a message and the function returns Nothing.
            mAdapter = New OleDbDataAdapter(pSQL, gConnCentral)
            mAdapter.Fill(mDS, pNomeTabela)
            Return mDS

        Catch
            MessageBox.Show(Err.Description, "Erro: MontaDSServidorCentral", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            mAdapter.Dispose()
            mDS.Dispose()
        End Try

    End Function
    Public Function MontaDsPista(ByVal pSQL As String, ByVal pNomeTabela As String) As DataSet
        Dim mAdapter As OleDbDataAdapter
        Dim mDS As New DataSet

        Try

            ' Same as MontaDSServidorCentral, but on gConnPista.
            mAdapter = New OleDbDataAdapter(pSQL, gConnPista)
            mAdapter.Fill(mDS, pNomeTabela)
            Return mDS

        Catch
            MessageBox.Show(Err.Description, "Erro: MontaDsPista", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            mAdapter.Dispose()
            mDS.Dispose()
        End Try

    End Function
    Public Function PegaIpNome() As String
        Dim i As Integer
        Dim Hostname As Object
        Dim Host As Net.IPHostEntry
        Dim IPS() As Net.IPAddress

        Hostname = Net.Dns.GetHostName
        Host = Net.Dns.GetHostByName(Hostname)
        IPS = Host.AddressList
        i = 0
        Return Hostname

    End Function
    Public Function PegaIpNumero() As String
        Dim i As Integer
        Dim Hostname As Object
        Dim Host As Net.IPHostEntry
        Dim IPS() As Net.IPAddress

        ' Returns the first entry of the host's DNS address list. An exception from the lookup is
        ' not caught here and reaches the caller.
        Hostname = Net.Dns.GetHostName
        Host = Net.Dns.GetHostByName(Hostname)
        IPS = Host.AddressList
        i = 0
        Return IPS(i).ToString

    End Function

    Public Function preparaBooleano(ByVal pBooleano As Boolean) As String
        Dim mTexto As String = ""

        ' Access stores True as -1 and SQL Server as 1; False is 0 in both, and with no dialect
        ' set the result is empty.
        If bdAccess Then
            If pBooleano Then
                mTexto = "-1"
            Else
                mTexto = "0"
            End If
        ElseIf bdSqlServer Then
            If pBooleano Then
                mTexto = "1"
            Else
                mTexto = "0"
            End If
        End If

        Return mTexto

    End Function

    Public Function PreparaDadosGenerico(ByVal pDados As Object, ByVal pTipo As String) As String
        'prepara os dados para gravação no banco
        Dim mDados As String
        Dim mExc As System.Exception

        Try
            ' pTipo is a .NET type name. Both integer branches give the digits, or NULL for
            ' DBNull. Strings give a quoted literal with apostrophes doubled, or '' for DBNull.
            If pTipo = "System.Int16" Or pTipo = "System.Int32" Then
                If IsDBNull(pDados) Then
                    mDados = "NULL"
                Else
                    mDados = CStr(pDados)
                End If

            ElseIf pTipo = "System.Int64" Then
                If IsDBNull(pDados) Then
                    mDados = "NULL"
                Else
                    mDados = CStr(pDados)
                End If

            ElseIf pTipo = "System.String" Then
                If IsDBNull(pDados) Then
                    mDados = "''"
                Else
                    mDados = "'" & VerificaCaracterEspecial(CStr(pDados)) & "'"
                End If

            ElseIf pTipo = "System.DateTime" Then

                If bdAccess Then
                    mDados = "#" & Format(CDate(pDados), "MM/dd/yyyy") & "#"
                ElseIf bdSqlServer Then
                    ' A time alone is held on a day of 1900 or earlier, so a later year is a date.
                    If IsDBNull(pDados) Then
                        mDados = "NULL"
                    ElseIf ValidaData(pDados) Or Year(CDate(pDados)) > 1900 Then
                        mDados = "'" & Format(CDate(pDados), "dd/MM/yyyy") & "'"
                    Else
                        mDados = "'" & Format(CDate(pDados), "HH:mm:ss") & "'"
                    End If
                End If

            ElseIf pTipo = "System.Decimal" Then
                If bdAccess Then
                    mDados = VB6.Format(CDec(pDados), "0000000000.00")
                    ' The Access pattern has no negative section, so a minus sign moves the
                    ' separator from 11 to 12: -5 gives "-0000000005,00" before the "." is placed.
                    If Mid(mDados, 1, 1) = "-" Then
                        Mid(mDados, 12, 1) = "."
                    Else
                        Mid(mDados, 11, 1) = "."
                    End If

                ElseIf bdSqlServer Then
                    ' SQL Server writes DBNull as 0 and any other value with four decimals, with
                    ' "." forced at position 11 by the two-section pattern.
                    If IsDBNull(pDados) Then
                        mDados = "0"
                    Else
                        mDados = VB6.Format(CDec(pDados), "0000000000.0000;-000000000.0000")
                        Mid(mDados, 11, 1) = "."
                    End If
                End If

            ElseIf pTipo = "System.Boolean" Then
                ' Access takes the value's text, such as "True". SQL Server maps "TRUE" in any
                ' case to 1, and anything else, DBNull included, to 0, through preparaBooleano.
                If bdAccess Then
                    mDados = CStr(pDados)
                ElseIf bdSqlServer Then
                    If IsDBNull(pDados) Then
                        mDados = preparaBooleano(False)
                    Else
                        If UCase(pDados) = "TRUE" Then
                            mDados = preparaBooleano(True)
                        Else
                            mDados = preparaBooleano(False)
                        End If
                    End If
                End If

            Else
                ' An unrecognised type name is shown in a message, and the function returns
                ' Nothing.
                MessageBox.Show("Tipo de campo nao identificado:" & pTipo)

            End If
        Catch mExc
            MessageBox.Show(Err.Description & vbLf & mExc.ToString() & vbNewLine, "PreparaDados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        Return mDados

    End Function
    Public Function preparaData(ByVal xData As Date) As String

        preparaData = ""

        ' Access receives #month/day/year# and SQL Server 'day/month/year'; an unset dialect gives
        ' an empty string.
        If bdAccess Then
            preparaData = "#" & VB6.Format(xData, "mm/dd/yyyy") & "#"
        ElseIf bdSqlServer Then
            preparaData = "'" & VB6.Format(xData, "dd/mm/yyyy") & "'"
        End If

    End Function

    Public Function preparaHora(ByVal xHora As Date) As String

        preparaHora = ""

        ' Both dialects get HH:mm:ss; only the delimiter differs, # for Access and an apostrophe
        ' for SQL Server.
        If bdAccess Then
            preparaHora = "#" & VB6.Format(xHora, "HH:mm:ss") & "#"
        ElseIf bdSqlServer Then
            preparaHora = "'" & VB6.Format(xHora, "HH:mm:ss") & "'"
        End If

    End Function

    Public Function preparaTexto(ByVal xTexto As String) As String

        preparaTexto = ""

        ' Only wraps the text in apostrophes and leaves any inside it as they are, so callers pass
        ' it through VerificaCaracterEspecial first, as GravaAuditoriaServidorCentral does.
        If bdAccess Then
            preparaTexto = "'" & xTexto & "'"

        ElseIf bdSqlServer Then
            preparaTexto = "'" & xTexto & "'"
        End If

    End Function

    Public Function RetiraGString(ByVal pNumero As Short) As String
        Dim mPosInicial As Short
        Dim mPosicao As Short
        Dim mContador As Short

        RetiraGString = ""
        mPosInicial = 1
        mContador = 1
        If Len(gString) > 0 Then
            ' mPosicao starts at 0, and each "|@|" either ends the search, when it closes field
            ' pNumero, or moves the start past it. For "A|@|B|@|" and 2, the marker at 2 moves the
            ' start to 5, and the marker at 6 returns "B". A field with no closing marker, or a
            ' pNumero of 0 or less, returns "".
            Do While mPosicao <= Len(gString)
                mPosicao = mPosicao + 1
                If Mid(gString, mPosicao, 3) = "|@|" Then
                    If mContador = pNumero Then
                        RetiraGString = Mid(gString, mPosInicial, mPosicao - mPosInicial)
                        Exit Do
                    Else
                        mPosicao = mPosicao + 2
                        mContador = mContador + 1
                        mPosInicial = mPosicao + 1
                    End If
                End If
            Loop
        End If

    End Function

    Public Function RetiraString(ByVal pNumero As Short, ByVal pString As String) As String
        Dim mPosInicial As Short
        Dim mPosicao As Short
        Dim mContador As Short

        RetiraString = ""
        mPosInicial = 1
        mContador = 1
        If Len(pString) > 0 Then
            ' Same scan as RetiraGString but over pString, so a result such as
            ' CalculaDataAbastecimentoVencimento's can be split without touching gString.
            Do While mPosicao <= Len(pString)
                mPosicao = mPosicao + 1
                If Mid(pString, mPosicao, 3) = "|@|" Then
                    If mContador = pNumero Then
                        RetiraString = Mid(pString, mPosInicial, mPosicao - mPosInicial)
                        Exit Do
                    Else
                        mPosicao = mPosicao + 2
                        mContador = mContador + 1
                        mPosInicial = mPosicao + 1
                    End If
                End If
            Loop
        End If

    End Function

    Public Function ContaMascarada(ByVal mConta As String) As Boolean
        ContaMascarada = False
        ' A single character, or a dot at position 2, counts as masked: "1" and "1.2" are True,
        ' "12" and "" are False.
        If Len(mConta) = 1 Then
            ContaMascarada = True
        ElseIf Len(mConta) > 1 Then
            If Mid(mConta, 2, 1) = "." Then
                ContaMascarada = True
            End If
        End If

    End Function

    Sub CriaLogAutomacaoEncerrante(ByVal pMarcaAutomacao As String, ByVal pLinhaDeLog As String)
        Dim fs As FileStream
        Dim mArquivo As String
        Dim sw As StreamWriter
        Dim linha As String

        Try
            ' One file per brand and month, AUTOMACAO_Encerrante_MM_yyyy.LOG in that brand's
            ' folder. A brand other than the three listed leaves no path, so the stream cannot be
            ' created and both messages are shown.
            If pMarcaAutomacao = "COMPANY" Then
                mArquivo = "C:\Bradeza\AutoBradezaCompany\AUTOMACAO_Encerrante_" & Format(Date.Now, "MM") & "_" & Format(Date.Now, "yyyy") & ".LOG"
            ElseIf pMarcaAutomacao = "EZTECH" Then
                mArquivo = "C:\Bradeza\AutoBradezaEZ\AUTOMACAO_Encerrante_" & Format(Date.Now, "MM") & "_" & Format(Date.Now, "yyyy") & ".LOG"
            ElseIf pMarcaAutomacao = "HOROUSTECH" Then
                mArquivo = "C:\Bradeza.Net\AutoBradezaHorousTech\AUTOMACAO_Encerrante_" & Format(Date.Now, "MM") & "_" & Format(Date.Now, "yyyy") & ".LOG"
            End If
            If File.Exists(mArquivo) Then
                fs = New FileStream(mArquivo, FileMode.Append, FileAccess.Write)
            Else
                fs = New FileStream(mArquivo, FileMode.Create, FileAccess.Write)
            End If
            sw = New StreamWriter(fs)
            ' Each line starts with the time as HH:mm:ss followed by " - ".
            linha = Format(Date.Now, "HH") & ":" & Format(Date.Now, "mm") & ":" & Format(Date.Now, "ss") & " - "
            sw.WriteLine(linha & pLinhaDeLog)
            sw.Flush()
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MessageBox.Show(ErrorToString())
            MessageBox.Show("Erro ao criar LOG CriaLogAutomacaoEncerrante: " & pLinhaDeLog, "Erro: CriaLogAutomacaoEncerrante", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Sub CriaLogConvBanco(ByVal pLinhaDeLog As String, ByVal pMensagemErro As String, ByVal pDetalhe As String)
        Dim fs As FileStream
        Dim mArquivo As String
        Dim sw As StreamWriter
        Dim linha As String

        Try
            ' One file per day in the current directory. The error and detail lines carry the same
            ' time prefix and are written only when not empty.
            mArquivo = "Converte_Banco_" & Format(Now(), "dd") & "_" & Format(Now(), "MM") & "_" & Format(Now(), "yyyy") & ".LOG"
            If File.Exists(mArquivo) Then
                fs = New FileStream(mArquivo, FileMode.Append, FileAccess.Write)
            Else
                fs = New FileStream(mArquivo, FileMode.Create, FileAccess.Write)
            End If
            sw = New StreamWriter(fs)
            linha = Format(Now(), "HH") & ":" & Format(Now(), "mm") & ":" & Format(Now(), "ss") & " - "
            sw.WriteLine(linha & pLinhaDeLog)
            If pMensagemErro <> "" Then
                sw.WriteLine(linha & "Mensagem de Erro:" & pMensagemErro)
            End If
            If pDetalhe <> "" Then
                sw.WriteLine(linha & "Detalhe:" & pDetalhe)
            End If
            sw.Flush()
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MessageBox.Show(ErrorToString())
            MessageBox.Show("Erro ao criar LOG Converte_Banco: " & pLinhaDeLog, "Erro: CriaLogConvBanco", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Sub CriaLogCupom(ByVal pLinhaDeLog As String, ByVal pMensagemErro As String)
        Dim fs As FileStream
        Dim mArquivo As String
        Dim sw As StreamWriter
        Dim linha As String

        Try
            ' One ECF_dd_MM_yyyy.LOG per day in the current directory; every EcfQuick error
            ' handler writes here.
            mArquivo = "ECF_" & Format(Now(), "dd") & "_" & Format(Now(), "MM") & "_" & Format(Now(), "yyyy") & ".LOG"
            If File.Exists(mArquivo) Then
                fs = New FileStream(mArquivo, FileMode.Append, FileAccess.Write)
            Else
                fs = New FileStream(mArquivo, FileMode.Create, FileAccess.Write)
            End If
            sw = New StreamWriter(fs)
            linha = Format(Now(), "HH") & ":" & Format(Now(), "mm") & ":" & Format(Now(), "ss") & " - "
            sw.WriteLine(linha & pLinhaDeLog)
            If pMensagemErro <> "" Then
                sw.WriteLine(linha & "Mensagem de Erro:" & pMensagemErro)
            End If
            sw.Flush()
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MessageBox.Show(ErrorToString())
            MessageBox.Show("Erro ao criar LOG ECF_: " & pLinhaDeLog, "Erro: CriaLogCupom", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    Public Sub CriaLogSGP(ByVal pLinhaDeLog As String, Optional ByVal pMensagemErro As String = "", Optional ByVal pDetalhe As String = "")
        Dim fs As FileStream
        Dim mArquivo As String
        Dim sw As StreamWriter
        Dim linha As String

        Try
            ' Writes to SGP_NET_dd_MM_yyyy.LOG, one file per day in the current directory,
            ' appending; the error and detail lines are added only when not empty.
            mArquivo = "SGP_NET_" & Format(Now(), "dd") & "_" & Format(Now(), "MM") & "_" & Format(Now(), "yyyy") & ".LOG"
            If File.Exists(mArquivo) Then
                fs = New FileStream(mArquivo, FileMode.Append, FileAccess.Write)
            Else
                fs = New FileStream(mArquivo, FileMode.Create, FileAccess.Write)
            End If
            sw = New StreamWriter(fs)
            linha = Format(Now(), "HH") & ":" & Format(Now(), "mm") & ":" & Format(Now(), "ss") & " - "
            sw.WriteLine(linha & pLinhaDeLog)
            If pMensagemErro <> "" Then
                sw.WriteLine(linha & "Mensagem de Erro:" & pMensagemErro)
            End If
            If pDetalhe <> "" Then
                sw.WriteLine(linha & "Detalhe:" & pDetalhe)
            End If
            sw.Flush()
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MessageBox.Show(ErrorToString())
            MessageBox.Show("Erro ao criar LOG SGP_NET: " & pLinhaDeLog, "Erro: CriaLogSGP", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    Sub CriaLogTefBradeza(ByVal pLinhaDeLog As String, ByVal pMensagemErro As String, ByVal pDetalhe As String)
        Dim fs As FileStream
        Dim mArquivo As String
        Dim sw As StreamWriter
        Dim linha As String

        Try
            ' Writes to TEF_NET_dd_MM_yyyy.LOG, one file per day in the current directory.
            mArquivo = "TEF_NET_" & Format(Now(), "dd") & "_" & Format(Now(), "MM") & "_" & Format(Now(), "yyyy") & ".LOG"
            If File.Exists(mArquivo) Then
                fs = New FileStream(mArquivo, FileMode.Append, FileAccess.Write)
            Else
                fs = New FileStream(mArquivo, FileMode.Create, FileAccess.Write)
            End If
            sw = New StreamWriter(fs)
            linha = Format(Now(), "HH") & ":" & Format(Now(), "mm") & ":" & Format(Now(), "ss") & " - "
            sw.WriteLine(linha & pLinhaDeLog)
            If pMensagemErro <> "" Then
                sw.WriteLine(linha & "Mensagem de Erro:" & pMensagemErro)
            End If
            If pDetalhe <> "" Then
                sw.WriteLine(linha & "Detalhe:" & pDetalhe)
            End If
            sw.Flush()
            sw.Close()
            fs.Close()
        Catch ex As Exception
            MessageBox.Show(ErrorToString())
            MessageBox.Show("Erro ao criar LOG CriaLogTefBradeza: " & pLinhaDeLog, "Erro: CriaLogTefBradeza", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Public Sub DisabelCtrlAltDel(ByRef bdisabled As Boolean)
        Dim X As Integer
        X = SystemParametersInfo(97, bdisabled, CStr(1), 0)
    End Sub

    Public Function EcfQuickAbreGerencial(ByVal pCodigoGerencial As Short, ByVal pNomeGerencial As String) As Boolean
        Dim mRetornoFuncao As Boolean

        Try
            ' Runs the driver cycle: open, clear, add, execute, read the error code, close. The
            ' name is added only when not empty, and a failure to add it is ignored. A positive
            ' error code is shown and turns the result False.
            mRetornoFuncao = False
            gQuickCanal = -1
            If EcfQuickIniciaDriver() Then
                If Not EcfQuickLimpaParametro() Then
                    EcfQuickEncerraDriver()
                    Exit Function
                End If
                If pNomeGerencial <> "" Then
                    If EcfQuickAdicionaParametro("NomeGerencial", pNomeGerencial, 7) Then
                    End If
                End If
                mRetornoFuncao = EcfQuickExecutaComando("AbreGerencial")
                If Not mRetornoFuncao Then
                    MessageBox.Show("Não foi possível executar comando na ECF Quick.", "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim mRetorno As Integer
                    mRetorno = EcfQuickObtemCodigoErro()
                    If mRetorno > 0 Then
                        MessageBox.Show("Erro de retorno ao executar comando na ECF Quick." & vbCrLf & "Erro n.:" & CStr(mRetorno), "Erro de Retorno!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        mRetornoFuncao = False
                    End If
                End If
                EcfQuickEncerraDriver()
            Else
                Exit Function
            End If

        Catch ex As Exception
            ' gQuickCanal is still -1 when the exception came before the driver opened, and then
            ' there is nothing to close.
            If gQuickCanal <> -1 Then
                EcfQuickEncerraDriver()
            End If
            CriaLogCupom("EcfQuickAbreGerencial: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

    Private Function EcfQuickAdicionaParametro(ByVal pNome As String, ByVal pValor As String, ByVal pTipo As Integer) As Boolean
        Dim mRetornoFuncao As Boolean

        Try
            mRetornoFuncao = False

            ' The DLL call is a Sub that reports nothing, so True is returned as soon as it
            ' returns; only an exception gives False. Every caller here passes type 7 with its
            ' text values.
            DLLG2_AdicionaParam(gQuickCanal, pNome, pValor, pTipo)
            mRetornoFuncao = True

        Catch ex As Exception
            CriaLogCupom("EcfQuickAdicionaParametro: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)

        End Try

        Return mRetornoFuncao

    End Function

    Public Function EcfQuickDefineGerencial(ByVal pCodigoGerencial As Short, ByVal pNomeGerencial As String) As Boolean
        Dim mRetornoFuncao As Boolean

        Try
            mRetornoFuncao = False
            gQuickCanal = -1
            If EcfQuickIniciaDriver() Then
                If Not EcfQuickLimpaParametro() Then
                    EcfQuickEncerraDriver()
                    Exit Function
                End If
                If pNomeGerencial <> "" Then
                    If EcfQuickAdicionaParametro("NomeGerencial", pNomeGerencial, 7) Then
                    End If
                    If EcfQuickAdicionaParametro("DescricaoGerencial", pNomeGerencial, 7) Then
                    End If
                End If
                ' The same name is sent as both NomeGerencial and DescricaoGerencial.
                mRetornoFuncao = EcfQuickExecutaComando("DefineGerencial")
                If Not mRetornoFuncao Then
                    MessageBox.Show("Não foi possível executar comando na ECF Quick.", "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim mRetorno As Integer
                    mRetorno = EcfQuickObtemCodigoErro()
                    ' Unlike AbreGerencial, a positive error code here returns False without a
                    ' message.
                    If mRetorno > 0 Then
                        mRetornoFuncao = False
                    End If
                End If
                EcfQuickEncerraDriver()
            Else
                Exit Function
            End If

        Catch ex As Exception
            If gQuickCanal <> -1 Then
                EcfQuickEncerraDriver()
            End If
            CriaLogCupom("EcfQuickDefineGerencial: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

    Public Function EcfQuickEnbradeZacumento(ByVal pOperador As String, ByVal pTextoPromocional As String) As Boolean
        Dim mRetornoFuncao As Boolean

        Try
            mRetornoFuncao = False
            gQuickCanal = -1
            If EcfQuickIniciaDriver() Then
                If Not EcfQuickLimpaParametro() Then
                    EcfQuickEncerraDriver()
                    Exit Function
                End If
                If pOperador <> "" Then
                    If Not EcfQuickAdicionaParametro("Operador", pOperador, 7) Then
                        EcfQuickEncerraDriver()
                        Exit Function
                    End If
                End If
                ' The promotional text is cut to 492 characters and, unlike the optional operator,
                ' is always sent. A failed add closes the driver and returns False.
                pTextoPromocional = Mid(pTextoPromocional, 1, 492)
                If Not EcfQuickAdicionaParametro("TextoPromocional", pTextoPromocional, 7) Then
                    EcfQuickEncerraDriver()
                    Exit Function
                End If
                mRetornoFuncao = EcfQuickExecutaComando("EnbradeZacumento")
                If Not mRetornoFuncao Then
                    MessageBox.Show("Não foi possível executar comando na ECF Quick.", "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    Dim mRetorno As Integer
                    mRetorno = EcfQuickObtemCodigoErro()
                    If mRetorno > 0 Then
                        MessageBox.Show("Erro de retorno ao executar comando na ECF Quick." & vbCrLf & "Erro n.:" & CStr(mRetorno), "Erro de Retorno!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        mRetornoFuncao = False
                    End If
                End If
                EcfQuickEncerraDriver()
            Else
                Exit Function
            End If

        Catch ex As Exception
            If gQuickCanal <> -1 Then
                EcfQuickEncerraDriver()
            End If
            CriaLogCupom("EcfQuickEnbradeZacumento: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

    Private Function EcfQuickEncerraDriver() As Boolean
        Dim mRetornoFuncao As Boolean
        Dim mRetorno As Integer

        Try
            mRetornoFuncao = False
            ' A negative result is shown as a failure; zero or more counts as closed.
            mRetorno = DLLG2_EncerraDriver(gQuickCanal)
            If mRetorno < 0 Then
                MessageBox.Show("Não foi possível fechar a comunicaçao com a ECF Quick.", "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                mRetornoFuncao = True
            End If

        Catch ex As Exception
            CriaLogCupom("EcfQuickEncerraDriver: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

    Private Function EcfQuickExecutaComando(ByVal pComando As String) As Boolean
        Dim mRetornoFuncao As Boolean
        Dim mRetorno As Integer

        Try
            mRetornoFuncao = False
            ' Only a result of exactly 1 means the command ran; any other value is shown together
            ' with the command name. The device's own error code is read afterwards through
            ' EcfQuickObtemCodigoErro.
            mRetorno = DLLG2_ExecutaComando(gQuickCanal, pComando)
            If mRetorno <> 1 Then
                MessageBox.Show("Erro ao executar comando na ECF Quick." & vbCrLf & "Comando=" & pComando & vbCrLf & "Erro=" & CStr(mRetorno), "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                mRetornoFuncao = True
            End If

        Catch ex As Exception
            CriaLogCupom("EcfQuickExecutaComando: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function


    Public Function EcfQuickImprimeTexto(ByVal pTextoLivre As String) As Boolean
        Dim mRetornoFuncao As Boolean
        Dim mRetorno As Integer

        Try
            mRetornoFuncao = False
            gQuickCanal = -1
            If EcfQuickIniciaDriver() Then
                If Not EcfQuickLimpaParametro() Then
                    EcfQuickEncerraDriver()
                    Exit Function

                End If
                ' Free text is cut to 492 characters before it is sent as TextoLivre.
                pTextoLivre = Mid(pTextoLivre, 1, 492)
                If Len(pTextoLivre) < 48 Then
                    Dim mBrancos As String = Space(48)
                    mBrancos = Mid(pTextoLivre, 1, Len(pTextoLivre))
                    pTextoLivre = mBrancos
                End If
                If EcfQuickAdicionaParametro("TextoLivre", pTextoLivre, 7) Then
                End If
                mRetornoFuncao = EcfQuickExecutaComando("ImprimeTexto")
                If Not mRetornoFuncao Then
                    MessageBox.Show("Não foi possível executar comando na ECF Quick.", "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    mRetorno = EcfQuickObtemCodigoErro()
                    If mRetorno > 0 Then
                        MessageBox.Show("Erro de retorno ao executar comando na ECF Quick." & vbCrLf & "Erro n.:" & CStr(mRetorno), "Erro de Retorno!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        mRetornoFuncao = False
                    End If
                End If

                EcfQuickEncerraDriver()

            Else
                Exit Function
            End If

        Catch ex As Exception
            If gQuickCanal <> -1 Then
                EcfQuickEncerraDriver()
            End If
            CriaLogCupom("EcfQuickImprimeTexto: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function


    Private Function EcfQuickIniciaDriver() As Boolean
        Dim mRetornoFuncao As Boolean

        Try
            mRetornoFuncao = False
            ' The port is read from the INI only while gPortaECF is empty, and then kept. An empty
            ' INI value falls back to COM2 with a warning. Success is a handle of exactly 0.
            If Len(gPortaECF) = 0 Then
                gPortaECF = ReadINI("CUPOM FISCAL", "Porta ECF", gNomeArquivoINI)
                If Len(gPortaECF) = 0 Then
                    gPortaECF = "COM2"
                    MessageBox.Show("Falta defenir no sgp.ini (Porta ECF=COM?)" & vbCrLf & "O sistema irá definir COM2", "Configuração Ausente no SPG.INI", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            gQuickCanal = DLLG2_IniciaDriver(gPortaECF)
            If gQuickCanal = 0 Then
                mRetornoFuncao = True
            Else
                MessageBox.Show("Erro ao comunicar com a ECF Quick." & vbCrLf & "Porta de comunicação=" & gPortaECF, "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Error 53 is reported as DLLG2.dll not being installed, other errors get a generic
            ' message, and both are logged.
            If Err.Number = 53 Then
                MessageBox.Show("Erro ao Comunicar com impressora fiscal Quick." & vbCrLf & "A dll de comunicação DLLG2.dll não está instalada neste computador!", "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Erro ao Comunicar com impressora fiscal Quick.", "Erro de Comunicação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            CriaLogCupom("EcfQuickIniciaDriver: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)

        End Try

        Return mRetornoFuncao

    End Function
    Public Function EcfQuickLeRegistrador(ByVal pComando As String, ByVal pValor As String, ByVal pTipo As Integer) As String
        Dim mRetornoFuncao As String
        Dim mLstComando As String
        Dim mResposta As Integer
        Dim mRetorno As Integer
        Dim mTamLstComando As Integer

        Try
            mRetornoFuncao = ""
            gQuickCanal = -1
            If EcfQuickIniciaDriver() Then
                If Not EcfQuickLimpaParametro() Then
                    EcfQuickEncerraDriver()
                    Return mRetornoFuncao
                End If

                ' mLstComando and the size 20 go to DLLG2_LeRegistrador. When it returns 0, the
                ' last character of the trimmed text is removed and what remains is executed as
                ' the command. A zero error code then returns the reply parsed by
                ' EcfQuickObtemRetornos; every other path returns "".
                mLstComando = "LeRegistrador"
                mTamLstComando = 20
                mResposta = DLLG2_LeRegistrador(gQuickCanal, pComando, mLstComando, mTamLstComando)

                If mResposta = 0 Then
                    mLstComando = Mid(mLstComando, 1, Len(Trim(mLstComando)) - 1)

                    If EcfQuickExecutaComando(mLstComando) Then
                        mRetorno = EcfQuickObtemCodigoErro()
                        If mRetorno > 0 Then
                            MessageBox.Show("Erro de retorno ao executar comando na ECF Quick." & vbCrLf & "Erro n.:" & CStr(mRetorno), "Erro de Retorno!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            mRetornoFuncao = EcfQuickObtemRetornos()
                        End If
                    End If
                End If

                EcfQuickEncerraDriver()

            End If

        Catch ex As Exception
            If gQuickCanal <> -1 Then
                EcfQuickEncerraDriver()
            End If
            CriaLogCupom("EcfQuickLeRegistrador: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

    Private Function EcfQuickLimpaParametro() As Boolean
        Dim mRetornoFuncao As Boolean
        Dim mRetorno As Integer

        Try
            mRetornoFuncao = False

            mRetorno = DLLG2_LimpaParams(gQuickCanal)
            ' Success needs both a non-negative handle and a non-negative result.
            If gQuickCanal >= 0 And mRetorno >= 0 Then
                mRetornoFuncao = True
            Else
                MessageBox.Show("provável erro. xRetorno=" & mRetorno, "Erro de Retorno!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            CriaLogCupom("EcfQuickLimpaParametro: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)

        End Try

        Return mRetornoFuncao

    End Function

    Private Function EcfQuickObtemCodigoErro() As Integer
        Dim mRetornoFuncao As Integer
        Dim mRetorno As Integer

        Try
            ' 999999 is returned when the DLL call throws, and callers' "> 0" test treats that as
            ' an error.
            mRetornoFuncao = 999999
            mRetorno = DLLG2_ObtemCodErro(gQuickCanal)
            mRetornoFuncao = mRetorno
        Catch ex As Exception
            CriaLogCupom("EcfQuickObtemCodigoErro: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)

        End Try

        Return mRetornoFuncao

    End Function

    Public Function EcfQuickObtemNomeLog() As String
        Dim mRetornoFuncao As String
        Dim mRetorno As String
        Dim mLog As String

        Try

            mRetornoFuncao = ""
            gQuickCanal = -1
            ' Returns the string that DLLG2_ObtemNomeLog gives back, with the driver opened and
            ' closed around the call; a failed open returns "".
            If EcfQuickIniciaDriver() Then
                '-------------------------------------------------
                mRetorno = DLLG2_ObtemNomeLog(mLog, 0)
                mRetornoFuncao = mRetorno
                '-------------------------------------------------
                EcfQuickEncerraDriver()
            End If

        Catch ex As Exception
            If gQuickCanal <> -1 Then
                EcfQuickEncerraDriver()
            End If
            CriaLogCupom("EcfQuickObtemNomeLog: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

    Private Function EcfQuickObtemRetornos() As String
        Dim mRetornoFuncao As String
        Dim mRetorno As String
        Dim mMsg As String

        Try
            mRetornoFuncao = ""
            mRetorno = DLLG2_ObtemRetornos(gQuickCanal, mMsg, 0)
            ' Strips the type tag by fixed offsets: ValorData keeps 10 characters from 12,
            ' ValorHora 8 from 12, ValorInteiro everything from 14, ValorTexto and ValorMoeda
            ' everything from 12, and ValorNumericoIndicador the single character at 24. Any other
            ' reply is returned whole. With a one-character separator, "ValorInteiro=42" yields
            ' "42".
            If Mid(mRetorno, 1, 9) = "ValorData" Then
                mRetornoFuncao = Mid(mRetorno, 12, 10)
            ElseIf Mid(mRetorno, 1, 9) = "ValorHora" Then
                mRetornoFuncao = Mid(mRetorno, 12, 8)
            ElseIf Mid(mRetorno, 1, 12) = "ValorInteiro" Then
                mRetornoFuncao = Mid(mRetorno, 14, Len(mRetorno) - 13)
            ElseIf Mid(mRetorno, 1, 10) = "ValorTexto" Then
                mRetornoFuncao = Mid(mRetorno, 12, Len(mRetorno) - 11)
            ElseIf Mid(mRetorno, 1, 22) = "ValorNumericoIndicador" Then
                mRetornoFuncao = Mid(mRetorno, 24, 1)
            ElseIf Mid(mRetorno, 1, 10) = "ValorMoeda" Then
                mRetornoFuncao = Mid(mRetorno, 12, Len(mRetorno) - 11)
            Else
                mRetornoFuncao = mRetorno
            End If
        Catch ex As Exception
            CriaLogCupom("EcfQuickObtemRetornos: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

    Public Function EcfQuickSetaArquivoLog() As Boolean
        Dim mRetornoFuncao As Boolean
        Dim mLog As String

        Try
            mRetornoFuncao = False
            gQuickCanal = -1
            If EcfQuickIniciaDriver() Then
                '-------------------------------------------------
                mLog = "C:\Ecf_Quick.log"
                ' The driver is opened and closed around the call, and the log path is fixed at
                ' C:\Ecf_Quick.log.
                DLLG2_SetaArquivoLog(mLog)
                mRetornoFuncao = True
                '-------------------------------------------------
                EcfQuickEncerraDriver()
            Else
                Exit Function
            End If

        Catch ex As Exception
            If gQuickCanal <> -1 Then
                EcfQuickEncerraDriver()
            End If
            CriaLogCupom("EcfQuickSetaArquivoLog: Erro inesperado.", CStr(Err.Number) & " - " & Err.Description)
        End Try

        Return mRetornoFuncao

    End Function

End Module
