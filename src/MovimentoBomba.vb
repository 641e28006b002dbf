Option Strict Off
Option Explicit On

''' <summary>
''' The readings of an island's nozzles for one shift: date, period, island and sub-till (999 for a
''' whole period, 001 onwards for its parts). Each nozzle opens at its last closing, the closing is
''' typed, and litres and value follow. Saving posts each fuel's sale to the pump cash under the
''' integration "VENDA DE COMBUSTIVEIS", with DadosInterno "BOMBA|@|sub-till|@|", as
''' MovimentoBombaPorComb does; the LMC book's table and the mechanical pumps' table post nothing.
''' MovimentoCaixaPista opens it with gString "CaixaPista|@|Incluir, Alterar or Excluir|@|date|@|
''' period|@|movement type|@|island|@|sub-till|@|standard entry|@|": it then works on that shift
''' alone and closes when done.
''' </summary>
Friend Class MovimentoBomba
    Inherits BaseMovimento

    Protected MovBomba As New CadastroDLL.cMovimentoBomba
    Private Bomba As New CadastroDLL.cBomba
    Private Configuracao As New CadastroDLL.cConfiguracao
    Private IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Private MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista

    Private lOpcao As Short '0-Consulta, 1-Inclusão, 2-Alteração
    ''' <summary>The shift on screen; Cancelar returns to it and Alterar writes it again.</summary>
    Private lData As Date, lPeriodo As Short, lIlha As Short, lSubCaixa As Short
    ''' <summary>
    ''' Handed in by MovimentoCaixaPista; lCxPeriodo above 0 marks the screen as opened from there.
    ''' Opened directly, the entries go to movement type 2 and standard entry 7.
    ''' </summary>
    Private lCxPeriodo As Short, lCxTipoMovimento As Short = 2, lCxCodigoLancamentoPadrao As Short = 7
    Private lCxDataDigitacao As Date, lCxHoraDigitacao As Date
    ''' <summary>Columns: nozzle, fuel, price, opening, closing, litres, value.</summary>
    Private Grade As DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf MovimentoBomba_KeyDown
    End Sub

    ''' <summary>The table the readings go to; MovimentoBombaMec points it at its own.</summary>
    Protected Overridable Sub InicializaVariaveis()
        If gNomeUsuario = "L.M.C." Then
            MovBomba.NomeTabela = "Movimento_Bomba_LMC"
            Text = Text & " - LMC"
        End If
    End Sub

    Private Sub MovimentoBomba_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
        InicializaVariaveis()
        GravaAuditoria(1, Me.Name, 1, "")
        If Configuracao.LocalizarCodigo(gEmpresa) Then
            ' Period and island n sit at index n - 1.
            For lValor As Short = 1 To Configuracao.QuantidadePeriodos
                cboPeriodo.Items.Add(CStr(lValor))
            Next
            For lValor As Short = 1 To Configuracao.QuantidadeIlha
                cboIlha.Items.Add(CStr(lValor))
            Next
        End If
        CriaColunasGrid()
        If RetiraGString(1) = "CaixaPista" Then
            AjustaCaixaPista()
        Else
            MostraMovimento()
        End If
    End Sub

    Private Sub MovimentoBomba_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GravaAuditoria(1, Me.Name, 11, "")
        FinalizaProcessoCaixa()
    End Sub

    ''' <summary>
    ''' Fields of the till's string: 2 the action, 3 date, 4 period, 5 movement type, 6 island, 7
    ''' sub-till, 8 standard entry. The shift is the till's, so its key stays locked. A till entry
    ''' with no readings behind it is answered "EXCLUSAO ESPECIAL|@|" on Excluir: the till then
    ''' deletes its entry itself.
    ''' </summary>
    Private Sub AjustaCaixaPista()
        Dim lString As String = gString
        Dim lAcao As String = RetiraString(2, lString)

        gString = ""
        lData = CDate(RetiraString(3, lString))
        lPeriodo = Val(RetiraString(4, lString))
        lCxPeriodo = lPeriodo
        lCxTipoMovimento = Val(RetiraString(5, lString))
        lIlha = Val(RetiraString(6, lString))
        lSubCaixa = Val(RetiraString(7, lString))
        lCxCodigoLancamentoPadrao = Val(RetiraString(8, lString))

        If lAcao = "Incluir" Then
            btnNovo_Click(btnNovo, New System.EventArgs())
        ElseIf MovBomba.LocalizarData(gEmpresa, lData, lPeriodo, lIlha, lSubCaixa) Then
            AtualizaTela()
            If lAcao = "Alterar" Then
                btnAlterar_Click(btnAlterar, New System.EventArgs())
            Else
                btnExcluir_Click(btnExcluir, New System.EventArgs())
            End If
        Else
            If lAcao = "Excluir" Then gString = "EXCLUSAO ESPECIAL|@|"
            btnSair_Click(btnSair, New System.EventArgs())
        End If
    End Sub

    ''' <summary>Editing shows Ok and Cancelar and opens the data; browsing, the other buttons.</summary>
    Private Sub Botoes(ByVal pEditando As Boolean)
        btnNovo.Enabled = Not pEditando
        btnAlterar.Enabled = Not pEditando
        btnExcluir.Enabled = Not pEditando
        btnSair.Enabled = Not pEditando
        grbMove.Visible = Not pEditando
        btnOk.Visible = pEditando
        btnCancelar.Visible = pEditando
        grbDados.Enabled = pEditando
    End Sub

    ''' <summary>
    ''' Shows the shift held in lData to lSubCaixa, or the company's last one when it is gone. With
    ''' none, only Novo and Sair stay on.
    ''' </summary>
    Private Sub MostraMovimento()
        lOpcao = 0
        Botoes(False)
        If MovBomba.LocalizarData(gEmpresa, lData, lPeriodo, lIlha, lSubCaixa) OrElse MovBomba.LocalizarUltimoCombustivel(gEmpresa, "") Then
            AtualizaTela()
        Else
            btnAlterar.Enabled = False
            btnExcluir.Enabled = False
            grbMove.Visible = False
            dgDados.DataSource = Nothing
        End If
    End Sub

    Private Sub AtualizaTela()
        lData = MovBomba.Data
        lPeriodo = MovBomba.Periodo
        lIlha = MovBomba.NumeroIlha
        lSubCaixa = MovBomba.SubCaixa
        MostraChave()
        AtualizaDataGrid(False)
    End Sub

    Private Sub MostraChave()
        txtData.Text = Format(lData, "dd/MM/yyyy")
        cboPeriodo.SelectedIndex = lPeriodo - 1
        cboIlha.SelectedIndex = lIlha - 1
        txtSubCaixa.Text = Format(lSubCaixa, "000")
    End Sub

    Private Sub HabilitaChave(ByVal pHabilita As Boolean)
        txtData.Enabled = pHabilita
        cboPeriodo.Enabled = pHabilita
        cboIlha.Enabled = pHabilita
        txtSubCaixa.Enabled = pHabilita
    End Sub

    ''' <summary>
    ''' Only the closing is typed; the price and the opening too where the configuration allows it
    ''' or the user's level is below 5.
    ''' </summary>
    Private Sub CriaColunasGrid()
        Dim lEstilo As New DataGridTableStyle With {.MappingName = "Grade"}
        Dim lColunas(,) As String = {{"Codigo da Bomba", "Bico", "30", ""}, {"NomeCombustivel", "Combustível", "130", ""},
                                     {"Preco de Venda", "Vlr.Litro", "60", "##,##0.0000"}, {"Abertura", "Abertura", "75", "n"},
                                     {"Encerrante", "Encerrante", "75", "n"}, {"Quantidade da Saida", "Qtd.Saída", "65", "n"},
                                     {"ValorTotal", "Valor Total", "70", "n"}}
        For lIndice As Integer = 0 To lColunas.GetUpperBound(0)
            Dim lDigita As Boolean = lIndice = 4 Or (lIndice = 2 And (Configuracao.AlteraPrecoMovimentoBomba Or gNivelAcesso < 5)) _
                                     Or (lIndice = 3 And (Configuracao.AlteraAberturaBomba Or gNivelAcesso < 5))
            lEstilo.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = lColunas(lIndice, 0), .HeaderText = lColunas(lIndice, 1),
                                         .Width = CInt(lColunas(lIndice, 2)), .Format = lColunas(lIndice, 3), .NullText = "", .ReadOnly = Not lDigita})
        Next
        dgDados.TableStyles.Add(lEstilo)
    End Sub

    ''' <summary>
    ''' Fills the grid for the shift shown in the key fields. A new shift lists the island's nozzles
    ''' from the Bomba register, each opening (and closing, so litres start at 0) at the nozzle's
    ''' last closing before the shift; a stored shift lists its own rows.
    ''' </summary>
    Private Sub AtualizaDataGrid(ByVal pNovo As Boolean)
        Dim lSQl As String
        Dim lTabela As String = MovBomba.NomeTabela

        Grade = New DataTable("Grade")
        For Each lColuna As String In {"Codigo da Bomba", "NomeCombustivel", "Preco de Venda", "Abertura", "Encerrante", "Quantidade da Saida", "ValorTotal"}
            Grade.Columns.Add(lColuna, If(lColuna = "NomeCombustivel", GetType(String), GetType(Decimal)))
        Next
        If pNovo Then
            lSQl = "SELECT Bomba.Codigo, Combustivel.Nome, Bomba.[Preco de Venda]"
            lSQl = lSQl & "  FROM Bomba, Combustivel"
            lSQl = lSQl & " WHERE Bomba.Empresa = " & gEmpresa
            lSQl = lSQl & "   AND Bomba.[Numero da Ilha] = " & Val(cboIlha.Text)
            lSQl = lSQl & "   AND Combustivel.Empresa = Bomba.Empresa"
            lSQl = lSQl & "   AND Combustivel.Codigo = Bomba.[Tipo de Combustivel]"
            lSQl = lSQl & " ORDER BY Bomba.Codigo"
        Else
            lSQl = "SELECT " & lTabela & ".[Codigo da Bomba], Combustivel.Nome, " & lTabela & ".[Preco de Venda], " & lTabela & ".Abertura, " & lTabela & ".Encerrante"
            lSQl = lSQl & "  FROM " & lTabela & ", Combustivel"
            lSQl = lSQl & " WHERE " & lTabela & ".Empresa = " & gEmpresa
            lSQl = lSQl & "   AND " & lTabela & ".Data = " & preparaData(lData)
            lSQl = lSQl & "   AND " & lTabela & ".Periodo = " & lPeriodo
            lSQl = lSQl & "   AND " & lTabela & ".[Numero da Ilha] = " & lIlha
            lSQl = lSQl & "   AND " & lTabela & ".SubCaixa = " & lSubCaixa
            lSQl = lSQl & "   AND Combustivel.Empresa = " & lTabela & ".Empresa"
            lSQl = lSQl & "   AND Combustivel.Codigo = " & lTabela & ".[Tipo de Combustivel]"
            lSQl = lSQl & " ORDER BY " & lTabela & ".[Codigo da Bomba]"
        End If
        For Each lLinha As DataRow In MovBomba.MontaDS(lSQl).Tables(0).Rows
            Dim lAbertura As Decimal
            If pNovo Then
                lAbertura = MovBomba.LocalizarMovimentoBicoAntesDe(gEmpresa, CDate(txtData.Text), Val(cboPeriodo.Text), Val(cboIlha.Text), Val(txtSubCaixa.Text), lLinha(0))
            Else
                lAbertura = lLinha("Abertura")
            End If
            Grade.Rows.Add(lLinha(0), lLinha(1), lLinha(2), lAbertura, If(pNovo, lAbertura, lLinha("Encerrante")))
        Next
        ' The nozzles come from the register: no row is added on the grid.
        Grade.DefaultView.AllowNew = False
        dgDados.DataSource = Grade
        CalculaColunasGrid()
    End Sub

    ''' <summary>Litres are closing minus opening, and value litres times price.</summary>
    Private Sub CalculaColunasGrid()
        Dim lQuantidade As Decimal = 0
        Dim lValor As Decimal = 0

        For Each lLinha As DataRow In Grade.Rows
            If Not IsDBNull(lLinha("Preco de Venda")) Then
                lLinha("Quantidade da Saida") = lLinha("Encerrante") - lLinha("Abertura")
                lLinha("ValorTotal") = lLinha("Quantidade da Saida") * lLinha("Preco de Venda")
                lQuantidade = lQuantidade + lLinha("Quantidade da Saida")
                lValor = lValor + lLinha("ValorTotal")
            End If
        Next
        lblTotalQtd.Text = Format(lQuantidade, "n")
        lblTotalValor.Text = Format(lValor, "n")
    End Sub

    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        If Not IsDate(txtData.Text) Then
            MessageBox.Show("Informe a data do movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtData.Focus()
        ElseIf cboPeriodo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha um período.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodo.Focus()
        ElseIf cboIlha.SelectedIndex = -1 Then
            MessageBox.Show("Escolha uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboIlha.Focus()
        ElseIf Not (Val(txtSubCaixa.Text) > 0) Then
            MessageBox.Show("Informe o número do sub-caixa.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSubCaixa.Focus()
        ElseIf lOpcao = 1 AndAlso MovBomba.ExisteMovimentoCombustivel(gEmpresa, CDate(txtData.Text), Val(cboPeriodo.Text), Val(cboIlha.Text), Val(txtSubCaixa.Text), "") Then
            MessageBox.Show("Movimento existente!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Grade.Rows.Count = 0 Then
            MessageBox.Show("Não há bicos nesta ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            For Each lLinha As DataRow In Grade.Rows
                If IsDBNull(lLinha("Preco de Venda")) OrElse lLinha("Preco de Venda") = 0 Then
                    MessageBox.Show("Informe o preço de venda do bico " & lLinha(0) & ".", "Dados Incorreto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                ElseIf lLinha("Encerrante") < lLinha("Abertura") Then
                    MessageBox.Show("O encerrante final do bico " & lLinha(0) & " não pode ser menor que " & lLinha("Abertura") & ".", "Dados Incorreto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Function
                End If
            Next
            ValidaCampos = True
        End If
    End Function

    ''' <summary>One row per nozzle; fuel, tank and cost come from the Bomba register.</summary>
    Private Function AtualizaTabela() As Boolean
        AtualizaTabela = True
        For Each lLinha As DataRow In Grade.Rows
            With MovBomba
                .Empresa = gEmpresa
                .Data = lData
                .Periodo = lPeriodo
                .NumeroIlha = lIlha
                .SubCaixa = lSubCaixa
                .CodigoBomba = lLinha("Codigo da Bomba")
                If Bomba.LocalizarCodigo(gEmpresa, .CodigoBomba) Then
                    .TipoCombustivel = Bomba.TipoCombustivel
                    .NumeroTanque = Bomba.NumeroTanque
                    .PrecoCusto = Bomba.PrecoCusto
                End If
                .PrecoVenda = lLinha("Preco de Venda")
                .Abertura = lLinha("Abertura")
                .Encerrante = lLinha("Encerrante")
                .QuantidadeSaida = lLinha("Quantidade da Saida")
                If Not .Incluir Then AtualizaTabela = False
            End With
        Next
    End Function

    ''' <summary>
    ''' Only Movimento_Bomba's readings are sold through the pump cash, and only when the company
    ''' has the integration.
    ''' </summary>
    Private Function IntegraCaixa() As Boolean
        IntegraCaixa = False
        If MovBomba.NomeTabela = "Movimento_Bomba" Then
            If IntegracaoCaixa.LocalizarNome(gEmpresa, "VENDA DE COMBUSTIVEIS") Then
                IntegraCaixa = True
            Else
                MessageBox.Show("Não existe a integração=VENDA DE COMBUSTIVEIS.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Function

    ''' <summary>
    ''' The sale of each fuel on the grid, keyed by the complement of its cash entry: the fuel's name
    ''' (27 characters) and " Per:p Ilha:i SubCx:nnn", as the other pump screens write it. Values
    ''' are rounded to cents nozzle by nozzle.
    ''' </summary>
    Private Function VendaCombustivel() As Dictionary(Of String, Decimal)
        Dim lVendas As New Dictionary(Of String, Decimal)
        For Each lLinha As DataRow In Grade.Rows
            Dim lComplemento As String = Mid(Mid(lLinha("NomeCombustivel"), 1, 27) & " Per:" & lPeriodo & " Ilha:" & lIlha & " SubCx:" & Format(lSubCaixa, "000"), 1, 50)
            If Not lVendas.ContainsKey(lComplemento) Then lVendas.Add(lComplemento, 0)
            lVendas(lComplemento) = lVendas(lComplemento) + Math.Round(CDec(lLinha("ValorTotal")), 2)
        Next
        Return lVendas
    End Function

    ''' <summary>
    ''' One entry per fuel sold. With no sale at all a single entry of zero is still posted, so the
    ''' shift keeps its line in the till. An alteration keeps the typing stamp of the entries it
    ''' replaces.
    ''' </summary>
    Private Sub IncluiMovimentoCaixa()
        Dim lVendas As Dictionary(Of String, Decimal) = VendaCombustivel()

        For Each lVenda As KeyValuePair(Of String, Decimal) In lVendas
            If lVenda.Value = 0 And lVendas.Values.Sum() <> 0 Then Continue For
            With MovCaixaPista
                .Empresa = gEmpresa
                .Data = lData
                .NumeroMovimento = 1
                .Valor = lVenda.Value
                .NumeroDocumento = ""
                .CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
                .Complemento = lVenda.Key
                .NumeroContaDebito = IntegracaoCaixa.ContaDebito
                .NumeroContaCredito = IntegracaoCaixa.ContaCredito
                .TipoMovimento = lCxTipoMovimento
                .CodigoUsuario = gUsuario
                .Periodo = lPeriodo
                .NumeroIlha = lIlha
                .DadosInterno = "BOMBA|@|" & Format(lSubCaixa, "000") & "|@|"
                .CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
                If lOpcao = 1 Then
                    .DataDigitacao = Today
                    .HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                    .DataAlteracao = CDate("00:00:00")
                    .HoraAlteracao = CDate("00:00:00")
                Else
                    .DataDigitacao = lCxDataDigitacao
                    .HoraDigitacao = lCxHoraDigitacao
                    .DataAlteracao = Today
                    .HoraAlteracao = CDate(Format(Now, "HH:mm:ss"))
                End If
                If Not .Incluir Then
                    MessageBox.Show("Não foi integrado no caixa o valor=" & Format(lVenda.Value, "n"), "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End With
            If lVenda.Value = 0 Then Exit For
        Next
    End Sub

    ''' <summary>Deletes the shift's cash entries, found by complement on the credit account.</summary>
    Private Sub ExcluiMovimentoCaixa()
        For Each lComplemento As String In VendaCombustivel().Keys
            If MovCaixaPista.LocalizarRegistroEspecial(gEmpresa, lData, lPeriodo, lIlha, lComplemento, IntegracaoCaixa.ContaCredito, "C", "") Then
                lCxDataDigitacao = MovCaixaPista.DataDigitacao
                lCxHoraDigitacao = MovCaixaPista.HoraDigitacao
                If Not MovCaixaPista.Excluir(gEmpresa, lData, MovCaixaPista.NumeroMovimento) Then
                    MessageBox.Show("Não foi excluído o movimento do caixa!", "Erro de Integridade.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Next
    End Sub

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        lOpcao = 1
        Botoes(True)
        If lCxPeriodo = 0 Then
            lData = Today
            lPeriodo = 1
            lIlha = 1
            lSubCaixa = 999
        End If
        MostraChave()
        HabilitaChave(lCxPeriodo = 0)
        AtualizaDataGrid(True)
        dgDados.Focus()
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        Botoes(True)
        ' Only the readings change; the shift keeps its key.
        HabilitaChave(False)
        dgDados.Focus()
    End Sub

    ''' <summary>Deletes the shift's readings and their cash entries.</summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4, "")
        If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            GravaAuditoria(1, Me.Name, 10, "Data:" & txtData.Text & " Periodo:" & lPeriodo & " Ilha:" & lIlha & " N.SubCx:" & lSubCaixa)
            If MovBomba.ExcluirMovimento(gEmpresa, lData, lPeriodo, lIlha, lSubCaixa) Then
                If IntegraCaixa() Then ExcluiMovimentoCaixa()
            Else
                MessageBox.Show("Registro não excluido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        Conclui()
    End Sub

    ''' <summary>
    ''' An alteration deletes the shift's rows and cash entries and writes them again. Opened from
    ''' the till, the screen closes afterwards.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Not ValidaCampos() Then Exit Sub
        CalculaColunasGrid()
        lData = CDate(txtData.Text)
        lPeriodo = Val(cboPeriodo.Text)
        lIlha = Val(cboIlha.Text)
        lSubCaixa = Val(txtSubCaixa.Text)
        GravaAuditoria(1, Me.Name, 10, "Data:" & txtData.Text & " Periodo:" & lPeriodo & " Ilha:" & lIlha & " N.SubCx:" & lSubCaixa)

        Dim lIntegra As Boolean = IntegraCaixa()
        If lOpcao = 2 Then
            If lIntegra Then ExcluiMovimentoCaixa()
            MovBomba.ExcluirMovimento(gEmpresa, lData, lPeriodo, lIlha, lSubCaixa)
        End If
        If AtualizaTabela() Then
            If lIntegra Then IncluiMovimentoCaixa()
        Else
            MessageBox.Show("Não foi possível gravar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Conclui()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        Conclui()
    End Sub

    ''' <summary>Opened from the till, the screen closes; otherwise it shows the shift again.</summary>
    Private Sub Conclui()
        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        Else
            MostraMovimento()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>Shift by shift, island by island, over every fuel.</summary>
    Private Sub Navega(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click, btnAnterior.Click, btnProximo.Click, btnUltimo.Click
        Dim lAchou As Boolean
        If sender Is btnPrimeiro Then
            lAchou = MovBomba.LocalizarPrimeiroCombustivel(gEmpresa, "")
        ElseIf sender Is btnAnterior Then
            lAchou = MovBomba.LocalizarAnteriorCombustivel("")
        ElseIf sender Is btnProximo Then
            lAchou = MovBomba.LocalizarProximoCombustivel("")
        Else
            lAchou = MovBomba.LocalizarUltimoCombustivel(gEmpresa, "")
        End If
        If lAchou Then
            AtualizaTela()
        Else
            MessageBox.Show(If(sender Is btnProximo, "Fim de Arquivo.", If(sender Is btnAnterior, "Início de Arquivo.", "Não há registros nesta empresa.")), "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>A new shift's key typed anew lists that island's nozzles again.</summary>
    Private Sub Chave_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Leave, cboPeriodo.Leave, cboIlha.Leave, txtSubCaixa.Leave
        If lOpcao = 1 And IsDate(txtData.Text) And cboPeriodo.SelectedIndex <> -1 And cboIlha.SelectedIndex <> -1 Then AtualizaDataGrid(True)
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        If lOpcao <> 0 Then CalculaColunasGrid()
    End Sub

    Private Sub MovimentoBomba_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub

End Class
