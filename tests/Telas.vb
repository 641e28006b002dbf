''' <summary>
''' Drives the program's screens in tests as a person would: opens a screen (its Load runs),
''' types into its controls, clicks its buttons. Message boxes and other modal windows the screen
''' opens are answered by a timer on the screen's thread (message boxes with Resposta, other
''' windows by Dialogo or closed with Cancel), and their texts are kept in Mensagens.
''' </summary>
Public Module Telas

    Public Resposta As DialogResult = DialogResult.Yes
    Public Dialogo As Func(Of Form, DialogResult)
    Public ReadOnly Mensagens As New List(Of String)
    Private mRelogio As Timer

    ''' <summary>From now on, modal windows on this thread are answered.</summary>
    Public Sub Atende()
        Ambiente.Prepara()
        If mRelogio Is Nothing Then
            mRelogio = New Timer With {.Interval = 50}
            AddHandler mRelogio.Tick, AddressOf Responde
            mRelogio.Start()
        End If
        Mensagens.Clear()
        Resposta = DialogResult.Yes
        Dialogo = Nothing
    End Sub

    ''' <summary>Opens a screen as the start leaves the program for one: Sgp.ini read (ChamaDrive),
    ''' SQL Server, the connection string and connections, company pEmpresa, user pUsuario of the
    ''' highest access level, the request file pSgpIni.</summary>
    Public Function Inicia(Of T As Form)(ByVal pEmpresa As Short, Optional ByVal pUsuario As Short = 1, Optional ByVal pSgpIni As String = "c:\Bradeza.Net\sgp.ini") As T
        Ambiente.Prepara()
        ChamaDrive()
        bdSqlServer = True
        gConnectionString = "PROVIDER=SQLOLEDB.1;DATA SOURCE=localhost;INITIAL CATALOG=sgp_data;USER ID=sa;PASSWORD=;"
        connSGP = New OleDb.OleDbConnection(gConnectionString)
        Conectar = New CadastroDLL.CConexao
        gEmpresa = pEmpresa
        gNomeEmpresa = "POSTO"
        gUsuario = pUsuario
        gNomeUsuario = "TESTE"
        gNivelAcesso = 1
        gSgpIni = pSgpIni
        Return Abre(Of T)()
    End Function

    Public Function Abre(Of T As Form)() As T
        Atende()
        Dim lTela As T = Activator.CreateInstance(Of T)()
        lTela.Show()
        Application.DoEvents()
        Return lTela
    End Function

    ''' <summary>Waits until the window manager has activated the screen (its Activated has run).</summary>
    Public Function Ativa(Of T As Form)(ByVal pTela As T) As T
        Dim lLimite As Date = Now.AddSeconds(5)
        Do Until Form.ActiveForm Is pTela OrElse Now > lLimite
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Application.DoEvents()
        Return pTela
    End Function

    ''' <summary>Moves the focus to the control, as a click or Tab does (the one left gets its Leave).</summary>
    Public Sub Foca(ByVal pTela As Form, ByVal pNome As String)
        Controle(pTela, pNome).Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>A double click on the control, as the window system delivers it.</summary>
    Public Sub CliqueDuplo(ByVal pControle As Control)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pControle, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>A key pressed in the control that has the focus, as the message loop hands it over
    ''' (PreProcessMessage, then the control's WndProc).</summary>
    Public Sub Tecla(ByVal pTela As Form, ByVal pTecla As Keys)
        Dim lControle As Control = If(pTela.ActiveControl, pTela)
        Dim lMensagem As Message = Message.Create(lControle.Handle, &H100, New IntPtr(pTecla), IntPtr.Zero)
        If Not lControle.PreProcessMessage(lMensagem) Then
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lControle, New Object() {lMensagem})
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>A click of the mouse in cell (pLinha, pColuna) of the grid, as the window system
    ''' delivers it: to the topmost control shown at that point (the grid or one it holds).</summary>
    Public Sub Clique(ByVal pGrade As DataGrid, ByVal pLinha As Integer, ByVal pColuna As Integer)
        Dim lCelula As Rectangle = pGrade.GetCellBounds(pLinha, pColuna)
        Dim lPonto As New Point(lCelula.X + lCelula.Width \ 2, lCelula.Y + lCelula.Height \ 2)
        Dim lControle As Control = If(pGrade.GetChildAtPoint(lPonto), pGrade)
        lPonto = lControle.PointToClient(pGrade.PointToScreen(lPonto))
        For Each lMensagem As Integer In {&H201, &H202}
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lControle, New Object() {Message.Create(lControle.Handle, lMensagem, New IntPtr(If(lMensagem = &H201, 1, 0)), New IntPtr(lPonto.Y << 16 Or lPonto.X))})
        Next
        Application.DoEvents()
    End Sub

    Private Sub Responde(ByVal sender As Object, ByVal e As EventArgs)
        For Each lJanela As Form In Application.OpenForms
            If lJanela.Modal AndAlso lJanela.Visible Then
                Dim lTexto As Reflection.FieldInfo = lJanela.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If lTexto IsNot Nothing Then
                    Mensagens.Add(lJanela.Text & ": " & CStr(lTexto.GetValue(lJanela)))
                    lJanela.DialogResult = Resposta
                Else
                    Mensagens.Add(lJanela.Name)
                    lJanela.DialogResult = If(Dialogo Is Nothing, DialogResult.Cancel, Dialogo(lJanela))
                End If
                Exit For
            End If
        Next
    End Sub

    Public Function Controle(ByVal pTela As Form, ByVal pNome As String) As Control
        Return pTela.Controls.Find(pNome, True)(0)
    End Function

    Public Sub Digita(ByVal pTela As Form, ByVal pNome As String, ByVal pTexto As String)
        Controle(pTela, pNome).Text = pTexto
        Application.DoEvents()
    End Sub

    Public Sub Clica(ByVal pTela As Form, ByVal pBotao As String)
        CType(Controle(pTela, pBotao), Button).PerformClick()
        Application.DoEvents()
    End Sub

End Module
