''' <summary>What Mono's Windows Forms does apart from Windows', met where the screens meet it: an empty
''' grid entered, a list bound again in its own CurrentCellChanged or while another window has the focus,
''' a message opened while the preview draws, a list that takes a letter, a list given a value of its own
''' type. Company 1919; 1931, which has no rows, for the empty grids; 2036 for the cards; 2039 for the
''' till bound from another window.</summary>
Public Class MonoTelasTests

    Private Const Empresa As Short = 1919

    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>A letter typed in the control that has the focus.</summary>
    Private Shared Sub Letra(ByVal pTela As Form, ByVal pLetra As Char)
        Dim lControle As Control = pTela.ActiveControl
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lControle, New Object() {Message.Create(lControle.Handle, &H102, New IntPtr(AscW(pLetra)), IntPtr.Zero)})
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AbastecimentosNaoAchadosTomamTab()
        MenuPersonalizado.PreparaGrades()
        ' Company 1931 has no fuelings: the search finds none and focuses its grid.
        Dim lTela As Form = Telas.Inicia(Of ConsultaAbastecimento)(1931)
        Telas.Clica(lTela, "BtnOk")
        Tecla(lTela, Keys.Tab)
        Assert.False(lTela.IsDisposed)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub AberturasVaziasTomamSetaEEnterSemLinha()
        MenuPersonalizado.PreparaGrades()
        ' Company 1931 has no openings, asked for as the till asks for one: the list empty, the focus
        ' in its grid. Right goes through the grid's keys, Return through the screen's own.
        sgp_variaveis_globais.gString = Today.ToString("dd/MM/yyyy") & "|@|-4|@|"
        sgp_variaveis_globais.gStringChamada = ""
        Dim lTela As Form = Telas.Inicia(Of ConsultaAberturaCaixa)(1931)
        Tecla(lTela, Keys.Right)
        Assert.False(lTela.IsDisposed)
        Tecla(lTela, Keys.Return)
        Assert.False(lTela.IsDisposed)
        Assert.Equal(-1, CType(Telas.Controle(lTela, "dtgDados"), DataGrid).CurrentRowIndex)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CartaoClicadoNaListaApareceNaTela()
        Ambiente.Executa("DELETE FROM CartaoAbastecimento WHERE Empresa = 2036")
        For Each lCodigo As Short In {1S, 2S}
            Ambiente.Executa("DELETE FROM Funcionario WHERE Empresa = 2036 AND Codigo = " & lCodigo)
            Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 2036, .Codigo = lCodigo, .Nome = "FRENTISTA 2036 " & lCodigo, .Situacao = "A"}.Incluir())
            Assert.True(New CadastroDLL.cCartaoAbastecimento With {.Empresa = 2036, .NumeroCartao = "203600000000000" & lCodigo, .CodigoFuncionario = lCodigo, .Periodo = lCodigo, .PosicaoRegistro = "0" & lCodigo}.Incluir())
        Next
        ' The start prepares the grids; a click on each card's row of the list (read-only, bound again by the screen).
        MenuPersonalizado.PreparaGrades()
        Dim lTela As CadastroCartaoAbastecimento = Telas.Inicia(Of CadastroCartaoAbastecimento)(2036)
        For Each lCartao As String In {"2036000000000001", "2036000000000002"}
            Dim lLista As DataView = CType(lTela.dgDados.DataSource, DataView)
            Telas.Clique(lTela.dgDados, Enumerable.Range(0, lLista.Count).First(Function(i) CStr(lLista(i)("Numero do Cartao")) = lCartao), 0)
            Assert.Equal(lCartao & " " & lCartao.Last() & " 0" & lCartao.Last(), lTela.txtNumeroCartao.Text & " " & lTela.cboPeriodo.Text & " " & lTela.txtPosicaoRegistro.Text)
            ' Edit boxes shown in the list are of its columns now, none of the columns it replaced.
            Dim lCaixas As IEnumerable(Of Control) = lTela.dgDados.TableStyles(0).GridColumnStyles.Cast(Of DataGridTextBoxColumn).Select(Function(c) CType(c.TextBox, Control))
            Assert.All(lTela.dgDados.Controls.Cast(Of Control).Where(Function(c) c.Visible AndAlso Not TypeOf c Is ScrollBar), Sub(c) Assert.Contains(c, lCaixas))
        Next
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CaixaSemLancamentosRecebeOPrimeiro()
        Ambiente.Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao) VALUES (1919, 1919, 'FRENTISTA 1919', 'A')")
        Ambiente.Executa("INSERT INTO AberturaCaixa (Empresa, [Data da Abertura], Periodo, [Tipo do Movimento], [Numero da Ilha], [Codigo do Funcionario], [Tipo de Caixa]) VALUES (1919, '2031-01-19 00:00:00', 1, 2, 1, 1919, 'NF')")
        Call New CadastroDLL.cPrograma With {.Codigo = 1919, .NomenoDisco = "zz_mono_1919", .NomeparaMenu = "Diversos 1919", .NomeInterno = "MovimentoCaixaPistaDiverso", .Tipo = "MO", .Configuravel = "N", .Observacao = ""}.Incluir()
        Call New CadastroDLL.cLancamentoPadrao With {.Empresa = Empresa, .Codigo = 1919, .Nome = "DIVERSO 1919", .CodigoPrograma = 1919}.Incluir()
        Call New CadastroDLL.cIntegracaoCaixa With {.Empresa = Empresa, .NomeIntegracao = "DIVERSO 1919", .ContaDebito = "111010001", .ContaCredito = "311011919", .HistoricoPadrao = 5}.Incluir()
        ' The start prepares the screens' grids for Mono; the till opens on the cash the menu names.
        MenuPersonalizado.PreparaGrades()
        sgp_variaveis_globais.gStringChamada = "19/01/2031|@|1|@|2|@|1|@|NF|@|"
        Dim lTela As Form = Telas.Inicia(Of MovimentoCaixaPista)(Empresa)
        ' The standard entry chosen in its list, its value typed in the entry screen.
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            If pJanela.Name = "InformaLancamentoPadrao" Then
                                CliqueDuplo(Telas.Controle(pJanela, "dgDados"))
                            Else
                                Telas.Digita(pJanela, "txtValor", "19,19")
                                Telas.Clica(pJanela, "btnOk")
                            End If
                            Return DialogResult.Cancel
                        End Function
        ' Novo clicked from the employee's box, whose leaving focuses the empty grid.
        Foca(lTela, "cboFuncionario")
        Telas.Controle(lTela, "btnNovo").Select()
        Telas.Clica(lTela, "btnNovo")
        lTela.Close()
        Dim lCaixa As New CadastroDLL.cMovimentoCaixaPista
        Assert.True(lCaixa.LocalizarPrimeiro(Empresa, #1/19/2031#), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("19,19 1919", lCaixa.Valor.ToString("0.00") & " " & lCaixa.CodigoLancamentoPadrao)
    End Sub

    <Fact>
    Public Sub CaixaLigadaComOFocoEmOutraJanelaTomaOCliqueNaLinha()
        Ambiente.Executa("INSERT INTO Funcionario (Empresa, Codigo, Nome, Situacao) VALUES (2039, 1, 'FRENTISTA 2039', 'A')")
        Ambiente.Executa("INSERT INTO AberturaCaixa (Empresa, [Data da Abertura], Periodo, [Tipo do Movimento], [Numero da Ilha], [Codigo do Funcionario], [Tipo de Caixa]) VALUES (2039, '2031-01-19 00:00:00', 1, 2, 1, 1, 'NF')")
        Ambiente.Executa("INSERT INTO LancamentoPadrao (Empresa, Codigo, Nome) VALUES (2039, 1, 'SUPRIMENTO 2039')")
        MenuPersonalizado.PreparaGrades()
        sgp_variaveis_globais.gStringChamada = "19/01/2031|@|1|@|2|@|1|@|NF|@|"
        Dim lTela As MovimentoCaixaPista = Telas.Ativa(Telas.Inicia(Of MovimentoCaixaPista)(2039))
        ' The employee's box left for Novo: the empty list entered, held by the start.
        Foca(lTela, "cboFuncionario")
        lTela.btnNovo.Select()
        ' Two entries saved and the list bound while another window has the focus, as after Novo's entry screen.
        Dim lOutra As Form = Telas.Ativa(Telas.Abre(Of Form)())
        For lNumero As Integer = 1 To 2
            Ambiente.Executa("INSERT INTO MovimentoCaixaPista (Empresa, Data, [Numero do Movimento], Valor, Periodo, [Numero da Ilha], [Tipo do Movimento], [Codigo do Lancamento Padrao], [Numero do Documento], Complemento, [Numero da Conta Debito], [Numero da Conta Credito], [Data da Digitacao], [Hora da Digitacao], [Data da Alteracao], [Hora da Alteracao]) VALUES (2039, '2031-01-19 00:00:00', " & lNumero & ", 10, 1, 1, 2, 1, '', '', '111010001', '311010001', '2031-01-19 00:00:00', '1899-12-30 08:00:00', '2031-01-19 00:00:00', '1899-12-30 08:00:00')")
        Next
        GetType(MovimentoCaixaPista).GetMethod("AtualizaDataGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lTela, Nothing)
        lOutra.Close()
        Telas.Ativa(lTela)
        Telas.Clique(lTela.dgDados, 1, 1)
        Assert.Equal(1, lTela.dgDados.CurrentRowIndex)
        Assert.Equal(2, CInt(GetType(MovimentoCaixaPista).GetField("lNumeroMovimento", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(lTela)))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ConferenciaDaAutomacaoMostraAsLinhasNaPreviaEAvisaUmaVez()
        Ambiente.Executa("INSERT INTO Combustivel (Empresa, Codigo, Nome, [Quantidade em Estoque], [Capacidade de Armazenamento], [Preco Medio], Ordem) VALUES (1919, 'G ', 'GASOLINA', 0, 15000, 5.5, 1)")
        Ambiente.Executa("INSERT INTO Bomba (Empresa, Codigo, [Tipo de Combustivel], [Numero de Serie], [Preco de Custo], [Preco de Venda], [Numero do Tanque], [Numero da Ilha], [Tipo de Preco]) VALUES (1919, 1, 'G ', 'S1', 5, 5.9, 1, 1, 'V')")
        Ambiente.Executa("INSERT INTO Movimento_Abastecimento (Empresa, Bico, Data, Hora, Periodo, [Tempo de Abastecimento], [Tipo de Combustivel], Quantidade, [Valor Unitario], [Valor Total], [Valor do Desconto], Encerrante, Acerto, [Numero do Cupom]) " &
                         "VALUES (1919, 1, '2031-01-19 00:00:00', '1900-01-01 08:30:00', 1, '00100', 'G ', 10, 5.9, 59, 0, 1010, 0, 0)")
        Dim lTela As Form = Telas.Inicia(Of EmissaoAbastecimentoAutomacaoConf)(Empresa)
        Telas.Digita(lTela, "txtDataInicial", "19/01/2031")
        Telas.Digita(lTela, "txtDataFinal", "19/01/2031")
        ' Mono's preview draws the page as it paints, and the check's message comes up meanwhile:
        ' each message answered here, the preview's first page kept once drawn.
        Dim lAvisos As New List(Of String)
        Dim lPagina As Bitmap = Nothing
        Dim lLimite As Date = Now.AddSeconds(20)
        Telas.Dialogo = Function(pJanela As Form) As DialogResult
                            Dim lAtendeu As Boolean = False
                            For Each lCaixa As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                Dim lTexto As Reflection.FieldInfo = lCaixa.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                If lTexto IsNot Nothing AndAlso lCaixa.Visible AndAlso lCaixa.DialogResult = DialogResult.None Then
                                    lAvisos.Add(CStr(lTexto.GetValue(lCaixa)))
                                    lCaixa.DialogResult = DialogResult.OK
                                    lAtendeu = True
                                End If
                            Next
                            ' The page kept once drawn, after the last message; the preview closed as its
                            ' button closes it.
                            Dim lPaginas As Printing.PreviewPageInfo() = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(CType(pJanela, PrintPreviewDialog).PrintPreviewControl), Printing.PreviewPageInfo())
                            If (lAtendeu OrElse lPaginas Is Nothing OrElse lAvisos.Count = 0) AndAlso Now < lLimite Then Return DialogResult.None
                            lPagina = New Bitmap(lPaginas(0).Image)
                            pJanela.Close()
                            Return DialogResult.Cancel
                        End Function
        Telas.Clica(lTela, "btnImprimir")
        lTela.Close()
        Assert.Equal({"Relatório está correto."}, lAvisos.Concat(Telas.Mensagens.Where(Function(m) m Like "Relat*")))
        ' The rows' table lies under the page's heading (which ends at 35 mm of 297).
        Dim lTinta As Boolean = False
        For y As Integer = CInt(lPagina.Height * 0.13) To CInt(lPagina.Height * 0.22) Step 2
            For x As Integer = 0 To lPagina.Width - 1 Step 3
                lTinta = lTinta OrElse lPagina.GetPixel(x, y).R < 128
            Next
        Next
        Assert.True(lTinta)
    End Sub

    <Fact>
    Public Sub MensagemGravaOsUsuariosEscolhidosPelaLetra()
        Assert.True(New CadastroDLL.cEmpresa With {.Codigo = Empresa, .Nome = "POSTO 1919", .EmpresaGlobal = 19}.Incluir())
        Ambiente.Executa("INSERT INTO UsuarioComunicacao ([Codigo Global], Nome, [Empresa Global]) VALUES (1919, 'WALTER 1919', 19), (1920, 'XENIA 1920', 19)", "sgp_comunica")
        ' The screen opens on the second of each list: lists of two at least.
        Ambiente.Executa("INSERT INTO TipoEnviarMensagem VALUES (1919, 'E-MAIL 1919'), (1920, 'SMS 1920')")
        Ambiente.Executa("INSERT INTO TipoMensagem VALUES (1919, 'AVISO 1919'), (1920, 'PEDIDO 1920')")
        Dim lTela As Form = Telas.Inicia(Of MovimentoEnviaMensagemEmail)(Empresa)
        ' The screen opens in the sender's list, the recipient's box brings up its own: the users
        ' chosen there by the letter they begin with.
        Letra(lTela, "W"c)
        Foca(lTela, "txtDestinatario")
        Letra(lTela, "X"c)
        Foca(lTela, "txtAssunto")
        Telas.Digita(lTela, "txtAssunto", "Assunto 1919")
        Telas.Digita(lTela, "txtMensagem", "Mensagem 1919")
        Telas.Clica(lTela, "btnOk")
        lTela.Close()
        Dim lMensagem As DataRow = Ambiente.Consulta("SELECT * FROM MovimentoMensagem WHERE Assunto = 'Assunto 1919'").Rows(0)
        Assert.Equal("1919 WALTER 1919 1920 XENIA 1920 WALTER 1919 XENIA 1920",
                     String.Join(" ", lMensagem("Codigo do Remetente"), lMensagem("Nome do Remetente"), lMensagem("Codigo do Destinatario"), lMensagem("Nome do Destinatario"),
                                 lMensagem("Email do Remetente"), lMensagem("Email do Destinatario")))
        ' Ok also queued it by e-mail: out of the way of the e-mail queue's tests.
        Ambiente.Executa("DELETE FROM EmailEnviado WHERE Empresa = 1919")
    End Sub

    <Fact>
    Public Sub ProventoTomaComEnterABaseEscolhida()
        Ambiente.Executa("DELETE FROM Tabela_Provento_Desconto WHERE Codigo IN (1919, 1920)")
        Call New CadastroDLL.cTabelaProventoDesconto With {.Codigo = 1919, .Nome = "SALARIO 1919", .Valor = 1000, .ProventoouDesconto = "P"}.Incluir()
        MenuPersonalizado.PreparaGrades()
        Dim lTela As cadastro_tabela_provento_desconto = Telas.Inicia(Of cadastro_tabela_provento_desconto)(Empresa)
        Telas.Clica(lTela, "cmd_novo")
        lTela.txt_codigo.Text = "1920"
        lTela.txt_nome.Text = "INSS 1920"
        lTela.txt_percentual.Text = "8,00"
        ' The base chosen in its list and taken with Enter, which goes on to the grid; then Ok.
        Telas.Clica(lTela, "cmd_mais")
        Foca(lTela, "cboProventoDesconto")
        lTela.cboProventoDesconto.SelectedIndex = lTela.cboProventoDesconto.FindStringExact("SALARIO 1919")
        Letra(lTela, ChrW(13))
        Foca(lTela, "cmd_ok")
        Telas.Clica(lTela, "cmd_ok")
        lTela.Close()
        Dim lProvento As New CadastroDLL.cTabelaProventoDesconto
        Assert.True(lProvento.LocalizarCodigo(1920S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("1919@", lProvento.BaseparaCalculo)
    End Sub

    ''' <summary>A key posted to the control as the window system hands it to Mono's loop (pMensagem:
    ''' &amp;H100 a key pressed, &amp;H102 a letter typed).</summary>
    Private Shared Sub Posta(ByVal pControle As Control, ByVal pMensagem As Integer, ByVal pTecla As Integer)
        Dim lTipo As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing, {GetType(IntPtr), lTipo, GetType(IntPtr), GetType(IntPtr)}, Nothing).
            Invoke(Nothing, {pControle.Handle, [Enum].ToObject(lTipo, pMensagem), New IntPtr(pTecla), IntPtr.Zero})
    End Sub

    <Fact>
    Public Sub CaixaDeMensagemTomaLetrasEResposta()
        Call New CadastroDLL.cFuncionario With {.Empresa = 3201, .Codigo = 1, .Nome = "FRENTISTA 3201"}.Incluir()
        MenuPersonalizado.PreparaGrades()
        Dim lTela As Form = Telas.Inicia(Of cadastro_funcionario)(3201)
        ' A box up takes an I, an R and a Y typed in it; still up, it is taken with Enter.
        Dim lDigitadas As New List(Of Form)
        Dim lTeclado As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler lTeclado.Tick, Sub()
                                      Dim lCaixa As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                                      If lCaixa Is Nothing Then Exit Sub
                                      If lDigitadas.Contains(lCaixa) Then Posta(lCaixa.ActiveControl, &H100, Keys.Return) : Exit Sub
                                      lDigitadas.Add(lCaixa)
                                      For Each lLetra As Char In "IRY"
                                          Posta(lCaixa.ActiveControl, &H102, AscW(lLetra))
                                      Next
                                  End Sub
        Telas.Resposta = DialogResult.None
        ' An employee's code taken again: the OK box, Y naming none of its buttons.
        Telas.Clica(lTela, "cmd_novo")
        Telas.Digita(lTela, "txt_codigo", "1")
        Telas.Digita(lTela, "txt_nome", "CAIXA 3201")
        Telas.Clica(lTela, "cmd_ok")
        Telas.Digita(lTela, "txt_codigo", "2")
        Telas.Clica(lTela, "cmd_ok")
        Dim lFuncionario As New CadastroDLL.cFuncionario
        Assert.True(lFuncionario.LocalizarCodigo(3201S, 2S), String.Join(vbLf, Telas.Mensagens))
        ' Its deletion asked: the Yes/No box answered by the Y.
        Telas.Clica(lTela, "cmd_excluir")
        lTeclado.Dispose()
        Assert.False(lFuncionario.LocalizarCodigo(3201S, 2S))
        Assert.False(lTela.IsDisposed)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub MenuMostraOUsuarioEOQueSeDigita()
        Ambiente.Executa("INSERT INTO Usuario (Codigo, Nome, Situacao, [Tipo de Acesso]) VALUES (1919, 'USUARIO 1919', 'A', 4), (1920, 'USUARIO 1920', 'A', 4)")
        Dim lTela As Form = Telas.Inicia(Of cadastro_menu)(Empresa, 1919, "C:" & Ambiente.Pasta & "sgp_cadastro.ini")
        Dim lUsuario As ComboBox = CType(Telas.Controle(lTela, "cboUsuario"), ComboBox)
        Assert.Equal("USUARIO 1919", lUsuario.Text)
        ' Another user's code typed and left: the list shows the user, the box keeps the code.
        Foca(lTela, "txt_codigo_usuario")
        Telas.Digita(lTela, "txt_codigo_usuario", "1920")
        Foca(lTela, "TreeViewPrograma")
        Assert.Equal("USUARIO 1920 1920", lUsuario.Text & " " & Telas.Controle(lTela, "txt_codigo_usuario").Text)
        lTela.Close()
    End Sub

End Class
