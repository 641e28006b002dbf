' Stands in for the mail servers the program talks to: the SMTP server it sends through
' (cEnviaEmail, port 587) and the POP3 server it fetches from (cRecebeEmail, port 110), both on
' this machine's loopback. A message sent to an address is kept, with the Received line a server
' adds, as one file in that address's folder (<mail folder>/<address>/<id>.eml); the POP3 account
' of the same name is served from that folder, and the messages it deletes leave it at QUIT. The
' stand-in keeps no accounts: any user and password are taken, as the clients send them (AUTH
' LOGIN or PLAIN; USER and PASS).
' Usage: mono correio.exe <mail folder>; it prints "pronto" once both ports listen.
Namespace Correio

    Module Servidor

        Private mPasta As String
        Private mSequencia As Integer
        ' Latin-1 maps every byte to one character, so messages pass through unchanged.
        Private ReadOnly mCodificacao As Text.Encoding = Text.Encoding.GetEncoding(28591)

        Sub Main(ByVal pArgumentos() As String)
            mPasta = IO.Path.GetFullPath(pArgumentos(0))
            Dim lSmtp As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 587)
            Dim lPop As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 110)
            ' As servers do, so that a new start takes the ports while closed sessions still linger on them.
            lSmtp.Server.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.ReuseAddress, True)
            lPop.Server.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.ReuseAddress, True)
            lSmtp.Start()
            lPop.Start()
            Console.WriteLine("pronto")
            Call New Threading.Thread(Sub() Atende(lPop, AddressOf SessaoPop)) With {.IsBackground = True}.Start()
            Atende(lSmtp, AddressOf SessaoSmtp)
        End Sub

        ''' <summary>Each connection on a thread of its own; a session that fails ends alone.</summary>
        Private Sub Atende(ByVal pPorta As Net.Sockets.TcpListener, ByVal pSessao As Action(Of Conexao))
            Do
                Dim lConexao As New Conexao(pPorta.AcceptTcpClient())
                Call New Threading.Thread(Sub()
                                              Try
                                                  pSessao(lConexao)
                                              Catch ex As Exception
                                                  Console.Error.WriteLine(ex.Message)
                                              Finally
                                                  lConexao.Fecha()
                                              End Try
                                          End Sub) With {.IsBackground = True}.Start()
            Loop
        End Sub

        Private Sub SessaoSmtp(ByVal pConexao As Conexao)
            Dim lSaudacao As String = ""
            Dim lDestinatarios As New List(Of String)
            Dim lLinha As String

            pConexao.Responde("220 localhost ESMTP")
            Do
                lLinha = pConexao.Le()
                If lLinha Is Nothing Then Exit Do
                Select Case Palavra(lLinha, 0).ToUpper
                    Case "HELO"
                        lSaudacao = Palavra(lLinha, 1)
                        pConexao.Responde("250 localhost")
                    Case "EHLO"
                        lSaudacao = Palavra(lLinha, 1)
                        pConexao.Responde("250-localhost" & vbCrLf & "250 AUTH LOGIN PLAIN")
                    Case "AUTH"
                        ' LOGIN asks for the user and then the password; PLAIN takes both in the
                        ' command or after an empty challenge.
                        If Palavra(lLinha, 1).ToUpper = "LOGIN" Then
                            pConexao.Responde("334 VXNlcm5hbWU6")
                            pConexao.Le()
                            pConexao.Responde("334 UGFzc3dvcmQ6")
                            pConexao.Le()
                        ElseIf Palavra(lLinha, 2) = "" Then
                            pConexao.Responde("334 ")
                            pConexao.Le()
                        End If
                        pConexao.Responde("235 2.7.0 Authentication successful")
                    Case "MAIL"
                        lDestinatarios.Clear()
                        pConexao.Responde("250 2.1.0 Ok")
                    Case "RCPT"
                        lDestinatarios.Add(Text.RegularExpressions.Regex.Match(lLinha, "<([^>]*)>").Groups(1).Value)
                        pConexao.Responde("250 2.1.5 Ok")
                    Case "DATA"
                        If lDestinatarios.Count = 0 Then
                            pConexao.Responde("503 5.5.1 No valid recipients")
                        Else
                            pConexao.Responde("354 End data with <CR><LF>.<CR><LF>")
                            Dim lMensagem As New Text.StringBuilder("Received: from " & lSaudacao & " (localhost [" & pConexao.Endereco & "]) by localhost with ESMTPA; " &
                                                                    Now.ToString("d MMM yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & " " & Now.ToString("zzz").Replace(":", "") & vbCrLf)
                            Do
                                lLinha = pConexao.Le()
                                If lLinha Is Nothing OrElse lLinha = "." Then Exit Do
                                If lLinha.StartsWith(".") Then lLinha = lLinha.Substring(1)
                                lMensagem.Append(lLinha).Append(vbCrLf)
                            Loop
                            For Each lDestinatario As String In lDestinatarios
                                Guarda(lDestinatario, lMensagem.ToString)
                            Next
                            lDestinatarios.Clear()
                            pConexao.Responde("250 2.0.0 Ok: queued")
                        End If
                    Case "RSET"
                        lDestinatarios.Clear()
                        pConexao.Responde("250 2.0.0 Ok")
                    Case "NOOP"
                        pConexao.Responde("250 2.0.0 Ok")
                    Case "QUIT"
                        pConexao.Responde("221 2.0.0 Bye")
                        Exit Do
                    Case Else
                        pConexao.Responde("502 5.5.2 Error: command not recognized")
                End Select
            Loop
        End Sub

        Private Sub SessaoPop(ByVal pConexao As Conexao)
            Dim lConta As String = ""
            Dim lMensagens As List(Of String) = Nothing
            Dim lApagadas As New HashSet(Of Integer)
            Dim lLinha, lComando As String
            Dim lNumero As Integer

            pConexao.Responde("+OK POP3 pronto")
            Do
                lLinha = pConexao.Le()
                If lLinha Is Nothing Then Exit Do
                lComando = Palavra(lLinha, 0).ToUpper
                If lMensagens Is Nothing Then
                    ' Before PASS only the login commands are taken.
                    If lComando = "USER" Then
                        lConta = Palavra(lLinha, 1)
                        pConexao.Responde("+OK")
                    ElseIf lComando = "PASS" AndAlso lConta <> "" Then
                        lMensagens = Caixa(lConta)
                        pConexao.Responde("+OK " & lMensagens.Count & " messages")
                    ElseIf lComando = "QUIT" Then
                        pConexao.Responde("+OK")
                        Exit Do
                    Else
                        pConexao.Responde("-ERR")
                    End If
                    Continue Do
                End If

                ' The message number, 0 when the command names none; RETR, TOP and DELE need one.
                lNumero = 0
                If (Palavra(lLinha, 1) <> "" AndAlso Not (Integer.TryParse(Palavra(lLinha, 1), lNumero) AndAlso lNumero >= 1 AndAlso lNumero <= lMensagens.Count AndAlso Not lApagadas.Contains(lNumero))) OrElse
                   (lNumero = 0 AndAlso (lComando = "RETR" OrElse lComando = "TOP" OrElse lComando = "DELE")) Then
                    pConexao.Responde("-ERR no such message")
                    Continue Do
                End If
                Dim lNumeros As IEnumerable(Of Integer) = Enumerable.Range(1, lMensagens.Count).Where(Function(n) Not lApagadas.Contains(n))
                Select Case lComando
                    Case "STAT"
                        pConexao.Responde("+OK " & lNumeros.Count & " " & lNumeros.Sum(Function(n) Tamanho(lMensagens(n - 1))))
                    Case "LIST", "UIDL"
                        Dim lItem As Func(Of Integer, String) = Function(n) n & " " & If(lComando = "LIST", CStr(Tamanho(lMensagens(n - 1))), IO.Path.GetFileNameWithoutExtension(lMensagens(n - 1)))
                        If lNumero > 0 Then
                            pConexao.Responde("+OK " & lItem(lNumero))
                        Else
                            pConexao.Responde("+OK" & vbCrLf & String.Concat(lNumeros.Select(Function(n) lItem(n) & vbCrLf)) & ".")
                        End If
                    Case "RETR", "TOP"
                        Dim lLinhas() As String = IO.File.ReadAllLines(lMensagens(lNumero - 1), mCodificacao)
                        Dim lQuantas As Integer = lLinhas.Length
                        If lComando = "TOP" Then
                            ' The header, the blank line after it and the first lines of the body.
                            Dim lCorpo As Integer = Array.IndexOf(lLinhas, "")
                            If lCorpo >= 0 Then lQuantas = lCorpo + 1 + CInt(Val(Palavra(lLinha, 2)))
                        End If
                        ' Lines beginning with a dot get another one (byte-stuffing).
                        pConexao.Responde("+OK" & vbCrLf & String.Concat(lLinhas.Take(lQuantas).Select(Function(l) If(l.StartsWith("."), ".", "") & l & vbCrLf)) & ".")
                    Case "DELE"
                        lApagadas.Add(lNumero)
                        pConexao.Responde("+OK")
                    Case "RSET"
                        lApagadas.Clear()
                        pConexao.Responde("+OK")
                    Case "NOOP"
                        pConexao.Responde("+OK")
                    Case "QUIT"
                        For Each lApagada As Integer In lApagadas
                            IO.File.Delete(lMensagens(lApagada - 1))
                        Next
                        pConexao.Responde("+OK")
                        Exit Do
                    Case Else
                        pConexao.Responde("-ERR")
                End Select
            Loop
        End Sub

        ''' <summary>The word at pPosicao of a command line, "" when there is none.</summary>
        Private Function Palavra(ByVal pLinha As String, ByVal pPosicao As Integer) As String
            Dim lPalavras() As String = pLinha.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If pPosicao < lPalavras.Length Then Return lPalavras(pPosicao)
            Return ""
        End Function

        ''' <summary>An address's folder: the address in lower case.</summary>
        Private Function PastaConta(ByVal pEndereco As String) As String
            Return IO.Path.Combine(mPasta, IO.Path.GetFileName(pEndereco.ToLowerInvariant))
        End Function

        ''' <summary>Writes the message under a passing name first, so a POP3 session never lists
        ''' it half written.</summary>
        Private Sub Guarda(ByVal pEndereco As String, ByVal pMensagem As String)
            Dim lArquivo As String = IO.Path.Combine(PastaConta(pEndereco), Now.ToString("yyyyMMddHHmmssfff") & "-" & Threading.Interlocked.Increment(mSequencia))
            IO.Directory.CreateDirectory(PastaConta(pEndereco))
            IO.File.WriteAllText(lArquivo & ".tmp", pMensagem, mCodificacao)
            IO.File.Move(lArquivo & ".tmp", lArquivo & ".eml")
        End Sub

        ''' <summary>The account's messages, oldest first.</summary>
        Private Function Caixa(ByVal pConta As String) As List(Of String)
            If Not IO.Directory.Exists(PastaConta(pConta)) Then Return New List(Of String)
            Return IO.Directory.GetFiles(PastaConta(pConta), "*.eml").OrderBy(Function(a) a, StringComparer.Ordinal).ToList
        End Function

        Private Function Tamanho(ByVal pArquivo As String) As Long
            Return New IO.FileInfo(pArquivo).Length
        End Function

        ''' <summary>A client's connection, read and written by lines.</summary>
        Private Class Conexao
            Private ReadOnly mCliente As Net.Sockets.TcpClient
            Private ReadOnly mLeitor As IO.StreamReader
            Private ReadOnly mEscritor As IO.StreamWriter

            Sub New(ByVal pCliente As Net.Sockets.TcpClient)
                mCliente = pCliente
                mLeitor = New IO.StreamReader(pCliente.GetStream, mCodificacao)
                mEscritor = New IO.StreamWriter(pCliente.GetStream, mCodificacao)
            End Sub

            ReadOnly Property Endereco As String
                Get
                    Return CType(mCliente.Client.RemoteEndPoint, Net.IPEndPoint).Address.ToString
                End Get
            End Property

            ''' <summary>The next line, Nothing once the client has closed.</summary>
            Function Le() As String
                Return mLeitor.ReadLine()
            End Function

            ''' <summary>One reply, sent at once: the clients read each reply with one read.</summary>
            Sub Responde(ByVal pTexto As String)
                mEscritor.Write(pTexto & vbCrLf)
                mEscritor.Flush()
            End Sub

            Sub Fecha()
                mCliente.Close()
            End Sub
        End Class

    End Module

End Namespace
