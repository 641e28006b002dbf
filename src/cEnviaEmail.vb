Imports System.Windows.Forms
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class cEnviaEmail

    Dim lServidorPOP3 As String
    Dim lSenhaPOP3 As String
    Dim lRemetente As String
    Dim lDestinatario As String
    Dim lAssunto As String
    Dim lMensagem As String
    Dim strResponse As String
    Dim myThread As Thread
    Dim myTcpClient As TcpClient
    Dim myNetworkStream As NetworkStream
    Dim lStringRetorno As String = ""

    Public Function Envia(ByVal pServidorPOP3 As String,
                          ByVal pSenhaPOP3 As String,
                          ByVal pRemetente As String,
                          ByVal pDestinatario As String,
                          ByVal pAssunto As String,
                          ByVal pMensagem As String) As String

        Try

            lServidorPOP3 = pServidorPOP3
            lSenhaPOP3 = pSenhaPOP3
            lRemetente = pRemetente
            lDestinatario = pDestinatario
            lAssunto = pAssunto
            lMensagem = pMensagem
            lStringRetorno = ""
            SMTPMailProcess()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Envia = lStringRetorno

    End Function

    Private Sub SMTPMailProcess()

        Try

            Dim strSend As String
            Dim strTemp As String

            Try
                'Connect the tcp client, 587 is the SMTP port.
                myTcpClient = New TcpClient
                myTcpClient.Connect(lServidorPOP3, 587)
                'Set the network stream.
                myNetworkStream = myTcpClient.GetStream()

                Dim NumberOfBytes As Long = myTcpClient.ReceiveBufferSize
                Dim bytesToSend(NumberOfBytes) As Byte
                Dim lidos As Integer = myNetworkStream.Read(bytesToSend, 0, NumberOfBytes)

                strResponse = Encoding.UTF8.GetString(bytesToSend, 0, lidos) & _
                              vbCrLf
                lStringRetorno = lStringRetorno & strResponse


                'Send Hello command to the SMTP server with the client domain.
                strSend = "HELO " & lRemetente
                SMTPCommandSend(strSend)

                strSend = "ehlo " & lRemetente
                SMTPCommandSend(strSend)

                'Send AUTH LOGIN command to start the authentication process.
                strSend = "AUTH LOGIN"
                SMTPCommandSend(strSend)


                'Send username encoded in Base64.
                strTemp = Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes("envio@empresa-exemplo.example"))
                strSend = strTemp
                SMTPCommandSend(strSend)

                'Send password encoded in Base64.
                strTemp = Convert.ToBase64String(System.Text.Encoding.ASCII.GetBytes(lSenhaPOP3))
                strSend = strTemp
                SMTPCommandSend(strSend, True)

                strSend = "MAIL FROM: <" & lRemetente & ">"
                SMTPCommandSend(strSend)

                strSend = "RCPT TO: <" & lDestinatario & ">"
                SMTPCommandSend(strSend)

                strSend = "DATA "
                SMTPCommandSend(strSend)

                'Lines of the text beginning with a dot get another one, so that a line "." is not the end of the data.
                strSend = "DATE: " & DateTime.Now.ToString & vbCrLf & _
                        "FROM: " & lRemetente & vbCrLf & _
                        "TO: " & lDestinatario & vbCrLf & _
                        "SUBJECT: " & lAssunto & vbCrLf & vbCrLf & _
                        (vbLf & lMensagem).Replace(vbLf & ".", vbLf & "..").Substring(1) & vbCrLf & _
                        "."
                SMTPCommandSend(strSend)

                strSend = "QUIT "
                SMTPCommandSend(strSend)

            Catch ex As Exception
                lStringRetorno = "ERRO"
            End Try

        Finally
            'Close the connection.
            myTcpClient.Close()
        End Try
    End Sub

    'this sub of code send commands to the SMTP server.
    Private Sub SMTPCommandSend(ByVal strSend As String, Optional ByVal pOculto As Boolean = False)
        Try
            Dim bytesToSend() As Byte
            If pOculto Then
                lStringRetorno = lStringRetorno & "****" & vbCrLf
            Else
                lStringRetorno = lStringRetorno & strSend & vbCrLf
            End If
            'really important to have the carriage return and the line feed,  You must have "/r/n" to signify you are ending the command (CRLF)
            bytesToSend = System.Text.ASCIIEncoding.ASCII.GetBytes(strSend & vbCrLf)
            myNetworkStream.Write(bytesToSend, 0, bytesToSend.Length)

            Dim NumberOfBytes As Long = myTcpClient.ReceiveBufferSize
            bytesToSend = New Byte(NumberOfBytes) {}
            Dim lidos As Integer = myNetworkStream.Read(bytesToSend, 0, bytesToSend.Length)

            lStringRetorno = lStringRetorno & Encoding.UTF8.GetString(bytesToSend, 0, lidos) & _
                          vbCrLf
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
