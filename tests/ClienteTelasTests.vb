''' <summary>The screens of customers, agreements, vehicles, staff, suppliers and payroll tables, each
''' through its own code as the program joins them: registrations save and find their records
''' through their search screens, the reports select and print.</summary>
Public Class ClienteTelasTests

    ''' <summary>The globals the start and the menu's request file set.</summary>
    Public Sub New()
        ' xUnit builds a new instance of this class for every test, so this constructor, with each
        ' DELETE and INSERT below, runs again before each test and resets anything a test changed
        ' in these globals.
        Telas.Atende()
        ' The Access test near the end turns this off and restores it itself; the other tests rely
        ' on it being True.
        sgp_variaveis_globais.bdSqlServer = True
        sgp_variaveis_globais.Conectar = New CadastroDLL.CConexao
        ' Company 1 matches the company row inserted below and the "Empresa = 1" filters used
        ' throughout. The employee report test switches to company 87, and the next test gets 1
        ' back from here.
        sgp_variaveis_globais.gEmpresa = 1
        sgp_variaveis_globais.gUsuario = 1
        sgp_variaveis_globais.gNivelAcesso = 1
        ' A fixed default date means any date the screens derive from it comes out the same on
        ' every run.
        sgp_variaveis_globais.gDataDef = #3/10/2026#
        ' Delete-then-insert leaves exactly one GO row however many runs came before. The city row
        ' depends on this state code, so the state goes first.
        Ambiente.Executa("DELETE FROM UnidadeFederacao WHERE Codigo = 'GO'")
        Ambiente.Executa("INSERT INTO UnidadeFederacao VALUES ('GO', 'GOIAS')")
        ' GOIANIA under GO is what the customer screens list once the state combo is left. The
        ' saved records are expected to read GOIANIA after picking the first city.
        Ambiente.Executa("DELETE FROM CidadeIBGE WHERE Codigo = '5208707'")
        Ambiente.Executa("INSERT INTO CidadeIBGE VALUES ('5208707', 'GOIANIA', 'GO')")
        ' Company 1 is created with state GO.
        Call New CadastroDLL.cEmpresa With {.Codigo = 1, .Nome = "POSTO", .Estado = "GO"}.Incluir()
    End Sub

    ''' <summary>Raises a control's event as a person's action does (OnLeave, OnDoubleClick).</summary>
    Private Shared Sub Dispara(ByVal pControle As Control, ByVal pEvento As String)
        ' Focus comes first so the control sees focus before the event, as it would under a click.
        ' The On* methods are protected on Control, so they are reached by reflection. Only
        ' methods declared on Control that take a single EventArgs fit, such as OnLeave and
        ' OnDoubleClick. An unknown name makes GetMethod return Nothing, and the Invoke then
        ' throws NullReferenceException.
        pControle.Focus()
        GetType(Control).GetMethod(pEvento, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pControle, {EventArgs.Empty})
        ' DoEvents drains the message queue so that work posted by the handlers has run before the
        ' caller's assertions.
        Application.DoEvents()
    End Sub

    ''' <summary>Answers a search screen: searches pCampo pOperador pCondicao and double-clicks the first row.</summary>
    Private Shared Function Escolhe(ByVal pCampo As String, ByVal pOperador As String, ByVal pCondicao As String) As Func(Of Form, DialogResult)
        ' The closure is assigned to Telas.Dialogo, or called directly with a search form as the
        ' consulta_funcionario test does. It works only on forms that have controls with these
        ' exact names.
        Return Function(pTela As Form) As DialogResult
                   CType(Telas.Controle(pTela, "cbo_campo"), ComboBox).SelectedItem = pCampo
                   CType(Telas.Controle(pTela, "cbo_operador"), ComboBox).SelectedItem = pOperador
                   Telas.Controle(pTela, "txt_condicao").Text = pCondicao
                   ' The search runs before the double-click, so the grid holds only the filtered
                   ' rows and the double-click lands on the first match. The consulta_funcionario
                   ' test shows that the double-click leaves "code|@|" in gString and hides the
                   ' search form.
                   Telas.Clica(pTela, "cmd_ok")
                   Dispara(Telas.Controle(pTela, "dgDados"), "OnDoubleClick")
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>Answers a report's preview: draws its document's pages through the report's page
    ''' handler on an A4 image and counts them. With no printer installed here the preview's own
    ''' rendering fails with an error box on top of it, which is closed.</summary>
    Private Shared Function Visualiza(ByVal pPaginas As List(Of Integer)) As Func(Of Form, DialogResult)
        Return Function(pJanela As Form) As DialogResult
                   ' The list is copied with ToList because setting DialogResult on a modal form
                   ' closes it, which changes OpenForms during the loop. Every modal form other
                   ' than the preview itself, such as the error box, is closed this way.
                   For Each lCaixa As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f IsNot pJanela).ToList()
                       lCaixa.DialogResult = DialogResult.OK
                   Next
                   ' Tag marks a preview window already counted. If this answer runs again for the
                   ' same window, no second entry is added for it.
                   If pJanela.Tag Is Nothing Then
                       pJanela.Tag = pPaginas
                       Dim lPaginas As Integer = 0
                       Dim lPagina As Printing.PrintPageEventArgs
                       ' PrintPageEventArgs bounds are in hundredths of an inch, so 827 x 1169 is
                       ' 8.27 x 11.69 inches. The 100 margin on each side leaves 627 x 969 (827 -
                       ' 200 and 1169 - 200).
                       Using lImagem As New Bitmap(827, 1169), lDesenho As Graphics = Graphics.FromImage(lImagem)
                           ' Do...Loop While draws at least one page. Fresh args each pass start
                           ' with HasMorePages False, so the loop ends only when the report's
                           ' handler leaves it unset.
                           Do
                               lPagina = New Printing.PrintPageEventArgs(lDesenho, New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), Nothing)
                               ' OnPrintPage is protected on PrintDocument. Invoking it raises
                               ' PrintPage with these args, so the report's own handler draws into
                               ' the bitmap. The cast throws InvalidCastException if the window is
                               ' not a PrintPreviewDialog.
                               GetType(Printing.PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(CType(pJanela, PrintPreviewDialog).Document, {lPagina})
                               lPaginas += 1
                           Loop While lPagina.HasMorePages
                       End Using
                       ' One entry is added per preview window, holding its page count. A report
                       ' that opens two previews yields {1, 1}.
                       pPaginas.Add(lPaginas)
                   End If
                   Return DialogResult.Cancel
               End Function
    End Function

    ''' <summary>The rows a report selected (its DataView).</summary>
    Private Shared Function Linhas(ByVal pTela As Form) As DataView
        ' GetField with NonPublic Or Instance finds a private field only when it is declared on
        ' the form's own type. A form without a "dataView" field gives Nothing, and GetValue then
        ' throws NullReferenceException.
        Return CType(pTela.GetType.GetField("dataView", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pTela), DataView)
    End Function

    <Fact>
    Public Sub CadastroClienteGravaClienteECreditoEAchaPelaPesquisa()
        ' The deletes clear rows left by earlier runs so that each Incluir below, and the screen's
        ' save, inserts fresh rows. Credit 7793 belongs to the deletion test and is removed here
        ' as well.
        Ambiente.Executa("DELETE FROM Cliente WHERE Codigo IN (7791, 7792)")
        Ambiente.Executa("DELETE FROM Credito WHERE Codigo IN (7791, 7793)")
        Ambiente.Executa("DELETE FROM Vencimento WHERE Codigo = 771")
        Ambiente.Executa("DELETE FROM Convenio WHERE Codigo = 771")
        ' The day range 1 to 31 covers the whole month in a single band. This due-date table and
        ' the agreement below must exist before the screen can select 771 in its combos.
        Assert.True(New CadastroDLL.cVencimento With {.Codigo = 771, .Dia1Inicial = 1, .Dia1Final = 31, .Dia1Vencimento = 10}.Incluir())
        Assert.True(New CadastroDLL.cConvenio With {.Codigo = 771, .Nome = "SEM CONVENIO 771"}.Incluir())
        ' Customer 7792 is stored outside the screen only so the search later has something to
        ' find.
        Assert.True(New CadastroDLL.cCliente With {.Codigo = 7792, .RazaoSocial = "POSTO VIZINHO 7792"}.Incluir())
        Dim lTela As cadastro_cliente = Telas.Abre(Of cadastro_cliente)()
        Telas.Clica(lTela, "btnNovo")
        lTela.txt_codigo.Text = "7791"
        lTela.txt_razao_social.Text = "TRANSPORTADORA CERRADO 7791"
        lTela.txt_endereco.Text = "RUA 7"
        lTela.txt_bairro.Text = "CENTRO"
        lTela.cboUnidadeFederacao.SelectedValue = "GO"
        ' Leaving the state combo fills the city combo for GO, so index 0 can then be picked. The
        ' saved record is expected to name GOIANIA.
        Dispara(lTela.cboUnidadeFederacao, "OnLeave")
        lTela.cboCidade.SelectedIndex = 0
        ' The CEP is typed as eight bare digits. The stored value comes back masked as
        ' "74.000-000".
        lTela.msk_cep.CtlText = "74000000"
        lTela.txt_telefone.Text = "06232123456"
        lTela.txtInscricaoEstadual.Text = "ISENTO"
        lTela.cbo_vencimento.SelectedValue = 771S
        lTela.cbo_convenio.SelectedValue = 771S
        ' Each save assertion below uses the joined Telas.Mensagens as its failure text, so a
        ' refused save shows the messages the screen raised.
        Telas.Clica(lTela, "btnOk")
        Dim lCliente As New CadastroDLL.cCliente
        Assert.True(lCliente.LocalizarCodigo(7791), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("TRANSPORTADORA CERRADO 7791|GOIANIA|GO|74.000-000|06232123456|771|771", String.Join("|", lCliente.RazaoSocial, lCliente.Cidade, lCliente.UF, lCliente.CEP, lCliente.Telefone, lCliente.CodigoVencimento, lCliente.CodigoConvenio))
        Dim lCredito As New CadastroDLL.cCredito
        ' None of these credit fields is typed on the screen. Saving the customer creates its
        ' credit record for person type 3 with limit 1, approved, condition B, 30 days and 5 days
        ' overdue.
        Assert.True(lCredito.LocalizarCodigo(3S, 7791))
        Assert.Equal("1|True|B|30|5", String.Join("|", lCredito.Limite, lCredito.Aprovado, lCredito.Condicao, lCredito.Prazo, lCredito.DiasAtraso))
        ' The search screen opens on its default search and hands back the customer chosen.
        Telas.Dialogo = Escolhe("[Razao Social]", "Semelhante", "VIZINHO 7792")
        Telas.Clica(lTela, "btnPesquisa")
        ' Exactly one entry is expected: the search screen's name. So the search showed nothing
        ' else.
        Assert.Equal({"consulta_cliente"}, Telas.Mensagens)
        Assert.Equal("POSTO VIZINHO 7792", lTela.txt_razao_social.Text)
        ' A code above a Short's range.
        Ambiente.Executa("DELETE FROM Cliente WHERE Codigo = 96001")
        ' 96001 exceeds Short.MaxValue (32767), and converting it to Short in VB throws
        ' OverflowException. The screen has to carry the code as a wider type to load this
        ' customer.
        Assert.True(New CadastroDLL.cCliente With {.Codigo = 96001, .RazaoSocial = "POSTO GRANDE 96001"}.Incluir())
        Telas.Dialogo = Escolhe("Codigo", "Igual", "96001")
        Telas.Clica(lTela, "btnPesquisa")
        Assert.Equal("POSTO GRANDE 96001", lTela.txt_razao_social.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ClienteComNotaFiscalEmitidaNaoSeExclui()
        Ambiente.Executa("DELETE FROM Cliente WHERE Codigo = 7793")
        Ambiente.Executa("DELETE FROM MovimentoNotaFiscalSaidaCabecalho WHERE [Codigo do Cliente] = 7793")
        Assert.True(New CadastroDLL.cCliente With {.Codigo = 7793, .RazaoSocial = "CLIENTE COM NOTA 7793"}.Incluir())
        ' Person type 3 matches the key the customer screen uses for credit. That gives the
        ' successful delete a credit row to remove as well.
        Assert.True(New CadastroDLL.cCredito With {.TipoPessoa = 3, .Codigo = 7793, .Limite = 10}.Incluir())
        ' A note header that names customer 7793 is what blocks the deletion. The message counts
        ' it as "1 NFe(s)".
        Ambiente.Executa("INSERT INTO MovimentoNotaFiscalSaidaCabecalho (Empresa, Serie, Numero, [Codigo do Cliente]) VALUES (1, '1', 7793, 7793)")
        Dim lTela As cadastro_cliente = Telas.Abre(Of cadastro_cliente)()
        Telas.Dialogo = Escolhe("Codigo", "Igual", "7793")
        Telas.Clica(lTela, "btnPesquisa")
        Telas.Clica(lTela, "btnExcluir")
        Assert.Contains("Exclusão de Cliente Não Permitida!: Este cliente tem 1 NFe(s) emitida(s)." & vbNewLine & "Para evitar problemas FISCAIS, não será permitido a exclusão.", Telas.Mensagens)
        ' The refused delete leaves the customer in place.
        Assert.True(New CadastroDLL.cCliente().LocalizarCodigo(7793))
        ' With the note gone, the same button deletes both the customer and its type-3 credit.
        Ambiente.Executa("DELETE FROM MovimentoNotaFiscalSaidaCabecalho WHERE [Codigo do Cliente] = 7793")
        Telas.Clica(lTela, "btnExcluir")
        Assert.False(New CadastroDLL.cCliente().LocalizarCodigo(7793))
        Assert.False(New CadastroDLL.cCredito().LocalizarCodigo(3S, 7793))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroClienteNFeGravaClienteDeNotaFiscal()
        Ambiente.Executa("DELETE FROM Cliente WHERE Codigo = 7794")
        Dim lTela As CadastroClienteNFe = Telas.Abre(Of CadastroClienteNFe)()
        Telas.Clica(lTela, "btnNovo")
        lTela.txt_codigo.Text = "7794"
        lTela.txt_razao_social.Text = "CLIENTE NFE 7794"
        lTela.txt_endereco.Text = "RUA 4"
        lTela.txt_bairro.Text = "CENTRO"
        lTela.cboUnidadeFederacao.SelectedValue = "GO"
        Dispara(lTela.cboUnidadeFederacao, "OnLeave")
        lTela.cboCidade.SelectedIndex = 0
        lTela.msk_cep.CtlText = "74000000"
        lTela.txt_telefone.Text = "06232123456"
        lTela.txtInscricaoEstadual.Text = "ISENTO"
        ' Payment form and company are never typed. The saved record is expected to carry "NFE"
        ' and company 1 from the screen itself.
        Telas.Clica(lTela, "btnOk")
        Dim lCliente As New CadastroDLL.cCliente
        Assert.True(lCliente.LocalizarCodigo(7794), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("CLIENTE NFE 7794|GOIANIA|NFE|1", String.Join("|", lCliente.RazaoSocial, lCliente.Cidade, lCliente.FormaPagamento, lCliente.Empresa))
        ' After the save, the screen still shows the city, so the record is redisplayed with its
        ' combo filled.
        Assert.Equal("GOIANIA", lTela.cboCidade.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroClienteNFeMostraClienteDeCodigoAcimaDe32767()
        Ambiente.Executa("DELETE FROM Cliente WHERE Codigo = 91100")
        ' A plain INSERT stores the high code directly in the table.
        Ambiente.Executa("INSERT INTO Cliente (Codigo, [Razao Social]) VALUES (91100, 'CLIENTE NFE 91100')")
        Dim lTela As CadastroClienteNFe = Telas.Abre(Of CadastroClienteNFe)()
        ' The search hands back the client chosen in it.
        Telas.Dialogo = Function(j)
                            ' The answer writes the "code|@|" shape the search screens leave in
                            ' gString and then returns Cancel. The customer still loads, so the
                            ' screen takes the chosen code from gString rather than from the
                            ' dialog result.
                            sgp_variaveis_globais.gString = "91100|@|"
                            Return DialogResult.Cancel
                        End Function
        Telas.Clica(lTela, "btnPesquisa")
        Assert.Equal("CLIENTE NFE 91100", lTela.txt_razao_social.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroClienteTemporarioGravaCliente()
        Ambiente.Executa("DELETE FROM ClienteTemporario WHERE Codigo = 7795")
        Dim lTela As CadastroClienteTemporario = Telas.Abre(Of CadastroClienteTemporario)()
        Telas.Clica(lTela, "btnNovo")
        lTela.txt_codigo.Text = "7795"
        lTela.txt_razao_social.Text = "CLIENTE TEMPORARIO 7795"
        lTela.txt_endereco.Text = "RUA 5"
        lTela.txt_bairro.Text = "CENTRO"
        ' On this screen city and state are free text boxes, not combos tied to the state list.
        lTela.txt_cidade.Text = "GOIANIA"
        lTela.txt_uf.Text = "GO"
        lTela.msk_cep.CtlText = "74000000"
        lTela.txtTelefone.Text = "06232221000"
        Telas.Clica(lTela, "btnOk")
        Dim lCliente As New CadastroDLL.cClienteTemporario
        ' The CEP comes back masked here as well.
        Assert.True(lCliente.LocalizarCodigo(1S, 7795), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("CLIENTE TEMPORARIO 7795|GOIANIA|GO|74.000-000|06232221000", String.Join("|", lCliente.RazaoSocial, lCliente.Cidade, lCliente.UF, lCliente.CEP, lCliente.Telefone))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroConvenioEConveniadoGravamEAchamPelaPesquisa()
        Ambiente.Executa("DELETE FROM Convenio WHERE Codigo IN (772, 773)")
        Ambiente.Executa("DELETE FROM Cliente_Conveniado WHERE [Codigo do Convenio] IN (772, 773)")
        Dim lConvenio As cadastro_convenio = Telas.Abre(Of cadastro_convenio)()
        Telas.Clica(lConvenio, "cmd_novo")
        lConvenio.txt_codigo.Text = "772"
        lConvenio.txt_nome.Text = "CONVENIO 772"
        Telas.Clica(lConvenio, "cmd_ok")
        ' The agreement screen is closed before it is checked, so the lookup below reads what the
        ' save committed.
        lConvenio.Close()
        Assert.True(New CadastroDLL.cConvenio().LocalizarCodigo(772S), String.Join(vbLf, Telas.Mensagens))
        ' Agreement 773 and its member 7731 exist only for the search to find.
        Assert.True(New CadastroDLL.cConvenio With {.Codigo = 773, .Nome = "CONVENIO 773"}.Incluir())
        Assert.True(New CadastroDLL.cClienteConveniado With {.CodigoConvenio = 773, .CodigoConveniado = 7731, .Nome = "CONVENIADO ACHADO 7731"}.Incluir())

        Dim lTela As cadastro_cliente_conveniado = Telas.Abre(Of cadastro_cliente_conveniado)()
        Telas.Clica(lTela, "btnNovo")
        ' The member is saved under agreement 772, so its key is agreement plus member code.
        lTela.cboConvenio.SelectedValue = 772S
        lTela.txtCodigo.Text = "7721"
        lTela.txtNome.Text = "CONVENIADO 7721"
        Telas.Clica(lTela, "btnOk")
        Dim lConveniado As New CadastroDLL.cClienteConveniado
        Assert.True(lConveniado.LocalizarCodigo(772S, 7721), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("CONVENIADO 7721", lConveniado.Nome)
        ' The record shown again after saving keeps its agreement selected.
        Assert.Equal("CONVENIO 772", lTela.cboConvenio.Text)
        Telas.Dialogo = Escolhe("Nome", "Semelhante", "ACHADO 7731")
        Telas.Clica(lTela, "btnPesquisa")
        ' The found member belongs to agreement 773, so loading it switches the combo away from
        ' 772.
        Assert.Equal("7731|CONVENIADO ACHADO 7731|CONVENIO 773", String.Join("|", lTela.txtCodigo.Text, lTela.txtNome.Text, lTela.cboConvenio.Text))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroGrupoClienteGravaGrupo()
        Ambiente.Executa("DELETE FROM GrupoCliente WHERE Codigo = 772")
        Dim lTela As CadastroGrupoCliente = Telas.Abre(Of CadastroGrupoCliente)()
        Telas.Clica(lTela, "btnNovo")
        lTela.txtCodigo.Text = "772"
        lTela.txtNome.Text = "FROTISTAS 772"
        Telas.Clica(lTela, "btnOk")
        Dim lGrupo As New CadastroDLL.cGrupoCliente
        Assert.True(lGrupo.LocalizarCodigo(772S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("FROTISTAS 772", lGrupo.Nome)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroVeiculoClienteGravaVeiculo()
        Ambiente.Executa("DELETE FROM Cliente WHERE Codigo = 7796")
        Ambiente.Executa("DELETE FROM VeiculoCliente WHERE [Codigo do Cliente] = 7796")
        Assert.True(New CadastroDLL.cCliente With {.Codigo = 7796, .RazaoSocial = "FROTA 7796"}.Incluir())
        Dim lTela As CadastroVeiculoCliente = Telas.Abre(Of CadastroVeiculoCliente)()
        Telas.Clica(lTela, "btnNovo")
        ' This customer combo gets an Integer code, whereas the other combos in this class get
        ' Short literals.
        lTela.cboCliente.SelectedValue = 7796
        lTela.txtCodigo.Text = "1"
        lTela.txtNome.Text = "CAMINHAO"
        lTela.txtCor.Text = "AZUL"
        lTela.txtAno.Text = "2020"
        lTela.txtPlacaLetra.Text = "ABC"
        lTela.txtPlacaNumero.Text = "1234"
        Telas.Clica(lTela, "btnOk")
        Dim lVeiculo As New CadastroDLL.cVeiculoCliente
        Assert.True(lVeiculo.LocalizarCodigo(7796, 1S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("CAMINHAO|AZUL|2020|ABC|1234", String.Join("|", lVeiculo.Nome, lVeiculo.Cor, lVeiculo.Ano, lVeiculo.PlacaLetra, lVeiculo.PlacaNumero))
        ' After the save, the combo is expected to show the customer's name for the code chosen.
        Assert.Equal("FROTA 7796", lTela.cboCliente.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroCartaoAbastecimentoGravaCartao()
        Ambiente.Executa("DELETE FROM Funcionario WHERE Empresa = 1 AND Codigo = 771")
        Ambiente.Executa("DELETE FROM CartaoAbastecimento WHERE [Numero do Cartao] = '7710000000000001'")
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 1, .Codigo = 771, .Nome = "FRENTISTA 771", .Situacao = "A"}.Incluir())
        Dim lTela As CadastroCartaoAbastecimento = Telas.Abre(Of CadastroCartaoAbastecimento)()
        Telas.Clica(lTela, "cmd_novo")
        lTela.txtNumeroCartao.Text = "7710000000000001"
        lTela.cboFuncionario.SelectedValue = 771S
        ' Index 1 is stored as period 2, one more than the index.
        lTela.cboPeriodo.SelectedIndex = 1
        ' The leading zero survives: the position is stored and read back as "07".
        lTela.txtPosicaoRegistro.Text = "07"
        Telas.Clica(lTela, "cmd_ok")
        Dim lCartao As New CadastroDLL.cCartaoAbastecimento
        Assert.True(lCartao.LocalizarCodigo(1S, "7710000000000001"), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("771|2|07", String.Join("|", lCartao.CodigoFuncionario, lCartao.Periodo, lCartao.PosicaoRegistro))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroGrauDependenciaGravaGrau()
        Ambiente.Executa("DELETE FROM Grau_Dependencia WHERE Codigo = 77")
        Dim lTela As Cadastro_Grau_Dependencia = Telas.Abre(Of Cadastro_Grau_Dependencia)()
        Telas.Clica(lTela, "cmd_novo")
        lTela.txt_codigo.Text = "77"
        lTela.txt_nome.Text = "ENTEADO 77"
        Telas.Clica(lTela, "cmd_ok")
        Dim lGrau As New CadastroDLL.cGrauDependencia
        Assert.True(lGrau.LocalizarCodigo(77S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("ENTEADO 77", lGrau.Nome)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroDependenteGravaDependenteDoFuncionarioDigitadoEAchaPelaPesquisa()
        Ambiente.Executa("DELETE FROM Funcionario WHERE Empresa = 1 AND Codigo = 772")
        Ambiente.Executa("DELETE FROM Grau_Dependencia WHERE Codigo = 78")
        Ambiente.Executa("DELETE FROM Dependente WHERE Empresa = 1 AND [Codigo do Funcionario] = 772")
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 1, .Codigo = 772, .Nome = "FRENTISTA 772", .Situacao = "A"}.Incluir())
        Assert.True(New CadastroDLL.cGrauDependencia With {.Codigo = 78, .Nome = "FILHO 78"}.Incluir())
        ' Dependent 1 already exists, so the next code the screen proposes is 2.
        Assert.True(New CadastroDLL.cDependente With {.Empresa = 1, .CodigoFuncionario = 772, .CodigoDependente = 1, .Nome = "PRIMEIRO DEPENDENTE 772", .GrauDependencia = 78, .DataNascimento = #5/3/2010#}.Incluir())
        Dim lTela As cadastro_dependente = Telas.Abre(Of cadastro_dependente)()
        Telas.Clica(lTela, "cmd_novo")
        ' The employee's code typed in its box selects the employee and proposes the next dependent.
        lTela.txt_funcionario.Text = "772"
        Dispara(lTela.txt_funcionario, "OnLeave")
        Assert.Equal("FRENTISTA 772", lTela.cboFuncionario.Text)
        ' The proposal is the highest existing dependent code for employee 772 plus one: 1 + 1 =
        ' 2.
        Assert.Equal("2", lTela.txt_codigo.Text)
        lTela.txt_nome.Text = "SEGUNDA DEPENDENTE 772"
        lTela.cboGrauDependencia.SelectedValue = 78S
        ' The date is typed as ddMMyyyy and reads back as 07/08/2015.
        lTela.msk_data_nascimento.CtlText = "07082015"
        Telas.Clica(lTela, "cmd_ok")
        Dim lDependente As New CadastroDLL.cDependente
        Assert.True(lDependente.LocalizarCodigo(1S, 772S, 2S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("SEGUNDA DEPENDENTE 772|78|07/08/2015", String.Join("|", lDependente.Nome, lDependente.GrauDependencia, lDependente.DataNascimento.ToString("dd/MM/yyyy")))
        Assert.Equal("FRENTISTA 772|FILHO 78", lTela.cboFuncionario.Text & "|" & lTela.cboGrauDependencia.Text)
        Telas.Dialogo = Escolhe("Nome", "Semelhante", "PRIMEIRO DEPENDENTE 772")
        Telas.Clica(lTela, "cmd_pesquisa")
        ' #5/3/2010# is a VB literal written month first, so it shows as 03/05/2010 on the screen.
        Assert.Equal("1|PRIMEIRO DEPENDENTE 772|03/05/2010", String.Join("|", lTela.txt_codigo.Text, lTela.txt_nome.Text, lTela.msk_data_nascimento.CtlText))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroFornecedorGravaFornecedorEAchaPelaPesquisa()
        Ambiente.Executa("DELETE FROM Fornecedor WHERE Empresa = 1 AND Codigo IN (771, 772)")
        Ambiente.Executa("DELETE FROM Contas WHERE Codigo = 771")
        Assert.True(New CadastroDLL.cContas With {.Codigo = 771, .Nome = "DESPESAS 771"}.Incluir())
        ' Supplier 772 exists only to be found by the search later on.
        Assert.True(New CadastroDLL.cFornecedor With {.Empresa = 1, .Codigo = 772, .Nome = "OFICINA ACHADA 772"}.Incluir())
        Dim lTela As cadastro_fornecedor = Telas.Abre(Of cadastro_fornecedor)()
        ' Telas.Resposta is the answer given to the screen's Yes/No prompts from here on.
        Telas.Resposta = DialogResult.No
        Telas.Clica(lTela, "cmd_novo")
        lTela.txt_codigo.Text = "771"
        lTela.txt_nome.Text = "DISTRIBUIDORA 771"
        lTela.txt_endereco.Text = "AV 1"
        lTela.txt_bairro.Text = "SETOR SUL"
        lTela.txt_cidade.Text = "GOIANIA"
        lTela.cboUnidadeFederacao.SelectedValue = "GO"
        ' These two masked boxes are filled through defaultText. Unlike the customer's CEP, the
        ' supplier's CEP is stored without mask characters.
        lTela.msk_cep.defaultText = "74000000"
        lTela.msk_cgc.defaultText = "11222333000181"
        lTela.cboConta.SelectedValue = 771S
        ' The ledger account is typed with dots and stored as "11101", digits only.
        lTela.txtContaContabil.Text = "1.1.1.01"
        lTela.txt_inscricao_estadual.Text = "ISENTO"
        ' The CNPJ's check digits hold on a machine whose decimal mark is a dot too.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Telas.Clica(lTela, "cmd_ok")
        Finally
            ' Finally restores pt-BR even if the click throws. The tests that follow type decimals
            ' with a comma and expect comma output.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        End Try
        Dim lFornecedor As New CadastroDLL.cFornecedor
        Assert.True(lFornecedor.LocalizarCodigo(1S, 771S), String.Join(vbLf, Telas.Mensagens))
        ' The CNPJ is stored as the 14 digits typed.
        Assert.Equal("DISTRIBUIDORA 771|GO|74000000|11222333000181|771|11101", String.Join("|", lFornecedor.Nome, lFornecedor.UF, lFornecedor.CEP, lFornecedor.CGC, lFornecedor.CodigoConta, lFornecedor.ContaContabil))
        Telas.Dialogo = Escolhe("Nome", "Semelhante", "ACHADA 772")
        Telas.Clica(lTela, "cmd_pesquisa")
        Assert.Equal("OFICINA ACHADA 772", lTela.txt_nome.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroTabelaVencimentoGravaTabela()
        Ambiente.Executa("DELETE FROM Vencimento WHERE Codigo = 772")
        Dim lTela As Cadastro_tabela_vencimento = Telas.Abre(Of Cadastro_tabela_vencimento)()
        Telas.Clica(lTela, "cmd_novo")
        lTela.txt_codigo.Text = "772"
        ' Three bands cover days 1 to 31 without gaps: 1-10 falls due on the 15th, 11-20 on the
        ' 25th, and 21-31 on the 5th.
        lTela.txt_dia_1_i.Text = "1" : lTela.txt_dia_1_f.Text = "10" : lTela.txt_dia_1_v.Text = "15"
        lTela.txt_dia_2_i.Text = "11" : lTela.txt_dia_2_f.Text = "20" : lTela.txt_dia_2_v.Text = "25"
        lTela.txt_dia_3_i.Text = "21" : lTela.txt_dia_3_f.Text = "31" : lTela.txt_dia_3_v.Text = "5"
        Telas.Clica(lTela, "cmd_ok")
        Dim lVencimento As New CadastroDLL.cVencimento
        Assert.True(lVencimento.LocalizarCodigo(772S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("1 10 15 11 20 25 21 31 5", String.Join(" ", lVencimento.Dia1Inicial, lVencimento.Dia1Final, lVencimento.Dia1Vencimento, lVencimento.Dia2Inicial, lVencimento.Dia2Final,
                                                         lVencimento.Dia2Vencimento, lVencimento.Dia3Inicial, lVencimento.Dia3Final, lVencimento.Dia3Vencimento))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroTabelaFolhaGravaTabelaDoMesEAchaPelaPesquisa()
        ' Months are keyed as yyyyMM text, so '239805' is May 2398 and shows as "05/2398".
        Ambiente.Executa("DELETE FROM Tabela_Folha WHERE [Mes Ano] IN ('239703', '239805', '249913')")
        Assert.True(New CadastroDLL.CTabelaFolha With {.MesAno = "239805", .SalarioMinimo = 1500}.Incluir())
        ' The last table is a 13th month's: Novo proposes January of the next year.
        Assert.True(New CadastroDLL.CTabelaFolha With {.MesAno = "249913", .SalarioMinimo = 1500}.Incluir())
        Dim lTela As cadastro_tabela_folha = Telas.Abre(Of cadastro_tabela_folha)()
        Telas.Resposta = DialogResult.No
        ' The proposal is computed from the last key, 249913: month 13 of 2499 rolls over to
        ' 01/2500.
        Telas.Clica(lTela, "cmd_novo")
        ' The proposal is already on screen, so removing the row now does not change it.
        Ambiente.Executa("DELETE FROM Tabela_Folha WHERE [Mes Ano] = '249913'")
        Assert.Equal("01/2500", lTela.msk_data.CtlText)
        ' Typed as MMyyyy, "032397" is stored as the key "239703".
        lTela.msk_data.CtlText = "032397"
        ' The amounts are typed with a comma decimal, as the pt-BR culture in effect here reads
        ' them.
        lTela.txt_salario_minimo.Text = "1412,00" : lTela.txt_cesta_basica.Text = "200,00" : lTela.txt_salario_familia_1.Text = "62,04"
        lTela.txt_acima_de.Text = "1819,26" : lTela.txt_salario_familia_2.Text = "40,00"
        lTela.txt_valor_1_a.Text = "0" : lTela.txt_valor_1_b.Text = "1412,00" : lTela.txt_porcentagem_1.Text = "7,50"
        lTela.txt_valor_2_a.Text = "1412,01" : lTela.txt_valor_2_b.Text = "2666,68" : lTela.txt_porcentagem_2.Text = "9,00"
        lTela.txt_valor_3_a.Text = "2666,69" : lTela.txt_valor_3_b.Text = "4000,03" : lTela.txt_porcentagem_3.Text = "12,00"
        lTela.txt_valor_4_a.Text = "4000,04" : lTela.txt_valor_4_b.Text = "7786,02" : lTela.txt_porcentagem_4.Text = "14,00"
        Telas.Clica(lTela, "cmd_ok")
        Dim lTabela As New CadastroDLL.CTabelaFolha
        Assert.True(lTabela.LocalizarCodigo("239703"), String.Join(vbLf, Telas.Mensagens))
        ' String.Join formats the decimals in the current culture, so 7.5 reads "7,5" and whole
        ' values lose their decimals.
        Assert.Equal("1412|7,5|2666,68|14|7786,02", String.Join("|", lTabela.SalarioMinimo, lTabela.Percentual1, lTabela.ValorFinal2, lTabela.Percentual4, lTabela.ValorFinal4))
        Telas.Dialogo = Escolhe("[Mes Ano]", "Igual", "239805")
        Telas.Clica(lTela, "cmd_pesquisa")
        ' The found table shows its minimum wage formatted as "1.500,00".
        Assert.Equal("05/2398|1.500,00", lTela.msk_data.CtlText & "|" & lTela.txt_salario_minimo.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroTabelaPremiacaoGravaTabelaDoMes()
        ' This table keys the month as a date on its first day, unlike the payroll table's yyyyMM
        ' text.
        Ambiente.Executa("DELETE FROM Tabela_Premiacao WHERE Empresa = 1 AND [Mes Ano] = '2397-04-01 00:00:00'")
        Dim lTela As cadastro_tabela_premiacao = Telas.Abre(Of cadastro_tabela_premiacao)()
        Telas.Clica(lTela, "cmd_novo")
        ' "042397" is saved as the first of April 2397, the key looked up below.
        lTela.msk_mes_ano.CtlText = "042397"
        ' The thousands mark and comma decimal give the 50000 base value.
        lTela.msk_valor.Text = "50.000,00"
        lTela.txt_percentual_1.Text = "80" : lTela.txt_premiacao_1.Text = "1"
        lTela.txt_percentual_2.Text = "100" : lTela.txt_premiacao_2.Text = "2"
        lTela.txt_percentual_3.Text = "120" : lTela.txt_premiacao_3.Text = "3"
        Telas.Clica(lTela, "cmd_ok")
        Dim lPremiacao As New CadastroDLL.cPremiacao
        Assert.True(lPremiacao.LocalizarCodigo(1S, #4/1/2397#), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("50000|80|1|120|3", String.Join("|", lPremiacao.ValorBase, lPremiacao.PercentualBase1, lPremiacao.PercentualComissao1, lPremiacao.PercentualBase3, lPremiacao.PercentualComissao3))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub CadastroTabelaProventoDescontoGravaProventoEAchaPelaPesquisa()
        Ambiente.Executa("DELETE FROM Tabela_Provento_Desconto WHERE Codigo IN (771, 772)")
        Assert.True(New CadastroDLL.cTabelaProventoDesconto With {.Codigo = 772, .Nome = "DESCONTO ACHADO 772", .Valor = 10, .ProventoouDesconto = "D"}.Incluir())
        Dim lTela As cadastro_tabela_provento_desconto = Telas.Abre(Of cadastro_tabela_provento_desconto)()
        Telas.Clica(lTela, "cmd_novo")
        lTela.txt_codigo.Text = "771"
        lTela.txt_nome.Text = "HORA EXTRA 771"
        lTela.txt_percentual.Text = "50,00"
        ' The checked Provento option is stored as "P". The pre-stored item uses "D".
        lTela.rbtProvento.Checked = True
        Telas.Clica(lTela, "cmd_ok")
        Dim lProvento As New CadastroDLL.cTabelaProventoDesconto
        Assert.True(lProvento.LocalizarCodigo(771S), String.Join(vbLf, Telas.Mensagens))
        Assert.Equal("HORA EXTRA 771|50|P", String.Join("|", lProvento.Nome, lProvento.Percentual, lProvento.ProventoouDesconto))
        Telas.Dialogo = Escolhe("Nome", "Semelhante", "ACHADO 772")
        Telas.Clica(lTela, "cmd_pesquisa")
        Assert.Equal("DESCONTO ACHADO 772", lTela.txt_nome.Text)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub ConsultaFuncionarioDevolveOFuncionarioEscolhido()
        Ambiente.Executa("DELETE FROM Funcionario WHERE Empresa = 1 AND Codigo = 773")
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 1, .Codigo = 773, .Nome = "GERENTE ESCOLHIDO 773", .Situacao = "A"}.Incluir())
        Dim lTela As consulta_funcionario = Telas.Abre(Of consulta_funcionario)()
        ' The closure from Escolhe is called directly with this search form as its argument.
        Escolhe("Nome", "Semelhante", "ESCOLHIDO 773")(lTela)
        ' The chosen employee comes back as "code|@|" in gString, and the form is hidden rather
        ' than closed.
        Assert.Equal("773|@|", sgp_variaveis_globais.gString)
        Assert.False(lTela.Visible)
    End Sub

    <Fact>
    Public Sub EmissaoFuncionarioListaOsFuncionariosDaSituacao()
        ' Company 87 keeps this report's employees apart from everything stored under company 1.
        sgp_variaveis_globais.gEmpresa = 87
        Ambiente.Executa("DELETE FROM Funcionario WHERE Empresa = 87")
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 87, .Codigo = 1, .Nome = "FRENTISTA ATIVO", .Cargo = "FRENTISTA", .Situacao = "A"}.Incluir())
        Assert.True(New CadastroDLL.cFuncionario With {.Empresa = 87, .Codigo = 2, .Nome = "CAIXA INATIVO", .Cargo = "CAIXA", .Situacao = "I"}.Incluir())
        Dim lPaginas As New List(Of Integer)
        Dim lTela As EmissaoFuncionario = Telas.Abre(Of EmissaoFuncionario)()
        Telas.Dialogo = Visualiza(lPaginas)
        Telas.Clica(lTela, "btnImprimir")
        Assert.Equal({1}, lPaginas)
        ' The first print selects only employees with status "A".
        Assert.Equal({"FRENTISTA ATIVO"}, Linhas(lTela).Cast(Of DataRowView).Select(Function(r) CStr(r("Nome"))))
        lTela.chkInativo.Checked = True
        Telas.Clica(lTela, "btnImprimir")
        ' With inactive employees included, both rows come back, expected in name order with CAIXA
        ' before FRENTISTA.
        Assert.Equal({"CAIXA INATIVO", "FRENTISTA ATIVO"}, Linhas(lTela).Cast(Of DataRowView).Select(Function(r) CStr(r("Nome"))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoCartaAniversarianteImprimeCartaEEnvelopeDoAniversarianteDoMes()
        ' The customers' personal data are in the cheque system's database, on the same server.
        If Not IO.File.Exists(Ambiente.Pasta & "CheqPosto_Data.db") Then Ambiente.CriaBanco("CheqPosto_Data")
        Ambiente.Executa("DELETE FROM Pessoa WHERE Codigo IN (771, 772)", "CheqPosto_Data")
        Ambiente.Executa("DELETE FROM PessoaFisica WHERE Codigo IN (771, 772)", "CheqPosto_Data")
        Ambiente.Executa("INSERT INTO Pessoa VALUES (771, 'ANIVERSARIANTE DE MARCO'), (772, 'ANIVERSARIANTE DE ABRIL')", "CheqPosto_Data")
        Ambiente.Executa("INSERT INTO PessoaFisica VALUES (771, '1980-03-15 00:00:00'), (772, '1985-04-20 00:00:00')", "CheqPosto_Data")
        Dim lPaginas As New List(Of Integer)
        Dim lTela As EmissaoCartaAniversariante = Telas.Abre(Of EmissaoCartaAniversariante)()
        ' Index 2 is the third month, March, which matches the birthday of person 771 and not the
        ' April one.
        lTela.cboMes.SelectedIndex = 2
        Dispara(lTela.cboMes, "OnLeave")
        Dim lLinhas As CurrencyManager = CType(lTela.BindingContext(lTela.dtgDados.DataSource), CurrencyManager)
        ' The names are filtered to those starting "ANIVERSARIANTE" so that other people in the
        ' database do not change the result.
        Assert.Equal({"ANIVERSARIANTE DE MARCO"}, lLinhas.List.Cast(Of DataRowView).Select(Function(r) CStr(r("Nome"))).Where(Function(n) n.StartsWith("ANIVERSARIANTE")))
        Telas.Dialogo = Visualiza(lPaginas)
        ' The double-click prints both letter and envelope, each as a one-page preview, giving {1,
        ' 1}.
        Dispara(lTela.dtgDados, "OnDoubleClick")
        Assert.Equal({1, 1}, lPaginas)
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoDespesaFornecedorSomaOsPagamentosDoPeriodoPorFornecedor()
        Ambiente.Executa("DELETE FROM Fornecedor WHERE Empresa = 1 AND Codigo IN (776, 777)")
        Ambiente.Executa("DELETE FROM Baixa_Pagar WHERE Empresa = 1 AND Registro BETWEEN 7761 AND 7764")
        Assert.True(New CadastroDLL.cFornecedor With {.Empresa = 1, .Codigo = 776, .Nome = "POSTO DESPESA 776"}.Incluir())
        Assert.True(New CadastroDLL.cFornecedor With {.Empresa = 1, .Codigo = 777, .Nome = "POSTO DESPESA 777"}.Incluir())
        ' Three payments fall in March and one on 1 April, outside the range. For 776 that gives
        ' 100 + 50.5 = 150.5 over 2 payments; for 777, 30 over 1.
        For Each lBaixa As Object() In {New Object() {7761, 776, #3/5/2397#, 100D}, New Object() {7762, 776, #3/20/2397#, 50.5D},
                                        New Object() {7763, 777, #3/10/2397#, 30D}, New Object() {7764, 776, #4/1/2397#, 999D}}
            Assert.True(New CadastroDLL.cBaixaPagar With {.Empresa = 1, .Registro = lBaixa(0), .CodigoFornecedor = lBaixa(1), .DataVencimento = lBaixa(2), .DataPagamento = lBaixa(2),
                                                         .ValorPagamento = lBaixa(3), .NumeroDocumento = CStr(lBaixa(0)), .Complemento = "PECAS", .TipoBaixa = 1}.Incluir())
        Next
        Dim lPaginas As New List(Of Integer)
        Dim lTela As EmissaoDespesaFornecedor = Telas.Abre(Of EmissaoDespesaFornecedor)()
        ' The dates are typed day first.
        lTela.txtDataInicial.Text = "01/03/2397"
        lTela.txtDataFinal.Text = "31/03/2397"
        lTela.rbtResumido.Checked = True
        Telas.Dialogo = Visualiza(lPaginas)
        Telas.Clica(lTela, "btnImprimir")
        Assert.Equal({1}, lPaginas)
        ' Each row is concatenated with &, which formats the total in the current culture as
        ' "150,5".
        Assert.Equal({"776 150,5 2", "777 30 1"}, Linhas(lTela).Cast(Of DataRowView).Select(Function(r) r("Codigo_Fornecedor") & " " & CDec(r("Total")) & " " & r("Qtd")))
        ' One supplier, in detail.
        lTela.cboFornecedor.SelectedIndex = lTela.cboFornecedor.FindStringExact("POSTO DESPESA 777")
        lTela.rbtDetalhado.Checked = True
        Telas.Clica(lTela, "btnImprimir")
        ' The second preview appends its count to the same list, making {1, 1}.
        Assert.Equal({1, 1}, lPaginas)
        ' The detailed report for 777 lists only payment 7763.
        Assert.Equal({"7763"}, Linhas(lTela).Cast(Of DataRowView).Select(Function(r) CStr(r("Numero_Documento"))))
        lTela.Close()
    End Sub

    <Fact>
    Public Sub EmissaoCartaAniversarianteSemSqlServerListaOsAniversariantesDoBancoDoPrograma()
        ' An Access installation: the people are in the program's own database.
        Ambiente.Executa("DELETE FROM Pessoa WHERE Codigo = 773")
        ' Without a database name, these commands go to the program's own database.
        Ambiente.Executa("DELETE FROM PessoaFisica WHERE Codigo = 773")
        Ambiente.Executa("INSERT INTO Pessoa VALUES (773, 'ANIVERSARIANTE DO ACCESS')")
        Ambiente.Executa("INSERT INTO PessoaFisica VALUES (773, '1990-03-02 00:00:00')")
        ' The constructor resets bdSqlServer for each test but never the connection string, so it
        ' is saved here to be put back.
        Dim lConexao As String = sgp_variaveis_globais.gConnectionString
        sgp_variaveis_globais.bdSqlServer = False
        ' The Jet OLEDB provider opens the program's database file in Ambiente.Pasta.
        sgp_variaveis_globais.gConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & Ambiente.Pasta & "sgp_data.db"
        ' Try/Finally restores both globals even when an assertion fails, so the later tests go
        ' back to SQL Server.
        Try
            Dim lTela As EmissaoCartaAniversariante = Telas.Abre(Of EmissaoCartaAniversariante)()
            ' The birthday of 773 falls in March, so index 2 lists it.
            lTela.cboMes.SelectedIndex = 2
            Dispara(lTela.cboMes, "OnLeave")
            ' The grid must be bound before the binding context can be read.
            Assert.NotNull(lTela.dtgDados.DataSource)
            Dim lLinhas As CurrencyManager = CType(lTela.BindingContext(lTela.dtgDados.DataSource), CurrencyManager)
            Assert.Equal({"ANIVERSARIANTE DO ACCESS"}, lLinhas.List.Cast(Of DataRowView).Select(Function(r) CStr(r("Nome"))).Where(Function(n) n.StartsWith("ANIVERSARIANTE")))
            lTela.Close()
        Finally
            sgp_variaveis_globais.bdSqlServer = True
            sgp_variaveis_globais.gConnectionString = lConexao
        End Try
    End Sub

End Class
