Imports System.Windows.Forms
Imports OleDb
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports CadastroDLL

''' <summary>
''' Checks a POP3 mailbox over a plain TCP connection on port 110, picks out messages whose subject
''' or configured account qualifies, can show one tray notification per check, and stores qualifying
''' messages in the database through cEmailRecebido. VerificaEmailNovo drives the session in a fixed
''' order: LeConfiguracaoDeEmail fills the server, account and password fields; ConectaUsuario opens
''' the socket and logs in; QuantidadeEmail counts messages; LeMensagemEmail reads each message's
''' headers into lEmailTitulo and lRemetente; ChamaMensagem and GravaEmail use them; FinalizaEmail
''' sends QUIT. Every protocol method shares lSR and lSW, so these calls are only usable between a
''' successful ConectaUsuario and FinalizaEmail, which clears the fields. GravaEmail can also decode
''' one attachment to disk and copy it into the ArquivoTemporario table through GravaImagem.
''' GravaArquivoEmAnexo later writes that stored copy back out to a file.
''' </summary>
Public Class cRecebeEmail

    'Determinação do Ícone que irá na Bandeja para cada notificação!
    Dim WithEvents taskbarNotifier1 As TaskBarNotifier
    Dim WithEvents taskbarNotifier3 As TaskBarNotifier
    Dim WithEvents taskbarNotifier2 As TaskBarNotifier

    'Variáveis privadas da Classe
    Private lNumMensagens As Integer = 0
    ''' <summary>
    ''' The socket, its stream and the reader and writer over that stream are created by
    ''' ConectaUsuario and set to Nothing by FinalizaEmail; every POP3 command in the class goes
    ''' through lSW and every reply through lSR.
    ''' </summary>
    Private lClienteTCP As TcpClient
    Private lNS As NetworkStream
    Private lSR As System.IO.StreamReader
    Private lSW As System.IO.StreamWriter
    ''' <summary>
    ''' Filled from the INI file by LeConfiguracaoDeEmail and passed to ConectaUsuario; lNomeConta
    ''' is also tested in the message filter of VerificaEmailNovo.
    ''' </summary>
    Private lNomeServidorPOP As String
    Private lNomeConta As String
    Private lSenha As String
    ''' <summary>
    ''' Holds the audit text that GravaEmail builds and hands to GravaAuditoria.
    ''' </summary>
    Private lMensagem As String

    'Armazena as informações do e-mail recebido!
    Private EmailRecebido As New cEmailRecebido
    ''' <summary>
    ''' Written by LeMensagemEmail for the current message, then read by the filter in
    ''' VerificaEmailNovo and shown by ChamaMensagem.
    ''' </summary>
    Private lEmailTitulo As String
    Private lEmailMensagem As String
    Private lRemetente As String

    '---------------------------------------------------------------------------------------
    ' Procedure : GravaArquivoEmAnexo
    ' Date      : 27/10/2006
    ' Purpose   : Grava no disco o arquivo em anexo armazenado no banco de dados!
    '---------------------------------------------------------------------------------------
    '
    Public Function GravaArquivoEmAnexo(ByVal pIdentificador As String, ByVal pNomeArquivo As String) As Boolean

        Dim lConnectionString As String
        Dim lSQL As String
        Dim lConexao As OleDb.OleDbConnection
        Dim lComando As OleDb.OleDbCommand
        Dim lLeitor As OleDb.OleDbDataReader
        Dim lImagem() As Byte
        Dim lSaida As FileStream
        Dim lArquivoSaida As String

        ' Stays False unless the file was fully written.
        GravaArquivoEmAnexo = False

        lConnectionString = connSGP.ConnectionString
        ' Identificador is the server's UIDL code that GravaEmail passes to GravaImagem, so an
        ' attachment is found by the code of the message it came with.
        lSQL = "SELECT Identificador, Imagem, Tamanho, [Nome do Arquivo] FROM ArquivoTemporario " & _
        "WHERE Identificador = ?"

        Try
            lConexao = New OleDb.OleDbConnection(lConnectionString)
            lComando = New OleDb.OleDbCommand(lSQL, lConexao)
            ' OleDb binds "?" placeholders by position, so the parameter name is only a label.
            lComando.Parameters.Add("@Identificador", OleDbType.VarChar, 70).Value = pIdentificador
            lConexao.Open()
            lLeitor = lComando.ExecuteReader()

            ' When no row matches, lImagem stays empty and the column read below throws, so the
            ' Catch shows its message and the function returns False.
            If lLeitor.Read() Then
                lImagem = lLeitor("Imagem")
            End If

            ' GravaImagem stores the path as "c:\" plus the file name, so a stored "c:\dados.zip"
            ' becomes "C:\Bradeza.Net\dados.zip"; Replace is case-sensitive and only matches the
            ' lowercase drive letter.
            lArquivoSaida = lLeitor("Nome do Arquivo").Replace("c:", "C:\Bradeza.Net")
            ' OpenOrCreate does not truncate an existing file, so a shorter attachment would keep
            ' the old file's trailing bytes if the file were not deleted first.
            If gArqTxt.FileExists(lArquivoSaida) Then
                gArqTxt.DeleteFile((lArquivoSaida), True)
            End If

            lSaida = New FileStream(lArquivoSaida, FileMode.OpenOrCreate, FileAccess.Write)
            lSaida.Write(lImagem, 0, lImagem.Length)
            lSaida.Close()

            GravaArquivoEmAnexo = True
        Catch ex As Exception
            MessageBox.Show("Não foi possível gravar o arquivo em anexo no disco!", "Erro de Gravação.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Cleanup runs after both the success and the error path, because the Try has no Finally.
        If lLeitor IsNot Nothing Then lLeitor.Close()
        If lConexao IsNot Nothing Then lConexao.Close()

    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : VerificaEmailNovo
    ' Date      : 27/10/2006
    ' Purpose   : Verifica se existem  e-mails não Lidos!
    '---------------------------------------------------------------------------------------
    '
    Public Function VerificaEmailNovo(ByVal pGravaEmail As Boolean, ByVal pMostraMensagem As Boolean) As Boolean

        Dim lNumEmail As Short
        Dim lNotificacaoExibida As Boolean = False

        ' Returns True only when the configuration was read, the logon succeeded and the mailbox
        ' had at least one message.
        VerificaEmailNovo = False
        'Se conseguir ler as configurações e se conseguir conectar no Servidor pode pegar as mensagens...
        If Me.LeConfiguracaoDeEmail() Then
            If Me.ConectaUsuario(Me.lNomeServidorPOP, Me.lNomeConta, Me.lSenha) Then
                Me.lNumMensagens = Me.QuantidadeEmail()
                If Me.lNumMensagens > 0 Then
                    ' POP3 numbers messages from 1 up to the count returned by STAT.
                    For lNumEmail = 1 To Me.lNumMensagens
                        ' Only the headers are fetched here, through TOP, to fill lEmailTitulo and
                        ' lRemetente for the filter.
                        Me.LeMensagemEmail(lNumEmail)
                        'Considere apenas e-mail que sejam referentes a Meta/Price/Atualização do SGP!
                        If Me.lEmailTitulo Like "*O.S.*" Or (Me.lEmailTitulo = "Envio de Dados do SGP (Sistema Gerenciador de Posto)") Or (Me.lNomeConta = "acessoremoto@empresa.example") Then
                            If pMostraMensagem Then
                                ' The notification appears at most once per check, using the
                                ' headers of the first qualifying message.
                                If lNotificacaoExibida = False Then
                                    Me.ChamaMensagem()
                                    lNotificacaoExibida = True
                                End If
                            End If

                            If pGravaEmail Then
                                ' GravaEmail may send DELE, but POP3 only removes marked messages
                                ' at QUIT, so the numbers used by later iterations still point to
                                ' the same messages.
                                Me.GravaEmail(lNumEmail)
                            End If
                        End If
                    Next
                Else
                    ' An empty mailbox still gets QUIT, and the jump skips the True result.
                    Me.FinalizaEmail()
                    GoTo NoEmails
                End If
                Me.FinalizaEmail()
                VerificaEmailNovo = True
            End If
        End If
NoEmails:
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : GravaImagem
    ' Date      : 22/11/2006
    ' Purpose   : Rotina que grava em um banco de dados um arquivo binário.
    '---------------------------------------------------------------------------------------
    '
    Private Function GravaImagem(ByVal pIdentificador As String, ByVal pArquivo As String)

        Dim lFile As FileStream
        Dim lReader As StreamReader
        Dim lConnectionString As String
        Dim lSqlCommand As String
        Dim lConnect As OleDb.OleDbConnection
        Dim lCommand As OleDb.OleDbCommand
        Dim lImagem() As Byte

        ' Len returns the character count, which converts to True when nonzero; for an empty path
        ' the function returns Nothing, which the caller's CBool treats as False.
        If Len(pArquivo) Then
            lFile = New FileStream(pArquivo, FileMode.Open, FileAccess.Read, FileShare.Read)
            lReader = New StreamReader(lFile)
        Else
            MsgBox("Informe um nome para a imagem que deseja incluir na tabela.", vbCritical, "Erro")
            Exit Function
        End If

        lConnectionString = connSGP.ConnectionString
        ' The row written here is the one GravaArquivoEmAnexo reads back by Identificador.
        lSqlCommand = "INSERT INTO ArquivoTemporario ( Identificador, Imagem, Tamanho, [Nome do Arquivo] ) " & _
                  "VALUES (?,?,?,?)"

        lConnect = New OleDb.OleDbConnection(lConnectionString)
        lCommand = New OleDb.OleDbCommand(lSqlCommand, lConnect)

        Try
            ' ReDim takes the upper bound, so Length - 1 gives exactly Length bytes; a 1000-byte
            ' file gives indexes 0 to 999.
            ReDim lImagem(lFile.Length - 1)
            lFile.Read(lImagem, 0, lFile.Length)


            ' Parameters are added in the same order as the four placeholders, because OleDb binds
            ' by position.
            lCommand.Parameters.Add("@Identificador", OleDbType.VarChar, 70).Value = pIdentificador
            lCommand.Parameters.Add("@Imagem", OleDbType.Binary, lFile.Length).Value = lImagem
            ' The size is stored as text because the parameter is declared VarChar.
            lCommand.Parameters.Add("@Tamanho", OleDbType.VarChar, 50).Value = lFile.Length
            ' The full path is stored, and GravaArquivoEmAnexo later maps its "c:" prefix to
            ' another folder.
            lCommand.Parameters.Add("@Nome", OleDbType.VarChar, 50).Value = pArquivo
            lConnect.Open()
            lCommand.ExecuteNonQuery()
            lConnect.Close()
            ' With no declared return type the result is an Object; it is True only when the
            ' insert completed.
            GravaImagem = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Both the file and the connection are closed on either path; closing the
            ' already-closed connection again is allowed.
            lFile.Close()
            lConnect.Close()
        End Try

    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : LeConfiguracaoDeEmail
    ' Date      : 27/10/2006
    ' Purpose   : Irá ler as configurações do arquivo INI
    '---------------------------------------------------------------------------------------
    '
    Private Function LeConfiguracaoDeEmail() As Boolean

        ' Returns True whenever the three reads raise no error, whatever values they return.
        LeConfiguracaoDeEmail = False

        Try

            'Lê as informações na seção EMAIL POP!
            Me.lNomeServidorPOP = ReadINI("EMAIL POP", "Nome do Servidor POP", gNomeArquivoINI)
            Me.lNomeConta = ReadINI("EMAIL POP", "Nome da Conta POP", gNomeArquivoINI)
            Me.lSenha = ReadINI("EMAIL POP", "Senha", gNomeArquivoINI)

            LeConfiguracaoDeEmail = True

        Catch
            ' A bare Catch still fills the VB Err object, whose Description is shown.
            MessageBox.Show(Err.Description, "Erro ao acessar arquivo " & gNomeArquivoINI, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : ConectaUsuario
    ' Date      : 27/10/2006
    ' Purpose   : Tenta conectar o usário aplicando login e senha.
    '---------------------------------------------------------------------------------------
    '
    Private Function ConectaUsuario(ByVal pNomeServidorPOP As String, _
                ByVal pNomeContaPOP As String, _
                ByVal pSenha As String) As Boolean

        ' On any failure the function returns False, and the caller then skips the whole session.
        ConectaUsuario = False

        ' faz a conexão 
        Try
            ' tenta conectar na porta POP 110
            Me.lClienteTCP = New TcpClient(pNomeServidorPOP, 110)
        Catch ex As Exception
            MessageBox.Show("Conexão com a internet/provedor deve estar com problemas!", "Erro na Conexão!", MessageBoxButtons.OK)
            ' Jumping to the end leaves the stream fields unset, so no command is sent on a failed
            ' connection.
            GoTo Fim
        End Try

        ' The reader and writer share one NetworkStream, so each command written is answered by
        ' the next line read.
        Me.lNS = Me.lClienteTCP.GetStream()
        Me.lSR = New IO.StreamReader(Me.lNS)
        Me.lSW = New IO.StreamWriter(Me.lNS)

        Try
        ' A POP3 server sends a greeting line on connect; "-ERR" means it refused the session.
        If Me.lSR.ReadLine().StartsWith("-ERR") Then
            Throw New Exception("Conexão inválida!")
        End If
        ' USER must come before PASS, and each reply is checked before the next command.
        ' StreamWriter buffers its output, so without Flush the server never receives the command
        ' and ReadLine blocks waiting for a reply.
        Me.lSW.WriteLine("USER " + pNomeContaPOP)
        Me.lSW.Flush()
        If Me.lSR.ReadLine().StartsWith("-ERR") Then
            Throw New Exception("Login/Senha inválido!")
        End If
        Me.lSW.WriteLine("PASS " + pSenha)
        Me.lSW.Flush()
        If Me.lSR.ReadLine().StartsWith("-ERR") Then
            Throw New Exception("Login/Senha inválido!")
        End If

        ConectaUsuario = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro na Conexão!", MessageBoxButtons.OK)
            ' Closing the client releases the socket.
            Me.lClienteTCP.Close()
        End Try
Fim:
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : GravaEmail
    ' Date      : 03/11/2006
    ' Purpose   : Irá gravar o e-mail de acordo com o número da mensagem!
    '---------------------------------------------------------------------------------------
    '
    Private Function GravaEmail(ByVal pNumEmail As Short) As Boolean

        Dim lRecebido As Boolean
        Dim lCodigoEmail As String
        Dim lSB As New StringBuilder()
        Dim lSBAnexo As New StringBuilder()
        Dim lLinha As String
        Dim lTipoArquivo As String
        Dim lNomeArquivo As String
        Dim lParteArquivo As String
        Dim lDados() As Byte
        Dim lArquivoBinário As FileStream
        Dim lArquivoTexto As StreamWriter
        Dim lAchouCorpo As Boolean = False
        Dim lEmailTitulo As String = ""

        GravaEmail = False
        lRecebido = False

        ' Inclui o e-mail no banco de dados!

        Me.lSW.WriteLine("UIDL " + pNumEmail.ToString())
        Me.lSW.Flush()
        Dim lRetorno As String
        lRetorno = Me.lSR.ReadLine()
        Dim lLinhas() As String
        lLinhas = lRetorno.Split(New Char() {" "c})
        If lLinhas(1).Length > 0 Then
            'Passa o Código do Email que está na posição 2 da String!
            lCodigoEmail = lLinhas(2)
        End If

        ' A code already stored means the message was saved before; it is neither fetched again
        ' nor deleted, and still counts as received.
        If Me.EmailRecebido.LocalizarCodigo(lCodigoEmail) Then
            lRecebido = True
        Else
            ' RETR returns the whole message line by line, ended by a line holding only a dot.
            Me.lSW.WriteLine("RETR " + pNumEmail.ToString())
            Me.lSW.Flush()
            lLinha = Me.lSR.ReadLine()

            While lLinha <> "."
                'A line of the text beginning with a dot comes with another one, which is not the text's.
                If Strings.Left(lLinha, 2) = ".." Then lLinha = Strings.Mid(lLinha, 2)

                ' Headers are parsed only until the first blank line; every later line is body
                ' text kept with a CRLF.
                If lAchouCorpo Then
                    lSB.Append(lLinha)
                    lSB.Append(vbCrLf)
                Else
                    If lLinha.StartsWith("From") Then
                        'Se não localizar, monta as informações para ser incluido um novo registro!
                        lLinhas = lLinha.Split(New Char() {""""c})

                        If lLinhas.Length > 1 Then
                            lLinhas(2) = lLinhas(2).Replace("<", "")
                            lLinhas(2) = lLinhas(2).Replace(">", "")
                            Me.EmailRecebido.Remetente = Trim(lLinhas(1))
                            Me.EmailRecebido.EmailRemetente = Trim(lLinhas(2))
                        Else
                            ' With no quotes, the address follows "<"; when there is no "<"
                            ' either, Mid from position 6 drops the five characters of "From:".
                            lLinhas = lLinha.Split(New Char() {"<"c})
                            If lLinhas.Length < 2 Then lLinhas = New String() {"", Strings.Mid(lLinha, 6)}
                            lLinhas(1) = lLinhas(1).Replace(">", "")
                            Me.EmailRecebido.Remetente = "NAO IDENTIFICADO"
                            Me.EmailRecebido.EmailRemetente = Trim(lLinhas(1))
                        End If
                    ElseIf lLinha.StartsWith("To") Then
                        'Se não localizar, monta as informações para ser incluido um novo registro!
                        lLinhas = lLinha.Split(New Char() {""""c})
                        If lLinhas.Length > 1 Then
                            'Entre aspas", substitui colchetes
                            lLinhas(2) = lLinhas(2).Replace("<", "")
                            lLinhas(2) = lLinhas(2).Replace(">", "")
                            Me.EmailRecebido.Destinatario = Trim(lLinhas(1))
                            Me.EmailRecebido.EmailDestinatario = Trim(lLinhas(2))
                        Else
                            ' Without quotes, the second space-separated token is used as both the
                            ' recipient's name and address.
                            lLinhas = lLinhas(0).Split(New Char() {" "c})
                            lLinhas(1) = lLinhas(1).Replace("<", "")
                            lLinhas(1) = lLinhas(1).Replace(">", "")
                            Me.EmailRecebido.Destinatario = Trim(lLinhas(1))
                            Me.EmailRecebido.EmailDestinatario = Trim(lLinhas(1))
                        End If
                    ElseIf lLinha.StartsWith("Subject") Then
                        'E-mail do Assunto
                        lEmailTitulo = Strings.Mid(lLinha, 10, Len(lLinha) - 9)
                        Me.EmailRecebido.Assunto = lEmailTitulo
                    ElseIf lLinha.StartsWith("Received") Then
                        'E-mail da Resposta, tem que se adequar e trazer apenas o IP da máquina que enviou!
                        lLinhas = lLinha.Split(New Char() {";"c})

                        If lLinhas.Length > 1 Then
                            lLinha = Trim(lLinhas(1))
                            If lLinha <> "" Then
                                Me.EmailRecebido.RecebidoEm = CDate(Strings.Mid(lLinha, 1, Len(lLinha) - 6))
                            End If
                        Else
                            'Verifica se tem o ")" e colchetes, nas versões de GoDaddy, pode conter um "[" ou ")"
                            lLinhas = lLinha.Split(New Char() {")"c})

                            If lLinhas.Length < 2 Then
                                'Linha sem ")", não traz o IP do remetente
                            ElseIf lLinhas(1).Length > 0 Then
                                'Retira a última parte da String
                                lLinha = Strings.Mid(Strings.Trim(lLinhas(1)), 2, Len(Strings.Trim(lLinhas(1))) - 1)
                                ' A dotted IPv4 address has at most 15 characters, so longer text
                                ' is split at "@" and the third piece, or the last one if there
                                ' are fewer, is used.
                                If Len(lLinha) > 15 Then
                                    lLinhas = lLinha.Split(New Char() {"@"c})
                                    Me.EmailRecebido.IPRemetente = lLinhas(Math.Min(2, lLinhas.Length - 1))
                                Else
                                    Me.EmailRecebido.IPRemetente = lLinha
                                End If

                            Else
                                ' When nothing follows ")", the IP is taken from between square
                                ' brackets, or else from between parentheses.
                                lLinhas = lLinha.Split(New Char() {"["c})

                                If lLinhas.Length > 1 Then
                                    lLinhas = lLinhas(1).Split(New Char() {"]"c})
                                Else
                                    lLinhas = lLinha.Split(New Char() {"("c})
                                    lLinhas = lLinhas(1).Split(New Char() {")"c})
                                End If
                                Me.EmailRecebido.IPRemetente = lLinhas(0)
                            End If
                        End If
                        'Responsável pelo Email!
                    ElseIf lLinha.StartsWith("X-Originating-IP") Then
                        Me.EmailRecebido.IPRemetente = Strings.Mid(lLinha, 20, (Len(lLinha) - 20))
                    ElseIf lLinha.StartsWith("Date") Then
                        ' Any "(...)" comment is dropped, Mid from 6 skips "Date:", and the last
                        ' six characters (the zone offset) are cut before CDate.
                        lLinhas = lLinha.Split(New Char() {"("c})
                        lLinha = Strings.Trim(Strings.Mid(lLinhas(0), 6, Len(lLinhas(0)) - 5))
                        Me.EmailRecebido.PostadoEm = CDate(Strings.Mid(lLinha, 1, Len(lLinha) - 6))
                    ElseIf lLinha = "" Then 'Pega o CORPO do e-mail!
                        If (lAchouCorpo = False) Then
                            lAchouCorpo = True
                        End If
                    End If
                End If

                ' Attachment extraction runs only for the data-sending subject, as a state machine
                ' in lParteArquivo: empty until the first boundary, 1 skips that part's headers, 2
                ' collects the text part into lSBAnexo, 3 reads the attachment headers, 4 waits
                ' for the blank line, 5 decodes data, 6 ends.
                If lEmailTitulo = "Envio de Dados do SGP (Sistema Gerenciador de Posto)" Then

                    ' lParteArquivo starts as Nothing, which VB compares equal to "".
                    If lParteArquivo = "" Then
                        If lLinha.StartsWith("------=_NextPart_") Then
                            lParteArquivo = "1"
                        End If

                    ElseIf lParteArquivo = "1" Then

                        If lLinha = "" Then
                            lParteArquivo = "2"
                        End If

                    ElseIf lParteArquivo = "2" Then

                        'Força o Início dos dados da Imagem
                        If lLinha.StartsWith("------=_NextPart_") Then
                            ' The second boundary starts the attachment part, and the separate If
                            ' below handles this same line.
                            lParteArquivo = "3"
                        Else
                            lSBAnexo.Append(lLinha)
                            lSBAnexo.Append(vbCrLf)

                        End If
                    End If

                    ' A separate If, not ElseIf, so the line that switched to state 3 is checked
                    ' too.
                    If lParteArquivo = "3" Then

                        If lLinha.StartsWith("Content-Transfer-Encoding: base64") Then
                            lTipoArquivo = "binario"

                        ElseIf lLinha.StartsWith("Content-Transfer-Encoding: 7bit") Then

                            lTipoArquivo = "texto"

                        ElseIf lLinha.StartsWith(vbTab + "filename=") Then

                            lLinhas = lLinha.Split(New Char() {""""c})

                            ' GetFileName keeps only the name, so any folder in the sent name is
                            ' ignored and the file always lands in the root of C.
                            lNomeArquivo = Path.GetFileName(lLinhas(1))

                            lParteArquivo = "4"

                            lArquivoBinário = New FileStream("c:\" & lNomeArquivo, FileMode.Create, FileAccess.Write)

                            If (lTipoArquivo = "texto") Then
                                ' For 7bit parts a StreamWriter wraps the same FileStream, so text
                                ' lines and raw bytes go to one file.
                                lArquivoTexto = New StreamWriter(lArquivoBinário)
                                lArquivoTexto.Flush()
                            End If
                        End If

                    ElseIf lParteArquivo = "4" Then
                        ' The blank line after the part headers starts the data lines.
                        If lLinha = "" Then
                            lParteArquivo = "5"
                        End If

                    ElseIf lParteArquivo = "5" Then

                        If lLinha = "" Then
                            lParteArquivo = "6"

                        Else

                            Select Case lTipoArquivo

                                Case "binario"

                                    ' Each base64 line is decoded on its own, which relies on
                                    ' every line holding a whole number of 4-character groups.
                                    lDados = Convert.FromBase64String(lLinha)
                                    lArquivoBinário.Write(lDados, 0, lDados.Length)

                                Case "texto"

                                    lArquivoTexto.WriteLine(lLinha)

                            End Select

                        End If
                    End If
                End If

                ' pega o conteúdo da mensagem e armazena na variável lMensagem
                lLinha = Me.lSR.ReadLine()

            End While

            ' The file exists only once state 4 was reached, so it is closed only for states 4 to
            ' 6.
            If lParteArquivo = "4" OrElse lParteArquivo = "5" OrElse lParteArquivo = "6" Then
                If (lTipoArquivo = "texto") Then
                    lArquivoTexto.Flush()
                    lArquivoTexto.Close()
                End If
                lArquivoBinário.Close()
            End If

            Me.EmailRecebido.Identificador = lCodigoEmail
            Me.EmailRecebido.EmailLido = False
            Me.EmailRecebido.EmailProcessado = False

            ' For data messages the first text part replaces the raw body as the stored message.
            If lSBAnexo.ToString.Length > 0 Then
                Me.EmailRecebido.Mensagem = lSBAnexo.ToString()
            Else
                Me.EmailRecebido.Mensagem = lSB.ToString()
            End If

            lLinha = ""
            'Localiza a informação de SERIAL E VERSÃO, nas linhas onde tem o trecho "Dados " traz o valor do SERIAL
            Dim lConta As Integer
            ' Lines are split on LF only, so each piece still ends with CR.
            lLinhas = Me.EmailRecebido.Mensagem.Split(New Char() {Chr(10)})
            If (lLinhas.Length > 1) Then
                For lConta = 0 To lLinhas.Length - 1
                    ' The first line containing "Dados " is used: after its first colon, one
                    ' character is skipped and 23 are taken for the audit text.
                    If (lLinhas(lConta).IndexOf("Dados ") <> -1) Then
                        lLinha = lLinhas(lConta)
                        lLinhas = lLinha.Split(New Char() {":"c})
                        lLinha = Strings.Mid(lLinhas(1), 2, 23)
                        Exit For
                    End If
                Next
            End If

            'Gravar Imagem e inclui o e-mail!
            If Me.EmailRecebido.Incluir() Then
                ' The message is deleted from the server only when it had no attachment or the
                ' attachment was stored; a Nothing from GravaImagem converts to False and keeps
                ' the message.
                If lNomeArquivo = "" OrElse CBool(Me.GravaImagem(lCodigoEmail, "c:\" & lNomeArquivo)) Then
                    Call Me.DeletaEmail(pNumEmail)
                End If
                ' The audit text joins the sender name and the value found after "Dados ", which
                ' is empty when no such line exists.
                lMensagem = "cRecebeEmail: Email Recebido:" & Me.EmailRecebido.Remetente & "-" & lLinha
                GravaAuditoria(1, "RecebeDadosEmail", 26, lMensagem)
                lRecebido = True
            Else
                lMensagem = "cRecebeEmail: Email Não Recebido:" & Me.EmailRecebido.Remetente & "-" & lLinha
                GravaAuditoria(1, "RecebeDadosEmail", 22, lMensagem)
                MessageBox.Show("Não foi possível incluir este email!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If

        ' True when the message was stored now or had already been stored.
        GravaEmail = lRecebido
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : DeletaEmail
    ' Date      : 03/11/2006
    ' Purpose   : Irá apagar o e-mail de acordo com o número da mensagem!
    '---------------------------------------------------------------------------------------
    '
    Private Function DeletaEmail(ByVal pNumEmail As Short) As Boolean

        DeletaEmail = False

        ' DELE only marks the message; the server removes it when FinalizaEmail sends QUIT.
        Me.lSW.WriteLine("DELE " + pNumEmail.ToString())
        Me.lSW.Flush()
        Dim lRetorno As String = Me.lSR.ReadLine()
        ' The result is True only on a "+OK" reply; GravaEmail does not use it.
        If lRetorno.StartsWith("+OK") Then
            DeletaEmail = True
        End If
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : LeMensagemEmail
    ' Date      : 27/10/2006
    ' Purpose   : Irá ler a mensagem de acordo com a numeração do e-mail
    '---------------------------------------------------------------------------------------
    '
    Private Sub LeMensagemEmail(ByVal pNumEmail As Short)
        Dim Linha As String
        Dim strArray() As String

        ' Reset first so that a message without these headers does not keep the previous message's
        ' values.
        lRemetente = "NAO IDENTIFICADO"
        lEmailTitulo = String.Empty
        lEmailMensagem = String.Empty

        ' "TOP n 0" returns the headers, the blank line and no body lines, ended by a lone dot.
        Me.lSW.WriteLine("TOP " + pNumEmail.ToString() + " 0")
        Me.lSW.Flush()

        Linha = Me.lSR.ReadLine()
        While Linha <> "."
            If Linha.StartsWith("Subject:") Then
                lEmailTitulo = Strings.Mid(Linha, 10, Len(Linha) - 9)
            ElseIf Linha.StartsWith("From") Then
                ' The name is taken only when it is quoted; otherwise lRemetente keeps "NAO
                ' IDENTIFICADO".
                strArray = Linha.Split(New Char() {""""c})
                If strArray.Length > 1 Then
                    lRemetente = Trim(strArray(1))
                End If
            End If
            Linha = Me.lSR.ReadLine()
        End While

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : QuantidadeEmail
    ' Date      : 27/10/2006
    ' Purpose   : Verifica a quantidade de e-mails a serem lidos
    '---------------------------------------------------------------------------------------
    '
    Private Function QuantidadeEmail() As Short

        QuantidadeEmail = 0
        Dim strArray() As String
        ' The STAT reply looks like "+OK 2 3456", where index 1 is the message count (2) and index
        ' 2 is the total size.
        Me.lSW.WriteLine("STAT")
        Me.lSW.Flush()
        Dim Linha As String = Me.lSR.ReadLine()
        strArray = Linha.Split(New Char() {" "c})
        If strArray(1).Length > 0 Then
            ' Convert.ToInt16 throws an OverflowException above 32767 messages.
            QuantidadeEmail = Convert.ToInt16(strArray(1))
        End If
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : FinalizaEmail
    ' Date      : 27/10/2006
    ' Purpose   : Encerra a conexão com o servidor POP
    '---------------------------------------------------------------------------------------
    '
    Private Function FinalizaEmail() As Boolean

        FinalizaEmail = False
        ' Errors during QUIT are swallowed so that the cleanup below always runs.
        Try
            Me.lSW.WriteLine("QUIT")
            Me.lSW.Flush()
            If Me.lSR.ReadLine().StartsWith("-ERR") Then
                Throw New Exception("Erro ao Desconectar!")
            End If
            FinalizaEmail = True
        Catch ex As Exception

        End Try
        ' Once the fields are cleared, any further POP3 call needs a new ConectaUsuario.
        Me.lClienteTCP.Close()
        Me.lClienteTCP = Nothing
        Me.lNS = Nothing
        Me.lSR = Nothing
        Me.lSW = Nothing

    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : ChamaMensagem
    ' Date      : 01/11/2006
    ' Purpose   : Irá chamar o sistema de notificações na bandeja!
    '---------------------------------------------------------------------------------------
    '
    Private Sub ChamaMensagem()

        Try
            ' A new notifier is built on each call, and the field keeps only the latest one.
            taskbarNotifier3 = New TaskBarNotifier()
            'Determina uma Imagem de Status, é como se fosse o Skin da mensagem!
            taskbarNotifier3.SetBackgroundBitmap(New Bitmap("C:\Bradeza.Net\Sgp\skin3.bmp"), Color.FromArgb(255, 0, 255))
            'Determina qual é o Botão de Fechamento e qual é a cor da máscara do botão!
            taskbarNotifier3.SetCloseBitmap(New Bitmap("C:\Bradeza.Net\Sgp\close.bmp"), Color.FromArgb(255, 0, 255), New Point(280, 57))
            'Determina qual  é a região do Título do Balão onde a letra será escrita!
            taskbarNotifier3.TitleRectangle = New Rectangle(150, 57, 125, 28)
            'Determina qual  é a região do Texto do Balão onde a letra será escrita!
            taskbarNotifier3.TextRectangle = New Rectangle(75, 92, 215, 55)
            'Paleta de Cores utilizada na Mensagem em outros estados!
            With taskbarNotifier3
                .NormalTitleColor = Color.Black
                .HoverTitleColor = Color.Black
                .NormalContentColor = Color.Yellow
                .HoverContentColor = Color.White
                'Flags de determina as funções do Balão!
                .CloseButtonClickEnabled = True
                .TitleClickEnabled = False
                .TextClickEnabled = False
                .DrawTextFocusRect = False
                .KeepVisibleOnMouseOver = False
                .ReShowOnMouseOver = False

                ' Title and text come from the last LeMensagemEmail call, which is the first
                ' qualifying message of this check; the three Integer.Parse calls give 300, 3000
                ' and 300.
                .Show(lRemetente, lEmailTitulo, Integer.Parse("300"), Integer.Parse("3000"), Integer.Parse("300"))
            End With
        Catch e As Exception
            ' Exceptions such as the Bitmap constructor failing on a missing image file end up
            ' here.
            MessageBox.Show("Erro:" & vbLf & e.ToString(), "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
