' Maintains the product records, one at a time, through a form that has three modes kept in
' lOpcao: browsing is 0, including is 1 and altering is 2. The field setups, the button handlers
' and the lost-focus handlers all branch on that mode. Navigation and search load a record into
' the shared Produto object, and AtualizaTela copies it onto the screen. Saving runs ValidaCampos,
' then AtualizaTabela copies the screen back into Produto, and then the matching EstoquePadrao
' rows are rebuilt. When RetiraGString(1) is "INCLUIR", the form opens straight into include mode,
' returns the new code through gString and closes after one save or cancel.
Option Explicit On

Imports CadastroDLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class CadastroProdutoConsumoImob
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 on Deactivate. Load treats 0 as a fresh start and otherwise only resets the flag to
	''' 0.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' Current mode: 0 browses, 1 includes a new product and 2 alters the shown one. Many handlers,
	''' and the Finally in btnOk_Click, branch on it.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Code of the record last shown or saved. Cancel and a finished save reload the screen from
	''' it, and Produto.Alterar uses it as the key.
	''' </summary>
	Dim lCodigo As Integer
	''' <summary>
	''' Company the form was loaded for. It starts at 0, so on the first Load any nonzero gEmpresa
	''' differs and forces initialisation.
	''' </summary>
	Dim lEmpresa As Short
    Dim lSQl As String

    Dim lTableStyle As DataGridTableStyle
    Dim lQtdGrid As Short

    Dim lNomeTabela As String = "EstoquePadrao"
    ''' <summary>
    ''' Defaults to True and is replaced by the "Prioriza Segurança" setting when that entry exists.
    ''' With gNivelAcesso of 3 or more it blocks Novo, Excluir and the cost field.
    ''' </summary>
    Dim lPriorizaSeguranca As Boolean = True
    ''' <summary>
    ''' True only when Load was started with "INCLUIR". It makes Ok and Cancel close the form and
    ''' makes Finaliza call FinalizaProcessoCaixa.
    ''' </summary>
    Dim lCadastrar1Apenas As Boolean = False


    ''' <summary>
    ''' Each of these CadastroDLL objects is created once per form and reused. PermiteExclusao
    ''' queries the movement objects to decide whether a product may be deleted.
    ''' </summary>
    Dim Aliquota As New CadastroDLL.cAliquota
    Dim BaixaNotaAbastecimento As New CadastroDLL.cBaixaNotaAbastecimento
    Dim ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Dim EntradaProduto As New CadastroDLL.cEntradaProduto
    Dim Estoque As New CadastroDLL.cEstoque
    Dim EstoquePadrao As New CadastroDLL.cEstoquePadrao
    Dim Grupo As New CadastroDLL.cGrupo
    Dim ListaServico As New CadastroDLL.cListaServico
    Dim MovimentoCupomFiscal As New CadastroDLL.cMovimentoCupomFiscal
    Dim MovimentoDescontoPersonalizado As New CadastroDLL.cMovDescontoPersonalizado
    Dim MovimentoLubrificante As New CadastroDLL.cMovimentoLubrificante
    Dim MovimentoNotaAbastecimento As New CadastroDLL.cMovimentoNotaAbastecimento
    Dim MovimentoVendaConveniencia As New CadastroDLL.cMovimentoVendaConveniencia
    Dim SubEstoque As New CadastroDLL.cSubEstoque
    Dim SubGrupo As New CadastroDLL.cSubGrupo


    ''' <summary>
    ''' Shared cursor over the product table. The Localizar calls position it, AtualizaTela reads
    ''' from it and AtualizaTabela writes into it, so its current state carries between handlers.
    ''' </summary>
    Dim Produto As New CadastroDLL.cProduto
    Dim ProdutoTipo As New CadastroDLL.cProdutoTipo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KeyDown is wired here rather than with Handles. The handler passes every key to
        ' TeclaFuncao together with the Ok and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf CadastroProdutoConsumoImob_KeyDown
    End Sub

    Private Sub CadastroProdutoConsumoImob_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub

    ''' <summary>
    ''' Fills the five lookup combos, each bound with Nome as the text shown and Codigo as the
    ''' value. It then reads the security setting and either starts an include or shows the last
    ''' product.
    ''' </summary>
    Private Sub CadastroProdutoConsumoImob_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lComp As String

        Cursor.Current = Cursors.Arrow
        CentraForm(Me)
        lComp = ""
        GravaAuditoria(1, Me.Name, 1, CStr(gEmpresa) & "-" & gNomeEmpresa)

        'carrega o grupo
        With cboGrupo
            .DataSource = Grupo.MontaDS("SELECT Codigo, Nome FROM Grupo ORDER BY Nome").Tables("Grupo").DefaultView
            .DisplayMember = "Nome"
            .ValueMember = "Codigo"
        End With

        'carrega o subgrupo
        With cboSubGrupo
            .DataSource = SubGrupo.MontaDS("SELECT Codigo, Nome FROM Sub_Grupo ORDER BY Nome").Tables("Sub_Grupo").DefaultView
            .DisplayMember = "Nome"
            .ValueMember = "Codigo"
        End With

        'carrega o servico
        With cboServico
            .DataSource = ListaServico.MontaDS("SELECT Codigo, Nome FROM ListaServico ORDER BY Nome").Tables("ListaServico").DefaultView
            .DisplayMember = "Nome"
            .ValueMember = "Codigo"
        End With

        'carrega a aliquota
        With cboAliquota
            .DataSource = Aliquota.MontaDS("SELECT Codigo, Nome FROM Aliquota ORDER BY Nome").Tables("Aliquota").DefaultView
            .DisplayMember = "Nome"
            .ValueMember = "Codigo"
        End With

        'carrega o tipo de produto
        With cboTipoProduto
            .DataSource = ProdutoTipo.MontaDS("SELECT Codigo, Nome FROM ProdutoTipo ORDER BY Nome").Tables("ProdutoTipo").DefaultView
            .DisplayMember = "Nome"
            .ValueMember = "Codigo"
        End With

        ' When the "Prioriza Segurança" entry is not found, the field keeps its default of True.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "Prioriza Segurança") Then
            lPriorizaSeguranca = ConfiguracaoDiversa.Verdadeiro
        End If

        ' A change of company since the last load forces the fresh-start branch. For example, with
        ' lEmpresa 0 and gEmpresa 2, the flag becomes 0 and lEmpresa becomes 2.
        If gEmpresa <> lEmpresa Then
            lFlagCadastro = 0
        End If
        If lFlagCadastro = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()
            ' When called for a single insert, gString is cleared and the form goes straight into
            ' Novo. Because lCadastrar1Apenas is set, Ok or Cancel will later close the form.
            If RetiraGString(1) = "INCLUIR" Then
                gString = ""
                lCadastrar1Apenas = True
                btnNovo_Click(btnNovo, New System.EventArgs())
            Else
                    ' With no products at all, only Novo and Sair are enabled, which leaves the
                    ' form in an empty browse state.
                    If Produto.LocalizarUltimo() Then
                        AtualizaTela()
                        AtivaBotoes()
                    Else
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                    End If
                btnNovo.Focus()
            End If
        Else
            lFlagCadastro = 0
        End If

    End Sub

    Private Sub CadastroProdutoConsumoImob_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Restores the browse-mode layout: it shows the navigation group and hides Ok and Cancel. The
    ''' security rule is applied after the general enabling, so it overrides it.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnPesquisa.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grpbMove.Visible = True
        txt_codigo.Enabled = True

        ' For example, with the setting on and an access level of 3, the Novo and Excluir buttons
        ' are disabled, while at level 2 they stay enabled.
        If lPriorizaSeguranca And gNivelAcesso >= 3 Then
            btnNovo.Enabled = False
            btnExcluir.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Copies the screen into Produto before Incluir or Alterar. A non-numeric code makes CInt
    ''' throw, and btnOk_Click's Catch receives the error.
    ''' </summary>
    Private Sub AtualizaTabela()


        Produto.CodigoGrupo = CShort(Val(cboGrupo.SelectedValue))
        Produto.Codigo = CInt(txt_codigo.Text)
        Produto.CodigoBarra = txt_codigo_barra.Text
        Produto.Nome = txt_nome.Text
        Produto.Unidade = txt_unidade.Text
        Produto.PrecoCusto = fValidaValor(Me.txt_preco_custo.Text)
        ' Only include mode sets these fields. In alter mode Produto still holds the values of the
        ' record loaded last, so those fields are written back unchanged.
        If lOpcao = 1 Then
            Produto.MargemLucroDesejada = 0
            Produto.EstoqueMinimo = 0
            Produto.EstoqueMaximo = 0
            Produto.DataUltimaCompra = CDate("00:00:00")
            Produto.DataAcerto = CDate("00:00:00")
            Produto.PrecoCustoAnterior = 0
            Produto.PrecoCustoMedio = 0
            Produto.EstoqueFisico = 0
            Produto.Inativo = False
            Produto.Comissao = False
            Produto.TipoCombustivel = "  "
            Produto.ExclusivoPosto = True
            Produto.ExclusivoLoja = True
            Produto.DescontoEspecial = 0
            Produto.ImprimeCupomFiscal = False
            Produto.PercentualComissao = 0
            Produto.ComissaoEmPercentual = False
            Produto.CSTICMS = 0
            Produto.CSTIPI = 0
            Produto.CSTCOFINS = 0
            Produto.CSTPIS = 0
        End If
        ' The sale price is taken from the same cost-price box, so the saved sale price always
        ' equals the cost price.
        Produto.PrecoVenda = fValidaValor(Me.txt_preco_custo.Text)
        Produto.CodigoAliquota = CShort(Val(cboAliquota.SelectedValue))
        Produto.CodigoSubGrupo = CShort(Val(cboSubGrupo.SelectedValue))
        Produto.TipoProduto = CShort(Val(cboTipoProduto.SelectedValue))
        Produto.CodigoNCM = txtCodigoNCM.Text
        Produto.CodigoServico = CShort(Val(cboServico.SelectedValue))
        ' The date is formatted to whole seconds and parsed back, so any fraction of a second is
        ' dropped.
        Produto.DataAlteracao = CDate(Format(Now.Date, "dd/MM/yyyy") & " " & Format(Date.Now, "HH:mm:ss"))

    End Sub

    ''' <summary>
    ''' Writes one EstoquePadrao row with zero quantity for each sub-stock type from 0 to 3, which
    ''' makes four rows. The value returned is the result of the last Incluir only. On an exception
    ''' it shows a message and returns whatever value was set before the error.
    ''' </summary>
    Private Function AtualizaTabelaEstoquePadrao() As Boolean
        Dim ContPos As Short
        AtualizaTabelaEstoquePadrao = False
        '  **************************************************
        '  * Atualiza tabela de Estoque Padrao            *
        '  **************************************************
        Try
            ' The company and product stay fixed across the loop; only the sub-stock type,
            ' quantity and note are reset for each row.
            EstoquePadrao.Empresa = gEmpresa
            EstoquePadrao.CodigoProduto = CInt(CLng(txt_codigo.Text))
            For ContPos = 0 To 3
                EstoquePadrao.CodigoTipoSubEstoque = ContPos
                EstoquePadrao.Quantidade = 0
                EstoquePadrao.Observacao = ""
                If EstoquePadrao.Incluir Then
                    AtualizaTabelaEstoquePadrao = True
                Else
                    AtualizaTabelaEstoquePadrao = False
                End If
            Next ContPos

        Catch excep As Exception
            MessageBox.Show(ErrorToString(), "Erro: AtualizaTabelaEstoquePadrao!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Shows the record held by Produto and stores its code in lCodigo. It then checks the
    ''' SubEstoque rows for types 1 to 3 and locks the data group, so editing needs Alterar or Novo.
    ''' </summary>
    Private Sub AtualizaTela()
        Dim ContPos As Short

        lCodigo = Produto.Codigo

        cboGrupo.SelectedValue = Produto.CodigoGrupo
        cboSubGrupo.SelectedValue = Produto.CodigoSubGrupo
        cboAliquota.SelectedValue = Produto.CodigoAliquota
        cboTipoProduto.SelectedValue = Produto.TipoProduto
        ' The service selection is cleared first, and then the stored service code is selected.
        cboServico.SelectedValue = -1
        cboServico.SelectedIndex = -1
        cboServico.SelectedValue = Produto.CodigoServico

        ' The "#000" format pads to at least three digits, so 7 is shown as "007" and 1234 as
        ' "1234".
        txt_codigo.Text = VB6.Format(Produto.Codigo, "#000")
        txt_codigo_barra.Text = Produto.CodigoBarra
        txt_nome.Text = Produto.Nome
        txt_unidade.Text = Produto.Unidade
        txt_preco_custo.Text = VB6.Format(Produto.PrecoCusto, "####,##0.0000")

        For ContPos = 1 To 3
            ' For each missing sub-stock of types 1 to 3, the user may have it created with zero
            ' quantity. If the user declines, the record is shown without it.
            If Not SubEstoque.LocalizarCodigo(gEmpresa, Produto.Codigo, ContPos) Then
                If MessageBox.Show("Sub-Estoque não cadastrado!" & vbLf & "Deseja corrigir o problema automaticamente?", "Erro de Integridade", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                    SubEstoque.Empresa = gEmpresa
                    SubEstoque.CodigoProduto = Produto.Codigo
                    SubEstoque.CodigoTipoSubEstoque = ContPos
                    SubEstoque.Quantidade = 0
                    SubEstoque.Incluir()
                End If
            End If
        Next ContPos

        txtCodigoNCM.Text = Produto.CodigoNCM
        grpbDados.Enabled = False
    End Sub

    ''' <summary>
    ''' Disables the action buttons and hides both the navigation group and Ok/Cancel. Callers then
    ''' re-enable only what their mode needs.
    ''' </summary>
    Private Sub DesativaBotoes()

        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisa.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False

        grpbMove.Visible = False

        btnOk.Visible = False
        btnCancelar.Visible = False

    End Sub

    ''' <summary>
    ''' Runs on Closed. It logs the exit, clears gFormAberto and, in single-insert mode, calls
    ''' FinalizaProcessoCaixa.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False

        If lCadastrar1Apenas Then
            FinalizaProcessoCaixa()
        End If

    End Sub

    ''' <summary>
    ''' Enters include mode and proposes the next code as the last product's code plus 1. For
    ''' example, a last code of 41 gives "042", and an empty table gives 0 + 1, which is "001".
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        txt_codigo.Text = CStr(0)
        If Produto.LocalizarUltimo() Then
            txt_codigo.Text = CStr(Produto.Codigo)
        End If

        txt_codigo.Text = VB6.Format(CInt(txt_codigo.Text) + 1, "#000")

    End Sub


    ''' <summary>
    ''' Clears every combo by setting both SelectedValue and SelectedIndex to -1, and empties every
    ''' text box. It does not change lOpcao.
    ''' </summary>
    Private Sub LimpaTela()

        cboGrupo.SelectedValue = -1
        cboGrupo.SelectedIndex = -1
        cboSubGrupo.SelectedValue = -1
        cboAliquota.SelectedValue = -1
        cboTipoProduto.SelectedIndex = -1
        cboTipoProduto.SelectedValue = -1
        cboTipoProduto.SelectedIndex = -1
        cboServico.SelectedValue = -1
        cboServico.SelectedIndex = -1

        txt_codigo.Text = ""
        txt_codigo_barra.Text = ""
        txt_nome.Text = ""
        txt_unidade.Text = ""
        txt_preco_custo.Text = ""
        txtCodigoNCM.Text = ""

    End Sub


    ''' <summary>
    ''' Returns "OK" when no linked data blocks deletion. Otherwise it returns each blocking reason
    ''' followed by "|@|", in the order the checks run. If any check throws, it returns CStr(False),
    ''' which is "False".
    ''' </summary>
    Public Function PermiteExclusao(ByVal pCodigoProduto As Integer) As String

        Try
            PermiteExclusao = ""
            If BaixaNotaAbastecimento.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Nota de Abastecimento Baixada|@|"
            End If
            ' Stock blocks deletion only when a row exists and its quantity is above 0. A row with
            ' zero or negative stock does not block.
            If Estoque.LocalizarCodigo(gEmpresa, pCodigoProduto) Then
                If Estoque.Quantidade > 0 Then
                    PermiteExclusao = PermiteExclusao & "Produto tem Estoque|@|"
                End If
            End If
            If EntradaProduto.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Entrada|@|"
            End If
            If MovimentoCupomFiscal.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Cupom Fiscal|@|"
            End If
            ' This check is the only one made without the company, so a personalised discount in
            ' any company blocks deletion.
            If MovimentoDescontoPersonalizado.ExisteProduto(pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Desconto Personalizado|@|"
            End If
            If MovimentoLubrificante.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Venda Interna|@|"
            End If
            If MovimentoNotaAbastecimento.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Nota de Abastecimento|@|"
            End If
            If MovimentoVendaConveniencia.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Venda de Conveniencia|@|"
            End If
            If PermiteExclusao = "" Then
                PermiteExclusao = "OK"
            End If

        Catch excep As Exception
            PermiteExclusao = CStr(False)

        End Try

    End Function


    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, showing a message and
    ''' focusing that field. It returns 0 on failure and True on success, which as a Short is -1;
    ''' btnOk_Click treats any nonzero value as passing.
    ''' </summary>
    Public Function ValidaCampos() As Short
        '  *****************************************
        '  * valida campos da tela                 *
        '  *****************************************
        ValidaCampos = 0

			If txt_codigo.Text = "" Then
				MessageBox.Show("Informe o código do produto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txt_codigo.Focus()
			ElseIf txt_nome.Text = "" Then 
				MessageBox.Show("Informe o nome do produto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txt_nome.Focus()
			ElseIf txt_unidade.Text = "" Then 
				MessageBox.Show("Informe a unidade.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txt_unidade.Focus()
            ElseIf cboGrupo.SelectedIndex = -1 Then
                MessageBox.Show("Escolha um grupo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboGrupo.Focus()
			ElseIf cboSubGrupo.SelectedIndex = -1 Then 
				MessageBox.Show("Selecione um Sub-Grupo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cboSubGrupo.Focus()
			ElseIf fValidaValor4(txt_preco_custo.Text) <= 0 Then 
				MessageBox.Show("Informe o preço de custo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txt_preco_custo.Focus()
			ElseIf cboAliquota.SelectedIndex = -1 Then 
				MessageBox.Show("Informe a aliquota.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cboAliquota.Focus()
			ElseIf cboTipoProduto.SelectedIndex = -1 Then 
				MessageBox.Show("Selecione um tipo de produto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cboTipoProduto.Focus()
			ElseIf (cboTipoProduto.SelectedValue = 9) And (cboServico.SelectedIndex = -1) Then 
				MessageBox.Show("Selecione um tipo de serviço.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboServico.Focus()
			ElseIf (Not (cboTipoProduto.SelectedValue = 9)) And (cboServico.SelectedIndex > -1) Then 
				MessageBox.Show("O tipo de serviço só poderá ser selecionado quando o tipo de produto for serviço.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cboServico.SelectedIndex = -1
				cboServico.Focus()
			Else 
                ValidaCampos = True
            End If
    End Function

    ''' <summary>
    ''' Switches to alter mode. The code box is locked because the record is saved under lCodigo,
    ''' and the grpbDados group is opened for editing.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        GravaAuditoria(1, Me.Name, 3, "")

        '  **************************************************
        '  * Seta modo Alterar                              *
        '  **************************************************

        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        grpbDados.Enabled = True
        txt_codigo.Enabled = False
        txt_nome.Focus()

    End Sub

    ''' <summary>
    ''' Moves Produto one record back. At the start of the table it reports this and moves focus to
    ''' Próximo instead.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        GravaAuditoria(1, Me.Name, 13, "")
        '  ***************************************************
        '  * seleciona o anterior do recordset               *
        '  ***************************************************
            If Produto.LocalizarAnterior() Then
                AtualizaTela()

            Else
                MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnProximo.Focus()
            End If

    End Sub

    ''' <summary>
    ''' Abandons include or alter mode and reloads lCodigo, the record shown before the edit. If it
    ''' no longer exists, the form falls back to the empty state with only Novo and Sair.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        GravaAuditoria(1, Me.Name, 9, "")
        '  **************************************************
        '  * Seta modo Cancelar                             *
        '  **************************************************

        LimpaTela()

        lOpcao = 0
        If Produto.LocalizarCodigo(lCodigo) Then
            AtualizaTela()
            AtivaBotoes()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If

        ' In single-insert mode, cancelling closes the form without adding anything to gString.
        If lCadastrar1Apenas Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If


    End Sub

    ''' <summary>
    ''' The blocking checks run before the Try, so an exception from PermiteExclusao itself is
    ''' caught inside that function and comes back as "False".
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        
        Dim ContPos As Short
        Dim lComp As String

        lComp = PermiteExclusao(CInt(Val(txt_codigo.Text)))

        Try


            GravaAuditoria(1, Me.Name, 4, "")
            If lComp = "OK" Then
                ' A code of 0 or a blank code skips deletion silently. The confirmation dialog
                ' defaults to No.
                If Val(txt_codigo.Text) > 0 Then
                    If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

                        GravaAuditoria(1, Me.Name, 10, "Codigo:" & txt_codigo.Text & " Nome:" & txt_nome.Text)

                        If Produto.Excluir(CInt(CLng(txt_codigo.Text))) Then

                            ' The product is deleted first and its EstoquePadrao rows second. A
                            ' failure in the second step is reported but does not restore the
                            ' product.
                            If Not EstoquePadrao.ExcluirProduto(gEmpresa, CInt(Val(txt_codigo.Text))) Then
                                MessageBox.Show("Não foi possivel excluir EstoquePadrao!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                            LimpaTela()
                            ' After a deletion, the last product is shown. If none remain, only
                            ' Novo and Sair stay enabled.
                            If Produto.LocalizarUltimo Then
                                AtualizaTela()
                            Else
                                DesativaBotoes()
                                btnNovo.Enabled = True
                                btnSair.Enabled = True
                                btnNovo.Focus()
                            End If

                        Else 
                            MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    End If
                End If
            Else 
                ' Shows one message per blocking reason, asking RetiraString for items 1 to 10 and
                ' stopping at the first empty one, so at most ten reasons are shown.
                For ContPos = 1 To 10
                    If RetiraString(ContPos, lComp) = "" Then
                        Exit For
                    Else 
                        MessageBox.Show("Não é permitida a exclusão deste produto." & vbCrLf & RetiraString(ContPos, lComp), "Operação Não Permitida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Next ContPos
            End If
        Catch excep As Exception
            MessageBox.Show(ErrorToString(), "Erro ao Excluir Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the screen, proposes the next code through Inclui and opens the data group. Focus
    ''' starts on the barcode box.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

        GravaAuditoria(1, Me.Name, 2, "")
        LimpaTela()
        Inclui()

        grpbDados.Enabled = True
        txt_codigo_barra.Focus()

    End Sub

    ''' <summary>
    ''' Saves according to lOpcao. The Finally reloads the saved record only when the mode has
    ''' returned to 0, so a failed validation or a failed Incluir leaves the form in its edit mode.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Try


            If ValidaCampos() Then

                AtivaBotoes()
                If lOpcao = 1 Then
                    ' AtualizaTabela must run before Incluir because Incluir saves whatever
                    ' Produto currently holds.
                    AtualizaTabela()

                    GravaAuditoria(1, Me.Name, 10, "Codigo:" & txt_codigo.Text & " Nome:" & txt_nome.Text)
                    If Produto.Incluir(gEmpresa) Then
                        AtualizaTabelaEstoquePadrao()
                        ' Storing the new code in lCodigo is what lets the Finally reload the
                        ' record that was just included.
                        lCodigo = CInt(Val(txt_codigo.Text))
                        lOpcao = 0
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                ElseIf lOpcao = 2 Then
                    Dim lCodEmpresa As Short
                    lCodEmpresa = gEmpresa
                    If MessageBox.Show("Deseja regravar o preço de venda em todas empresas?", "Alteração de Preços", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                        GravaAuditoria(1, Me.Name, 10, "Alterado pra Todas Empresas")
                        ' Passing company 0 to Alterar is what asks for the sale price to be
                        ' rewritten in all companies. Otherwise only the current company is
                        ' passed.
                        lCodEmpresa = 0
                    Else
                        GravaAuditoria(1, Me.Name, 10, "Alterado pra Empresa " & CStr(lCodEmpresa) & " - " & gNomeEmpresa)
                    End If

                    ' This line is logged before AtualizaTabela, so Produto still holds the loaded
                    ' values. The "Para:" line after it logs the new ones, and swapping the order
                    ' would log the same values twice.
                    GravaAuditoria(1, Me.Name, 10, "De: Nome:" & Produto.Nome & " Vlr: " & CStr(Produto.PrecoVenda) & " Tipo Comb: " & Produto.TipoCombustivel)
                    AtualizaTabela()
                    GravaAuditoria(2, Me.Name, 10, "Para: Nome:" & Produto.Nome & " Vlr: " & CStr(Produto.PrecoVenda) & " Tipo Comb: " & Produto.TipoCombustivel)

                    If Not Produto.Alterar(lCodigo, lCodEmpresa, gEmpresa) Then
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' The EstoquePadrao rows are rebuilt only when deleting the old ones
                        ' succeeds. The rebuild creates the four zero-quantity rows again.
                        If EstoquePadrao.ExcluirProduto(gEmpresa, lCodigo) Then
                            AtualizaTabelaEstoquePadrao()
                        End If
                        lOpcao = 0
                    End If
                End If
            End If

        Catch excep As Exception
            MessageBox.Show(ErrorToString(), "Erro ao Gravar Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            If lOpcao = 0 Then
                If Produto.LocalizarCodigo(lCodigo) Then
                    AtualizaTela()
                Else
                    LimpaTela()
                    MessageBox.Show("Não foi possível localizar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                btnNovo.Focus()

                If lCadastrar1Apenas Then
                    ' In single-insert mode, the saved code is appended to gString with the "|@|"
                    ' separator and the form closes, which hands the code back to the caller.
                    gString = gString & txt_codigo.Text & "|@|"
                    btnSair_Click(btnSair, New System.EventArgs())
                End If


            End If
        End Try
    End Sub

    ''' <summary>
    ''' After the search dialog, a nonempty gString is read as the chosen product code and then
    ''' cleared. If that code is not found, the screen stays unchanged.
    ''' </summary>
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        Dim consulta As New consulta_produto

        GravaAuditoria(1, Me.Name, 5, "")
        consulta.ShowDialog()
        If Len(gString) > 0 Then
            lCodigo = CInt(RetiraGString(1))
            gString = ""
            If Produto.LocalizarCodigo(lCodigo) Then
                AtualizaTela()
            End If
        End If

       
    End Sub

    ''' <summary>
    ''' Jumps to the first product. On an empty table it shows a message and leaves the screen as it
    ''' was.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click

        GravaAuditoria(1, Me.Name, 12, "")
        '  ***************************************************
        '  * seleciona o primeiro do recordset               *
        '  ***************************************************
        If Produto.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Moves Produto one record forward. At the end of the table it reports this and moves focus to
    ''' Anterior.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click

        GravaAuditoria(1, Me.Name, 14, "")
        '  ***************************************************
        '  * seleciona o proximo do recordset                *
        '  ***************************************************
         If Produto.LocalizarProximo() Then
                AtualizaTela()
            Else
                MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnAnterior.Focus()
            End If
       
    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Jumps to the last product. On an empty table it shows a message and leaves the screen as it
    ''' was.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click

        GravaAuditoria(1, Me.Name, 15, "")
        '  ***************************************************
        '  * seleciona o ultimo do recordset                *
        '  ***************************************************
        If Produto.LocalizarUltimo() Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Each KeyPress handler of this form turns Enter (13) into a focus move and sets KeyAscii to
    ''' 0. The key is then marked handled, so the Enter character never reaches the control.
    ''' </summary>
    Private Sub cboAliquota_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAliquota.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_preco_custo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboGrupo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrupo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboSubGrupo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Enter here ends the input chain. It switches TabControl1 to page 1 and focuses Ok.
    ''' </summary>
    Private Sub cboServico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboServico.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            TabControl1.SelectedIndex = 1
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboSubGrupo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSubGrupo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboAliquota.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The Enter chain goes from the product type to the service combo, which sits on page 1 of
    ''' TabControl1, so that page is selected first.
    ''' </summary>
    Private Sub cboTipoProduto_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoProduto.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            TabControl1.SelectedIndex = 1
            cboServico.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Leaving the type with any value other than 9 clears the service combo and jumps to Ok, since
    ''' only type 9 may have a service.
    ''' </summary>
    Private Sub cboTipoProduto_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTipoProduto.LostFocus
   
        If cboTipoProduto.SelectedValue <> 9 Then
            cboServico.SelectedIndex = -1
            cboServico.SelectedValue = 0
            cboServico.Text = ""
            btnOk.Focus()
        End If
    End Sub

    Private Sub txt_codigo_barra_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_codigo_barra.Enter
        txt_codigo_barra.SelectAll()
    End Sub

    ''' <summary>
    ''' Works only in browse mode. A known barcode loads that product and switches to alter mode,
    ''' while an unknown one offers to start a new product.
    ''' </summary>
    Private Sub txt_codigo_barra_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_codigo_barra.LostFocus
        If txt_codigo_barra.Text <> "" Then
            '  ****************************************************
            '  * Valida codigo de barra de produto (incederencia) *
            '  ****************************************************
            If lOpcao = 0 Then
                If Produto.LocalizarCodigoBarra(txt_codigo_barra.Text) Then
                    AtualizaTela()
                    btnAlterar_Click(btnAlterar, New System.EventArgs())
                Else
                    If MessageBox.Show("Não existe produto cadastrado com este código de barra." & Chr(10) & Chr(10) & "Deseja cadastrar agora?.", "Registro Inexistente!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                        Dim tmp_cb As String
                        ' btnNovo_Click clears the screen, so the typed barcode is saved first and
                        ' put back afterwards.
                        tmp_cb = txt_codigo_barra.Text
                        btnNovo_Click(btnNovo, New System.EventArgs())
                        txt_codigo_barra.Text = tmp_cb
                        txt_nome.Focus()
                    Else
                        txt_codigo_barra.Focus()
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter goes to the name when it is editable and to Alterar when the data group is locked.
    ''' After ValidaInteiro, a KeyAscii of 0 suppresses the key.
    ''' </summary>
    Private Sub txt_codigo_barra_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo_barra.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            If txt_nome.Enabled = True Then
                txt_nome.Focus()
            Else
                btnAlterar.Focus()
            End If
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txt_codigo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_codigo.Enter
        txt_codigo.SelectAll()
    End Sub

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            If txt_nome.Enabled = True Then
                txt_nome.Focus()
            Else
                btnAlterar.Focus()
            End If
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The code is padded with "#000" before it is checked. In include mode an existing code is
    ''' reported as a duplicate; in browse mode the code loads its product or reports that none
    ''' exists.
    ''' </summary>
    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        txt_codigo.Text = VB6.Format(txt_codigo.Text, "#000")

        If txt_codigo.Text <> "" Then
            If lOpcao = 1 Then
                If Produto.LocalizarCodigo(CInt(Val(txt_codigo.Text))) Then
                    MessageBox.Show("Já existe produto cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_codigo.Focus()
                End If
            ElseIf lOpcao = 0 Then

                If Produto.LocalizarCodigo(CInt(Val(txt_codigo.Text))) Then
                    AtualizaTela()
                Else

                    MessageBox.Show("Não existe produto cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_codigo.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter chain for data entry: barcode or code, then name, unit, group, subgroup, aliquota,
    ''' cost price, NCM, type, service and finally Ok.
    ''' </summary>
    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_unidade.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Only in include mode, a name that already exists prompts a warning. Answering Yes keeps the
    ''' duplicate name, and No returns focus to the name box.
    ''' </summary>
    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        If (lOpcao = 1) And (txt_nome.Text <> "") Then
            If Produto.LocalizarNome(txt_nome.Text) Then
                If MessageBox.Show("Já existe produto cadastrado com este nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    txt_nome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txt_preco_custo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_custo.Enter

        ' Under the security rule, with an access level of 3 or more, the cost field is skipped by
        ' moving focus to Ok, so the cost cannot be typed.
        If lPriorizaSeguranca And gNivelAcesso >= 3 Then
            btnOk.Focus()
        Else
            txt_preco_custo.SelectAll()
        End If

    End Sub

    Private Sub txt_preco_custo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_preco_custo.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        ' A typed point (46) is replaced with a comma (44) before it reaches the box, so "12.5" is
        ' entered as "12,5".
        If KeyAscii = 46 Then '            '  Ponto
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoNCM.Focus()
        End If
        If KeyAscii <> 0 Then
            eventArgs.KeyChar = Chr(KeyAscii)
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txt_preco_custo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_custo.Leave
        '  *******************************************
        '  * formata textbox preco de custo          *
        '  *******************************************
        txt_preco_custo.Text = VB6.Format(txt_preco_custo.Text, "####,##0.0000")

    End Sub

    Private Sub txt_unidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_unidade.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboGrupo.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub


    Private Sub txtCodigoNCM_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigoNCM.Enter
        txtCodigoNCM.SelectAll()
    End Sub

    Private Sub txtCodigoNCM_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoNCM.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboTipoProduto.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub CadastroProdutoConsumoImob_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
