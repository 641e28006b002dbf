' Runs a product registration form: it loads lookup combos, shows the last product with its stock
' and sub-stock data, and prepares new-product entry. Load fills the combos, reads two settings
' and, unless lFlagCadastro says otherwise, either enters insert mode from values in gString or
' shows the last product through AtualizaTela. AtualizaTela fills the controls from Produto and
' refreshes the sub-stock grid. AtualizaTabela and AtualizaTabelaEstoquePadrao copy the controls
' back into Produto and EstoquePadrao. lOpcao (0 none, 1 insert, 2 change, 3 delete) decides which
' fields AtualizaTabela resets.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class cadastro_produto
    Inherits System.Windows.Forms.Form

    Private Sub cadastro_produto_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate

        ' Load reads this flag: when it is 1, Load skips initialization and only resets the flag
        ' to 0.
        lFlagCadastro = 1

    End Sub
    Private Sub cadastro_produto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = System.Windows.Forms.Cursors.Arrow 'seta cursor padrao do mouse

        CentraForm(Me)

        Dim lParam As String

        lParam = ""

        ' Writes an opening audit entry with code 1; Finaliza writes code 11 on close.
        Call GravaAuditoria(1, Me.Name, 1, CStr(gEmpresa) + "-" + gNomeEmpresa)

        Dim ds As DataSet

        ds = Grupo.MontaDS("SELECT Codigo, Nome FROM Grupo ORDER BY Nome")

        cboGrupo.DataSource = ds.Tables("Grupo").DefaultView

        cboGrupo.DisplayMember = "Nome"

        cboGrupo.ValueMember = "Codigo"

        ' Carrega Sub Grupo

        ds = SubGrupo.MontaDS("SELECT Codigo, Nome FROM Sub_Grupo ORDER BY Nome")

        cboSubGrupo.DataSource = ds.Tables("Sub_Grupo").DefaultView

        cboSubGrupo.DisplayMember = "Nome"

        cboSubGrupo.ValueMember = "Codigo"

        ' Carrega Aliquota

        ds = Aliquota.MontaDS("SELECT Codigo, Nome FROM Aliquota ORDER BY Nome")

        cboAliquota.DataSource = ds.Tables("Aliquota").DefaultView

        cboAliquota.DisplayMember = "Nome"

        cboAliquota.ValueMember = "Codigo"

        ' Carrega TicketCarProduto

        ds = TicketCarProduto.MontaDS("SELECT Codigo, Nome FROM TicketCarProduto ORDER BY Nome")

        cboTCS.DataSource = ds.Tables("TicketCarProduto").DefaultView

        cboTCS.DisplayMember = "Nome"

        cboTCS.ValueMember = "Codigo"

        ' Carrega Combustivel

        ds = Combustivel.MontaDS("SELECT Codigo, Nome FROM Combustivel WHERE Empresa = " + CStr(gEmpresa) + " ORDER BY Nome")

        cboCombustivel.DataSource = ds.Tables("Combustivel").DefaultView

        cboCombustivel.DisplayMember = "Nome"

        cboCombustivel.ValueMember = "Codigo"

        ' Carrega configuracao 1. Prioriza Seguranca

        If ConfiguracaoDiversa.LocalizarCodigo(1, "Prioriza Segurança") Then

            lPriorizaSeguranca = ConfiguracaoDiversa.Verdadeiro

        End If

        ' Carrega configuracao 2. Novo Produto Menor Que

        If ConfiguracaoDiversa.LocalizarCodigo(1, "Novo Produto Menor Que") Then

            lCodigoMenorQue = ConfiguracaoDiversa.Codigo

        End If

        ' Se mudou a empresa busca novamente o ultimo

        If gEmpresa <> lEmpresa Then

            lFlagCadastro = 0

        End If

        '--------------------------------------------

        If lFlagCadastro = 0 Then

            lOpcao = 0 ' 0-operacao nula

            lEmpresa = gEmpresa

            DesativaBotoes()

            ' RetiraGString positions 1 to 5 are read as a command followed by name, unit, barcode
            ' and cost price.
            lParam = RetiraGString(1)


            If lParam = "INCLUIR" Then

                ' Setting this makes Finaliza call FinalizaProcessoCaixa when the form closes.
                lCadastrar1Apenas = True

                btnNovo_Click(btnNovo, New System.EventArgs())

                txt_nome.Text = RetiraGString(2)

                txt_unidade.Text = RetiraGString(3)

                txt_codigo_barra.Text = RetiraGString(4)

                txt_preco_custo.Text = RetiraGString(5)

                ' Clearing gString keeps the same prefilled values from being read again on a
                ' later load.
                gString = ""


            Else

                ' On success AtualizaTela shows the product; otherwise only Novo and Sair are
                ' enabled, so an empty table can still get its first product.
                If Produto.LocalizarUltimo() = True Then ' carrega todas as variaveis de acordo com o codigo lido

                    AtualizaTela()

                    ' Ativa botoes

                    AtivaBotoes()

                Else

                    Me.btnNovo.Enabled = True

                    Me.btnSair.Enabled = True

                End If

                Me.btnNovo.Focus()

            End If

        Else

            lFlagCadastro = 0

        End If


    End Sub
    Private Sub cadastro_produto_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

        Call Finaliza()

    End Sub
    Private Sub AtivaBotoes()

        Me.btnNovo.Enabled = True
        Me.btnAlterar.Enabled = True
        Me.btnPesquisa.Enabled = True
        Me.btnExcluir.Enabled = True
        Me.btnSair.Enabled = True
        Me.btnOk.Visible = False
        Me.btnCancelar.Visible = False
        Me.grpbMove.Visible = True
        Me.txt_codigo.Enabled = True

        ' With the safety setting on, access level 3 or higher cannot create or delete, though it
        ' can still change and search.
        If lPriorizaSeguranca And gNivelAcesso >= 3 Then

            Me.btnNovo.Enabled = False
            Me.btnExcluir.Enabled = False

        End If

    End Sub
    Private Sub AtualizaGrid()

        Dim ds As New DataSet

        lQtdGrid = 0

        ' Must run first because it creates the lTableStyle added to the grid below, and its
        ' MappingName must match the DataMember.
        Call CriaColunasGrid(lNomeTabela)

        ' ---------------------------------------------------------------

        lSQl = "SELECT " & lNomeTabela & ".[Codigo do Tipo do SubEstoque], TipoSubEstoque.Nome, "

        lSQl = lSQl & lNomeTabela & ".Quantidade, " & lNomeTabela & ".Observacao"


        lSQl = lSQl & "  FROM " & lNomeTabela & ", TipoSubEstoque"

        lSQl = lSQl & " WHERE " & lNomeTabela & ".Empresa = " & gEmpresa

        ' Val turns the displayed code into a number, so "007" filters on 7.
        lSQl = lSQl & "   AND " & lNomeTabela & ".[Codigo do Produto] = " & Val(txt_codigo.Text)

        lSQl = lSQl & "   AND TipoSubEstoque.Codigo = " & lNomeTabela & ".[Codigo do Tipo do SubEstoque]"

        lSQl = lSQl & " ORDER BY " & lNomeTabela & ".[Codigo do Tipo do SubEstoque]"

        ' ---------------------------------------------------------------

        Try

            ds = EstoquePadrao.MontaDS(lSQl)

            With dtgEstoque

                .TableStyles.Clear()

                .TableStyles.Add(lTableStyle)

                .DataSource = ds

                .DataMember = lNomeTabela 'Se Não definir o membro -> não funciona

                ' lQtdGrid sets how many rows AtualizaTabelaEstoquePadrao writes back; if the
                ' query fails it stays 0 and nothing is saved.
                lQtdGrid = ds.Tables(0).Rows.Count

            End With

        Catch

            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally

        End Try

    End Sub
    Private Sub AtualizaGridInclusao()

        Dim ds As New DataSet

        lQtdGrid = 0

        Call CriaColunasGrid(lNomeTabela)

        ' -----------------------------------------------------------------------------------------

        lSQl = "SELECT TipoSubEstoque.Codigo AS [Codigo do Tipo do SubEstoque], TipoSubEstoque.Nome, "

        lSQl = lSQl & "0 AS Quantidade, " & preparaTexto("") & " AS Observacao"

        lSQl = lSQl & "  FROM TipoSubEstoque"

        lSQl = lSQl & " ORDER BY Codigo ASC"

        ' -----------------------------------------------------------------------------------------

        Try

            ds = EstoquePadrao.MontaDS(lSQl)

            With dtgEstoque

                .TableStyles.Clear()

                .TableStyles.Add(lTableStyle)

                .DataSource = ds

                .DataMember = lNomeTabela 'Se Não definir o membro -> não funciona

                lQtdGrid = ds.Tables(0).Rows.Count


            End With

        Catch

            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally


        End Try

    End Sub
    Private Sub AtualizaTabela()


        Produto.CodigoGrupo = Val(cboGrupo.SelectedValue)
        ' The code is copied as text; Inclui and AtualizaTela keep it zero-padded to three digits.
        Produto.Codigo = txt_codigo.Text

        Produto.CodigoBarra = txt_codigo_barra.Text

        Produto.Nome = txt_nome.Text

        Produto.Unidade = txt_unidade.Text

        Produto.PrecoCusto = fValidaValor(txt_preco_custo.Text)

        Produto.MargemLucroDesejada = fValidaValor(txt_margem_lucro_desejada.Text)

        Produto.PrecoVenda = fValidaValor(txt_preco_venda.Text)

        Produto.EstoqueMinimo = fValidaValor(txt_quantidade_minima.Text)

        Produto.EstoqueMaximo = fValidaValor(txt_quantidade_maxima.Text)

        ' An invalid or empty date is stored as "00:00:00", and AtualizaTela turns that value back
        ' into a blank field.
        If IsDate(txtDataUltimaCompra.Text) Then

            Produto.DataUltimaCompra = txtDataUltimaCompra.Text

        Else

            Produto.DataUltimaCompra = "00:00:00"

        End If

        If IsDate(txtDataAcerto.Text) Then

            Produto.DataAcerto = txtDataAcerto.Text

        Else

            Produto.DataAcerto = "00:00:00"

        End If

        ' Only an insert zeroes previous cost, average cost and physical stock; a change keeps the
        ' values already held in Produto.
        If lOpcao = 1 Then

            Produto.PrecoCustoAnterior = 0

            Produto.PrecoCustoMedio = 0

            Produto.EstoqueFisico = 0

        End If


        Produto.Inativo = chk_inativo.CheckState

        Produto.Comissao = chk_comissao.CheckState

        Produto.CodigoAliquota = Val(cboAliquota.SelectedValue)

        Produto.CodigoSubGrupo = Val(cboSubGrupo.SelectedValue)

        Produto.ExclusivoPosto = chkExclusivoPosto.CheckState

        Produto.ExclusivoLoja = chkExclusivoLoja.CheckState

        ' Defaults to two spaces; a fuel type is taken only when the combo is enabled, which
        ' AtualizaTela allows only for group 4.
        Produto.TipoCombustivel = "  "
        If cboCombustivel.Enabled Then Produto.TipoCombustivel = cboCombustivel.SelectedValue

        Produto.DescontoEspecial = fValidaValor(txtDescontoEspecial.Text)

        Produto.ImprimeCupomFiscal = chbImprimeCupomFiscal.Checked

        Produto.PercentualComissao = fValidaValor(txtPercentualComissao.Text)
        If rbtComissaoPercentual.Checked Then
            Produto.ComissaoEmPercentual = True
        Else
            Produto.ComissaoEmPercentual = False
        End If

        Produto.CSTICMS = txtCstIcms.Text

        Produto.CSTIPI = txtCstIpi.Text

        Produto.CSTCOFINS = txtCstCofins.Text

        Produto.CSTPIS = txtCstPis.Text

        Produto.CodigoNCM = txtCodigoNCM.Text

        Produto.CodigoANP = txtCodigoANP.Text

        Produto.CEST = txtCEST.Text

        ' As above, type and service code are reset only on insert.
        If lOpcao = 1 Then

            Produto.TipoProduto = 0

            Produto.CodigoServico = 0

        End If

        ' Stored as text in the form "dd/MM/yyyy HH:mm:ss".
        Produto.DataAlteracao = Format(Now.Date, "dd/MM/yyyy") & " " & Format(Date.Now(), "HH:mm:ss")


        'Atualiza preco da bomba


        Bomba.PrecoVenda = fValidaValor(txt_preco_venda.Text)
    End Sub
    Private Function AtualizaTabelaEstoquePadrao() As Boolean

        AtualizaTabelaEstoquePadrao = False

        Try

            EstoquePadrao.Empresa = gEmpresa

            ' CLng throws on a non-numeric code, which lands in the Catch and returns False.
            EstoquePadrao.CodigoProduto = CLng(txt_codigo.Text)

            For lContador As Short = 0 To lQtdGrid - 1

                ' Grid columns 0, 2 and 3 are sub-stock type, quantity and observation; column 1,
                ' the name, is display only.
                EstoquePadrao.CodigoTipoSubEstoque = Val(dtgEstoque.Item(lContador, 0))
                EstoquePadrao.Quantidade = fValidaValor(dtgEstoque.Item(lContador, 2))
                EstoquePadrao.Observacao = dtgEstoque.Item(lContador, 3)

                ' The result is True only if every row's Incluir succeeds. With no rows, or on an
                ' exception, it stays False.
                If EstoquePadrao.Incluir Then

                    If lContador = 0 Then AtualizaTabelaEstoquePadrao = True

                Else

                    AtualizaTabelaEstoquePadrao = False

                End If

            Next lContador

        Catch

            AtualizaTabelaEstoquePadrao = False
            MessageBox.Show(ErrorToString(), "Erro: AtualizaTabelaEstoquePadrao!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally


        End Try

    End Function
    Private Sub AtualizaTela()

        ' lCodigo keeps the code of the product now shown.
        lCodigo = Produto.Codigo


        cboGrupo.SelectedValue = Produto.CodigoGrupo

        cboSubGrupo.SelectedValue = Produto.CodigoSubGrupo

        cboAliquota.SelectedValue = Produto.CodigoAliquota

        ' "#000" pads to at least three digits: 7 becomes "007", while 1234 stays "1234".
        txt_codigo.Text = VB6.Format(Produto.Codigo, "#000")

        txt_codigo_barra.Text = Produto.CodigoBarra

        txt_nome.Text = Produto.Nome

        txt_unidade.Text = Produto.Unidade

        txt_preco_custo.Text = VB6.Format(Produto.PrecoCusto, "####,##0.0000")

        txt_margem_lucro_desejada.Text = VB6.Format(Produto.MargemLucroDesejada, "##0.00")

        txt_preco_venda.Text = VB6.Format(Produto.PrecoVenda, "####,##0.0000")

        txtDescontoEspecial.Text = Format(Produto.DescontoEspecial, "##0.00")

        txt_quantidade_minima.Text = VB6.Format(Produto.EstoqueMinimo, "##,###,##0.00")

        txt_quantidade_maxima.Text = VB6.Format(Produto.EstoqueMaximo, "##,###,##0.00")

        If Estoque.LocalizarCodigo(gEmpresa, Produto.Codigo) Then

            lbl_quantidade_estoque.Text = VB6.Format(Estoque.Quantidade, "##,###,##0.00")

            ' A positive sale price in the company's stock record replaces the product's own price
            ' in the field.
            If Estoque.PrecoVenda > 0 Then

                txt_preco_venda.Text = VB6.Format(Estoque.PrecoVenda, "####,##0.0000")

            End If

        Else

            lbl_quantidade_estoque.Text = "0"

            ' A missing stock record gets the label "0", and the user can have one created for the
            ' company and product.
            If MessageBox.Show("Estoque não cadastrado!" & Chr(10) & _
                               "Deseja corrigir o problema automaticamente?", _
                               "Erro de Integridade", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

                Estoque.IncluiEstoqueEmpresa(gEmpresa, Produto.Codigo)

            End If

        End If

        ' Localiza cada registro na tabela de sub-estoque

        For lContadorX As Short = 1 To 3

            If Not SubEstoque.LocalizarCodigo(gEmpresa, Produto.Codigo, lContadorX) Then

                If MessageBox.Show("Sub-Estoque não cadastrado!" & Chr(10) & _
                               "Deseja corrigir o problema automaticamente?", _
                               "Erro de Integridade", _
                               MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then

                    SubEstoque.Empresa = gEmpresa

                    SubEstoque.CodigoProduto = Produto.Codigo

                    SubEstoque.CodigoTipoSubEstoque = lContadorX

                    SubEstoque.Quantidade = 0

                    SubEstoque.Incluir()

                End If

            End If

        Next lContadorX
        '--------------------------------

        If Produto.DataUltimaCompra <> "00:00:00" Then

            txtDataUltimaCompra.Text = Format(Produto.DataUltimaCompra, "dd/MM/yyyy")

        Else

            txtDataUltimaCompra.Text = ""

        End If

        If Produto.DataAcerto <> "00:00:00" Then

            txtDataAcerto.Text = Format(Produto.DataAcerto, "dd/MM/yyyy")

        Else

            txtDataAcerto.Text = ""

        End If

        If Produto.Comissao Then

            chk_comissao.CheckState = System.Windows.Forms.CheckState.Checked

        Else

            chk_comissao.CheckState = System.Windows.Forms.CheckState.Unchecked

        End If

        If Produto.Inativo Then

            chk_inativo.CheckState = System.Windows.Forms.CheckState.Checked

        Else

            chk_inativo.CheckState = System.Windows.Forms.CheckState.Unchecked

        End If

        If Produto.ExclusivoPosto Then

            chkExclusivoPosto.CheckState = System.Windows.Forms.CheckState.Checked

        Else

            chkExclusivoPosto.CheckState = System.Windows.Forms.CheckState.Unchecked

        End If

        If Produto.ExclusivoLoja Then

            chkExclusivoLoja.CheckState = System.Windows.Forms.CheckState.Checked

        Else

            chkExclusivoLoja.CheckState = System.Windows.Forms.CheckState.Unchecked

        End If

        chbImprimeCupomFiscal.Checked = Produto.ImprimeCupomFiscal

        If Produto.ComissaoEmPercentual Then
            rbtComissaoPercentual.Checked = True
        Else
            rbtComissaoValor.Checked = True
        End If
        txtPercentualComissao.Text = Format(Produto.PercentualComissao, "##0.00")

        ' The combo is cleared first so a product with no TicketCarDePara record shows blank
        ' instead of the previous product's value.
        cboTCS.SelectedIndex = -1
        cboTCS.SelectedValue = 0
        cboTCS.Text = ""

        If TicketCarDePara.LocalizarCodigo(Produto.Codigo) Then

            cboTCS.SelectedValue = TicketCarDePara.CodigoTCS

        End If

        ' Same reset for fuel before selecting the product's stored type.
        cboCombustivel.SelectedValue = -1
        cboCombustivel.Text = ""

        cboCombustivel.SelectedValue = Produto.TipoCombustivel

        ' The fuel combo is usable only for group 4, and AtualizaTabela reads it only when it is
        ' enabled.
        If cboGrupo.SelectedValue = 4 Then

            cboCombustivel.Enabled = True

        Else

            cboCombustivel.Enabled = False

        End If

        txtCstIcms.Text = Format(Produto.CSTICMS, "000")

        txtCstIpi.Text = Format(Produto.CSTIPI, "00")

        txtCstCofins.Text = Format(Produto.CSTCOFINS, "00")

        txtCstPis.Text = Format(Produto.CSTPIS, "00")

        txtCodigoNCM.Text = Produto.CodigoNCM

        txtCodigoANP.Text = Produto.CodigoANP

        txtCEST.Text = Produto.CEST


        Call AtualizaGrid()

        ' The data groups are left disabled, so the record is read-only until another action
        ' enables them.
        grpbDados.Enabled = False

        grpbDadosEstoque.Enabled = False

    End Sub
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)

        ' Cria 4 colunas no Grid

        lTableStyle = New DataGridTableStyle

        lTableStyle.MappingName = pNomeTabela

        Dim lColuna As New DataGridTextBoxColumn

        ' Tipo Sub Estoque
        With lColuna

            ' Mapping names must match the column names or aliases returned by the queries in
            ' AtualizaGrid and AtualizaGridInclusao, or the column stays empty.
            .MappingName = "Codigo do Tipo do SubEstoque"

            .HeaderText = "Cod.Sub-Est"

            .Width = 90

            .NullText = ""

            .ReadOnly = True


        End With

        lTableStyle.GridColumnStyles.Add(lColuna)

        lColuna = New DataGridTextBoxColumn

        With lColuna

            .MappingName = "Nome"

            .HeaderText = "Sub-Estoque"

            .Width = 140

            .NullText = ""

            .ReadOnly = True

        End With

        lTableStyle.GridColumnStyles.Add(lColuna)


        lColuna = New DataGridTextBoxColumn

        With lColuna

            .MappingName = "Quantidade"

            .HeaderText = "Quantidade"

            .Width = 70

            .NullText = ""

            .Format = "##,###,##0.00"

            .Alignment = HorizontalAlignment.Right

            ' Only Quantidade and Observacao are editable, and they are the values
            ' AtualizaTabelaEstoquePadrao reads back.
            .ReadOnly = False

        End With

        lTableStyle.GridColumnStyles.Add(lColuna)


        lColuna = New DataGridTextBoxColumn

        With lColuna

            .MappingName = "Observacao"

            .HeaderText = "Observação"

            .Width = 140

            .NullText = ""

            .ReadOnly = False

        End With

        lTableStyle.GridColumnStyles.Add(lColuna)

    End Sub
    Private Sub DesativaBotoes()

        ' Turns off everything, including OK and Cancel; callers then turn on only what the next
        ' mode needs, as Inclui does with OK and Cancel.
        Me.btnNovo.Enabled = False
        Me.btnAlterar.Enabled = False
        Me.btnPesquisa.Enabled = False
        Me.btnExcluir.Enabled = False
        Me.btnSair.Enabled = False

        Me.grpbMove.Visible = False
        Me.btnOk.Visible = False
        Me.btnCancelar.Visible = False


    End Sub
    Private Sub ExcluiTCS()

        ' The mapping is deleted only if one exists for the code; a failed delete shows a message
        ' and does not stop the caller.
        If TicketCarDePara.LocalizarCodigo(CLng(txt_codigo.Text)) Then

            If Not TicketCarDePara.Excluir(CLng(txt_codigo.Text)) Then

                MessageBox.Show("Não foi possível excluir registro TicketCarDePara!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End If


    End Sub
    Private Sub Finaliza()

        Call GravaAuditoria(1, Me.Name, 11, "")
        ' Clears the global open-form flag so the form can be opened again.
        gFormAberto = False

        If lCadastrar1Apenas Then

            Call FinalizaProcessoCaixa()
        End If

    End Sub
    Private Sub Inclui()

        ' Sets insert mode, which makes AtualizaTabela zero the stock and cost history fields.
        lOpcao = 1 ' 0-operacao nula / 1-inclusao / 2-alteracao / 3-exclusao

        ' Inibe botoes
        Call DesativaBotoes()

        Me.btnNovo.Enabled = False

        Me.btnOk.Visible = True
        Me.btnCancelar.Visible = True

        txt_codigo.Text = 0

        ' The new code is the highest existing code below the lCodigoMenorQue setting plus one: if
        ' that code is 41 the field shows "042", and with no such product it starts at "001".
        If Produto.LocalizarUltimoMenorQue(lCodigoMenorQue) Then

            txt_codigo.Text = Produto.Codigo

        End If

        txt_codigo.Text = VB6.Format(CInt(txt_codigo.Text) + 1, "#000")

    End Sub

End Class
