' Drives a product registration form whose mode lives in lOpcao: 0 means browsing, btnAlterar sets
' 2 for editing, and btnOk and the code and bar code Leave handlers treat 1 as insertion.
' Navigation buttons move the Produto cursor and redraw the screen through AtualizaTela. btnOk
' validates with ValidaCampos, copies the screen with AtualizaTabela, saves through
' Produto.Incluir or Produto.Alterar, rebuilds the TicketCarDePara mapping and the default stock,
' and then reloads the record held in lCodigo. Deletion is gated by PermiteExclusao, whose reasons
' are joined with "|@|". The same separator is used in gString to pass product codes to and from
' other forms.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Imports System.IO.File
Partial Friend Class cadastro_produto
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes one TicketCarDePara row pairing this product code with the selected cboTCS value.
    ''' When no item is selected nothing is written, so an empty combo leaves the product without a
    ''' mapping.
    ''' </summary>
    Private Sub IncluiTCS()
        If cboTCS.SelectedIndex <> -1 Then
            ' CodigoAC and CodigoTCS must both be set before Incluir, which takes its values from
            ' these properties rather than from arguments.
            TicketCarDePara.CodigoAC = CInt(txt_codigo.Text)
            TicketCarDePara.CodigoTCS = CInt(cboTCS.SelectedValue)
            If (TicketCarDePara.Incluir() = False) Then
                MessageBox.Show("Não foi possível incluir registro TicketCarDePara!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns every field to its default, not only to blank. It runs before an insertion, after a
    ''' cancel, after a delete and when a reload fails.
    ''' </summary>
    Private Sub LimpaTela()
        'OBJETIVO: LIMPAR TELA
        cboGrupo.SelectedValue = -1
        cboSubGrupo.SelectedValue = -1
        cboAliquota.SelectedValue = -1
        txt_codigo.Text = ""
        txt_codigo_barra.Text = ""
        txt_nome.Text = ""
        txt_unidade.Text = ""
        txt_preco_custo.Text = ""
        txt_margem_lucro_desejada.Text = ""
        txt_preco_venda.Text = ""
        txt_quantidade_minima.Text = ""
        txt_quantidade_maxima.Text = ""
        ' The stock label is a display of zero with two decimals rather than empty text, so it
        ' reads as "no stock" on a cleared screen.
        lbl_quantidade_estoque.Text = VB6.Format(0, "###,##0.00")
        txtDataUltimaCompra.Text = ""
        txtDataAcerto.Text = ""
        chk_comissao.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' The default store flag is Posto, but if the company name contains LOJA in any letter
        ' case it becomes Loja instead. For example, "Loja Centro" becomes "LOJA CENTRO", which
        ' matches "*LOJA*".
        chkExclusivoPosto.CheckState = System.Windows.Forms.CheckState.Checked
        chkExclusivoLoja.CheckState = System.Windows.Forms.CheckState.Unchecked
        If UCase(gNomeEmpresa) Like "*LOJA*" Then
            chkExclusivoPosto.CheckState = System.Windows.Forms.CheckState.Unchecked
            chkExclusivoLoja.CheckState = System.Windows.Forms.CheckState.Checked
        End If
        chbImprimeCupomFiscal.Checked = True
        rbtComissaoPercentual.Checked = True
        txtPercentualComissao.Text = ""

        cboTCS.SelectedIndex = -1
        cboTCS.Text = ""

        cboTCS.SelectedIndex = -1
        cboTCS.Text = ""

        cboCombustivel.SelectedIndex = -1
        cboCombustivel.Text = ""
        cboCombustivel.SelectedIndex = -1
        cboCombustivel.Text = ""
        ' The fuel combo stays disabled until cboGrupo_Leave sees group 4.
        cboCombustivel.Enabled = False

        ' The tax situation codes reset to "0" rather than blank, so a new product starts with a
        ' numeric code.
        txtCstIcms.Text = "0"
        txtCstIpi.Text = "0"
        txtCstCofins.Text = "0"
        txtCstPis.Text = "0"
        'objetivo Obter NCM da NFE
        txtCodigoNCM.Text = ""

        'Código da ANP
        txtCodigoANP.Text = ""

        'Codigo CEST
        txtCEST.Text = ""
    End Sub
    ''' <summary>
    ''' Returns "OK" when nothing blocks the delete. Otherwise it returns each blocking reason
    ''' followed by "|@|"; for example, stock plus a fiscal coupon gives "Produto tem
    ''' Estoque|@|Produto tem Cupom Fiscal|@|". btnExcluir splits this text with RetiraString and
    ''' shows each reason.
    ''' </summary>
    Public Function PermiteExclusao(ByVal pCodigoProduto As Integer) As String
        'OBJETIVO : VERIFICAR SE O PRODUTO PODE SER EXCLUIDO
        PermiteExclusao = ""
        Try
            'VERIFICA SE PRODUTO TEM MOVIMENTO DE NOTA DE ABASTECIMENTO BAIXADA
            If BaixaNotaAbastecimento.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Nota de Abastecimento Baixada|@|"
            End If
            'VERIFICA SE TEM ESTOQUE NA EMPRESA
            If Estoque.LocalizarCodigo(gEmpresa, pCodigoProduto) Then
                ' Only a positive quantity blocks the delete, so a product with zero or negative
                ' stock in this company can still be removed.
                If (Estoque.Quantidade > 0) Then
                    PermiteExclusao = PermiteExclusao & "Produto tem Estoque|@|"
                End If
            End If
            'VERIFICA SE PRODUTO TEM MOVIMENTO DE ENTRADA DE PRODUTO
            If EntradaProduto.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Entrada|@|"
            End If
            'VERIFICA SE PRODUTO TEM MOVIMENTO DE CUPOM FISCAL
            If MovimentoCupomFiscal.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Cupom Fiscal|@|"
            End If
            'VERIFICA SE PRODUTO TEM MOVIMENTO DESCONTO PERSONALIZADO
            If MovimentoDescontoPersonalizado.ExisteProduto(pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Desconto Personalizado|@|"
            End If
            'VERIFICA SE PRODUTO TEM MOVIMENTO DE VENDA INTERNA (LUBRIFIANTES)
            If MovimentoLubrificante.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Venda Interna|@|"
            End If
            'VERIFICA SE PRODUTO TEM MOVIMENTO DE NOTA DE ABASTECIMENTO
            If MovimentoNotaAbastecimento.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Nota de Abastecimento|@|"
            End If
            'VERIFICA SE PRODUTO TEM MOVIMENTO DE VENDA NA CONVENIENCIA
            If MovimentoVendaConveniencia.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Venda de Conveniencia|@|"
            End If
            'VERIFICA SE PRODUTO TEM MOVIMENTO DE TRANSFERENCIA INTERNA DE ESTOQUE
            If TransferenciaInternaEstoque.ExisteProduto(gEmpresa, pCodigoProduto) Then
                PermiteExclusao = PermiteExclusao & "Produto tem Transferencia Interna de Estoque|@|"
            End If

            ' "OK" is used only when no reason was appended, so any single reason makes the result
            ' differ from "OK".
            If PermiteExclusao = "" Then
                PermiteExclusao = "OK"

            End If
        Catch Erro As Exception
            ' An exception replaces any reasons gathered so far with its message plus the
            ' separator. The result is then never "OK", and btnExcluir shows the message as a
            ' single reason.
            PermiteExclusao = Erro.Message & "|@|"

        End Try
    End Function
    ''' <summary>
    ''' Returns True unless the inactive box is checked and some company still holds positive stock
    ''' of this product. On the first such company it shows a message naming the company and
    ''' quantity, and returns False.
    ''' </summary>
    Public Function ProdutoInativo() As Boolean
        'OBJETIVO : VERIFICAR SE ALGUMA EMPRESA TEM ESTOQUE
        Dim iEmpresa As Short
        ProdutoInativo = True
        If chk_inativo.CheckState = System.Windows.Forms.CheckState.Unchecked Then
        Else
            iEmpresa = 0
            ' The loop visits companies 1 to 6 and then 9. When the increment reaches 7 it jumps
            ' to 9, that company is checked, and the loop condition then ends the walk, so
            ' companies 7 and 8 are never checked.
            Do While iEmpresa <> 9
                iEmpresa = iEmpresa + 1
                If iEmpresa = 7 Then iEmpresa = 9
                If Estoque.LocalizarCodigo(iEmpresa, Val(txt_codigo.Text)) Then
                    If (Estoque.Quantidade > 0) Then
                        ' The message breaks lines with Chr(10), Chr(13), Chr(10) and reports the
                        ' quantity using the unit typed on screen.
                        MessageBox.Show("Este produto não pode ser inativado." & Chr(10) & Chr(13) & Chr(10) & "Este produto tem " & Estoque.Quantidade & " " & txt_unidade.Text & " na empresa: " & iEmpresa & ".", "Mensagem do Sistema", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ProdutoInativo = False
                        Exit Do
                    End If
                End If
            Loop
        End If
    End Function
    ''' <summary>
    ''' Returns 0 on the first failing check, after showing a message and focusing the offending
    ''' control. Checks run in screen order: code, name, unit, group, subgroup, prices, tax rate,
    ''' inactive stock and fuel type. On success True is assigned to a Short, which stores -1, and
    ''' btnOk's If treats that as true.
    ''' </summary>
    Public Function ValidaCampos() As Short
        'OBJETIVO VALIDAR CAMPOS
        ValidaCampos = 0
        If txt_codigo.Text = "" Then
            MessageBox.Show("Informe o código do produto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_codigo.Focus()
            Exit Function
        End If
        If txt_nome.Text = "" Then
            MessageBox.Show("Informe o nome do produto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_nome.Focus()
            Exit Function
        End If
        If txt_unidade.Text = "" Then
            MessageBox.Show("Informe a unidade.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_unidade.Focus()
            Exit Function
        End If
        If cboGrupo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha um grupo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboGrupo.Focus()
            Exit Function
        End If
        If cboSubGrupo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Sub-Grupo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboSubGrupo.Focus()
            Exit Function
        End If
        ' Both prices must convert through fValidaValor4 to a value above zero, so a price of 0 is
        ' rejected the same as an empty field.
        If fValidaValor4(txt_preco_custo.Text) <= 0 Then
            MessageBox.Show("Informe o preço de custo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_preco_custo.Focus()
            Exit Function
        End If
        If fValidaValor4(txt_preco_venda.Text) <= 0 Then
            MessageBox.Show("Informe o preço de venda.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_preco_venda.Focus()
            Exit Function
        End If
        If cboAliquota.SelectedIndex = -1 Then
            MessageBox.Show("Informe a aliquota.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboAliquota.Focus()
            Exit Function
        End If
        ' ProdutoInativo shows its own message, so this step only moves focus to the inactive box.
        If ProdutoInativo() = False Then
            chk_inativo.Focus()
            Exit Function
        End If
        ' Group 4 is the group that cboGrupo_Leave ties to the fuel combo, and a product in it
        ' must have a fuel type before it can be saved.
        If Val(cboGrupo.SelectedValue) = 4 And cboCombustivel.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o tipo de combustível.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCombustivel.Focus()
            Exit Function
        End If
        ValidaCampos = True
    End Function
    ''' <summary>
    ''' Puts the form into edit mode (lOpcao 2). The code box is locked so the save applies to the
    ''' loaded record in lCodigo. Alterar stays visible but disabled so it cannot start edit mode
    ''' again while editing.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        'OBJETIVO: PREPARAR TELA PARA ALTERAÇÃO
        Call GravaAuditoria(1, Me.Name, eAuditoria.ALTERAR_diario, "")
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True
        grpbDadosEstoque.Enabled = True
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        'OBJETIVO: MOSTRAR O REGISTRO ANTERIOR
        Call GravaAuditoria(1, Me.Name, eAuditoria.ANTERIOR_diario, "")
        ' When LocalizarAnterior finds nothing, the cursor is at the first record, so focus moves
        ' to Próximo, the only direction that can succeed.
        If Produto.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Abandons the edit or insertion and reloads lCodigo, the last record confirmed. If that
    ''' record no longer exists, only Novo and Sair stay usable.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        'OBJETIVO: CANCELAR A INCLUSÃO OU ALTERAÇÃO
        Call GravaAuditoria(1, Me.Name, eAuditoria.CANCELAR_diario, "")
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
        ' When the form was opened to register a single product, cancelling closes it without
        ' adding anything to gString.
        If lCadastrar1Apenas Then btnSair_Click(btnSair, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Asks PermiteExclusao first. Only an "OK" result leads to the confirmation and the delete;
    ''' any other result shows its reasons one message box at a time.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        'OBJETIVO: EXCLUIR O REGISTRO ATUAL
        Dim mMensagem As String
        ' tecla is the 1-based index of the reason being shown. The bound of 10 is enough, since
        ' PermiteExclusao can produce at most nine reasons or one error message.
        Dim tecla As Short = 1
        mMensagem = PermiteExclusao(CInt(txt_codigo.Text))
        Try
            Call GravaAuditoria(1, Me.Name, eAuditoria.EXCLUIR_diario, "")
            If mMensagem = "OK" Then
                'SE PERMITIR EXCLUSAO DESTA EMPRESA DELETA BARRA OP PARA TODAS
                If Val(txt_codigo.Text) > 0 Then
                    ' The default button is No, so pressing Enter on the dialog does not delete.
                    If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                        Call GravaAuditoria(1, Me.Name, eAuditoria.OK_diario, "Codigo:" & txt_codigo.Text & " " & "Nome:" & txt_nome.Text)

                        ' The TCS mapping and default stock are removed only after the product
                        ' itself is deleted. A failure in EstoquePadrao only warns, because the
                        ' product row is already gone.
                        If Produto.Excluir(CInt(txt_codigo.Text)) Then
                            ExcluiTCS()
                            If Not EstoquePadrao.ExcluirProduto(gEmpresa, Val(txt_codigo.Text)) Then
                                MessageBox.Show("Não foi possivel excluir EstoquePadrao!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            LimpaTela()
                            'TENTA LOCALIZAR ULTIMO REGISTRO
                            If Produto.LocalizarUltimo() Then
                                AtualizaTela()
                            Else
                                'SE NÃO ENCONTRA DEIXA TELA COMO ESTA AGORA E DESATIVA BOTAO EXLUIR, ALTERAR E AUXILIARES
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
                Do While tecla <= 10
                    ' Display stops at the first empty segment, so a reason list such as
                    ' "A|@|B|@|" shows two messages.
                    If RetiraString(tecla, mMensagem) = "" Then Exit Do
                    MessageBox.Show("Não é permitida a exclusão deste produto." & Chr(13) & Chr(10) & RetiraString(tecla, mMensagem), "Operação Não Permitida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    tecla = tecla + 1
                Loop
            End If

        Catch Erro As Exception
            MessageBox.Show(ErrorToString(), "Erro ao Excluir Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the screen and enters insertion through Inclui. Focus starts on the bar code box,
    ''' whose LostFocus handler checks for duplicates while lOpcao is 1.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        'OBJETIVO: PREPARAR TELA PARA INCLUSÃO
        Call GravaAuditoria(1, Me.Name, eAuditoria.INCLUIR_diario, "")
        LimpaTela()
        Call Inclui()
        AtualizaGridInclusao()
        grpbDados.Enabled = True
        grpbDadosEstoque.Enabled = True
        txt_codigo_barra.Focus()
    End Sub
    ''' <summary>
    ''' Saves according to lOpcao. In the Finally block, when lOpcao ended at 0, the screen is
    ''' reloaded from lCodigo. When a save fails or validation stops, lOpcao keeps its mode so the
    ''' user can correct and retry.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Dim EmpresaAlvo As Short


        Try
            'TESTA SE TODOS CAMPOS ESTÃO PREENCHIDOS CORRETAMENTE
            If ValidaCampos() Then
                AtivaBotoes()
                If lOpcao = 1 Then
                    ' AtualizaTabela runs before the audit and Incluir, so both see the values
                    ' typed on screen.
                    AtualizaTabela()
                    Call GravaAuditoria(1, Me.Name, eAuditoria.OK_diario, "Codigo:" & txt_codigo.Text & " " & "Nome:" & txt_nome.Text)
                    'INCLUI O REGISTRO
                    If Produto.Incluir(gEmpresa) Then
                        'SE INCLUIR PRODUTO INCLUI PRODUTO NO ESTOQUE PADRAO TAMBEM
                        IncluiTCS()
                        Call AtualizaTabelaEstoquePadrao()
                        ' lCodigo is set to the new code so the Finally reload shows the record
                        ' just inserted.
                        lCodigo = CInt(Val(txt_codigo.Text))
                        lOpcao = 0
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lOpcao = 2 Then
                    ' EmpresaAlvo is gEmpresa unless the user chooses every company, in which case
                    ' it is 0. Produto.Alterar receives this target along with the current
                    ' company.
                    EmpresaAlvo = gEmpresa
                    If MessageBox.Show("Deseja regravar o preço de venda em todas empresas?", "Alteração de Preços", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = MsgBoxResult.Yes Then
                        Call GravaAuditoria(1, Me.Name, eAuditoria.OK_diario, "Alterado pra Todas Empresas")
                        EmpresaAlvo = 0
                    Else
                        Call GravaAuditoria(1, Me.Name, eAuditoria.OK_diario, "Alterado pra Empresa " & EmpresaAlvo & " - " & gNomeEmpresa)
                    End If
                    ' This audit line is written before AtualizaTabela and the next one after it,
                    ' so together they record the old and new name, price and fuel type.
                    Call GravaAuditoria(1, Me.Name, eAuditoria.OK_diario, "De: Nome:" & Produto.Nome & " Vlr: " & Estoque.PrecoVenda & " Tipo Comb: " & Produto.TipoCombustivel)
                    AtualizaTabela()
                    Call GravaAuditoria(2, Me.Name, eAuditoria.OK_diario, "Para: Nome:" & Produto.Nome & " Vlr: " & Produto.PrecoVenda & " Tipo Comb: " & Produto.TipoCombustivel)
                    If Not Produto.Alterar(lCodigo, EmpresaAlvo, gEmpresa) Then
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' The mapping is replaced by deleting and re-inserting it, so clearing
                        ' cboTCS during an edit removes the mapping.
                        Call ExcluiTCS()
                        Call IncluiTCS()
                        'SE ALTERAR PRODUTO EXCLUI DO ESTOQUE PADRAO TAMBEM
                        If EstoquePadrao.ExcluirProduto(gEmpresa, lCodigo) Then
                            Call AtualizaTabelaEstoquePadrao()

                        End If
                        lOpcao = 0
                    End If
                    ' The bomb update runs only when the INI value is exactly "SIM" and always
                    ' uses the current company.
                    If ReadINI("ESTOQUE", "Atualizar Preco no Cadastro de Bomba", gNomeArquivoINI) = "SIM" _
                    Then Bomba.AlterarCodigoProduto(gEmpresa, Val(txt_codigo.Text))
                End If
            End If
            'FAZ LEITURA DO ULTIMO PROCESSO GRAVADO E ATUALIZA TELA
        Catch Erro As Exception
            MessageBox.Show(ErrorToString(), "Erro ao Gravar Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' lOpcao is 0 only when browsing or after a successful save, so a failed insert or
            ' edit keeps the typed data on screen.
            If lOpcao = 0 Then
                If Produto.LocalizarCodigo(lCodigo) Then
                    AtualizaTela()
                Else
                    LimpaTela()
                    MessageBox.Show("Não foi possível localizar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                btnNovo.Focus()
                ' In single-registration mode the saved code is appended to gString with the "|@|"
                ' separator for the calling form, and the form closes.
                If lCadastrar1Apenas Then
                    gString += txt_codigo.Text & "|@|"
                    btnSair_Click(btnSair, New System.EventArgs())
                End If
            End If
        End Try
    End Sub
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        ' The search dialog returns its choice through gString. Calling Dispose after ShowDialog
        ' is needed because a form shown modally is not disposed when it closes.
        Dim frmPesquisa As New consulta_produto
        Call GravaAuditoria(1, Me.Name, eAuditoria.CONSULTAR_diario, "")
        frmPesquisa.ShowDialog()
        frmPesquisa.Dispose()
        'SE NA PESQUISA RETORNOU ALGUMA INFORMAÇÃO PARAMETRO ENTÃO LOCALIZA E MOSTRA
        If Len(gString) > 0 Then
            ' The first segment of gString is the product code. Clearing gString afterwards stops
            ' a later reader from reusing this selection.
            lCodigo = CInt(RetiraGString(1))
            gString = ""
            If Produto.LocalizarCodigo(lCodigo) Then AtualizaTela()
        End If
    End Sub
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        'OBJETIVO LER PRIMEIRO REGISTRO
        Call GravaAuditoria(1, Me.Name, eAuditoria.PRIMEIRO_diario, "")
        If Produto.LocalizarPrimeiro() Then
            Call AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        'OBJETIVO: MOSTRAR PROXIMO REGISTRO
        Call GravaAuditoria(1, Me.Name, eAuditoria.PROXIMO_diario, "")
        If Produto.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        'OBJETIVO: SAIR DO SISTEMA
        Me.Close()
    End Sub
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        'OBJETIVO: LER ULTIMO REGISTRO
        Call GravaAuditoria(1, Me.Name, eAuditoria.ULTIMO_diario, "")
        If Produto.LocalizarUltimo() Then
            Call AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus along a fixed chain: group, then subgroup, then tax rate, then cost price.
    ''' Setting KeyAscii to 0 marks the key handled, so the Enter itself is not passed on to the
    ''' control.
    ''' </summary>
    Private Sub cboAliquota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboAliquota.KeyPress
        'OBJETIVO: IDENTIFICAR ENTER
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_preco_custo.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub cboCombustivel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCombustivel.KeyPress
        'OBJETIVO: IDENTIFICAR ENTER
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter on the fuel combo switches to the second tab and continues at the minimum
            ' quantity.
            TabControl1.SelectedIndex = 1
            txt_quantidade_minima.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub cboGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrupo.KeyPress
        'OBJETIVO: IDENTIFICAR ENTER
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboSubGrupo.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Leaving the group combo enables fuel only for group 4. For any other group the fuel
    ''' selection is cleared so no fuel type remains when the product is saved.
    ''' </summary>
    Private Sub cboGrupo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGrupo.Leave
        'objetivo desabilitar combustivel se não for combustivel
        If cboGrupo.SelectedValue = 4 Then
            cboCombustivel.Enabled = True
        Else
            cboCombustivel.SelectedIndex = -1
            cboCombustivel.SelectedIndex = -1
            cboCombustivel.Enabled = False
        End If

    End Sub
    Private Sub cboSubGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSubGrupo.KeyPress
        'OBJETIVO: IDENTIFICAR ENTER
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboAliquota.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub cboTCS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTCS.KeyPress
        'OBJETIVO: IDENTIFICAR ENTER
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' The TCS combo ends the first tab the same way the fuel combo does.
            TabControl1.SelectedIndex = 1
            txt_quantidade_minima.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub txt_codigo_barra_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_codigo_barra.Enter
        'OBJETIVO: DE BASEADO NA FUNÇÃO GOTFOCUS SELECIONA TODO O CONTEUDO DO TEXTBOX SE TIVER
        txt_codigo_barra.SelectAll()
    End Sub
    ''' <summary>
    ''' Its action depends on lOpcao. In browsing mode, a known bar code loads that product and
    ''' switches into edit mode, and an unknown one offers to start a new registration. In insertion
    ''' mode, a bar code already in use is refused. In edit mode no lookup is made.
    ''' </summary>
    Private Sub txt_codigo_barra_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_codigo_barra.LostFocus
        'OBJETIVO: VALIDAR SE EXISTE OU NÃO EXISTE
        Dim msgCodigobarra As String
        'SE NÃO Tem registro algum deixa passar porque código de barra não é obrigatório
        If txt_codigo_barra.Text <> "" Then
            If lOpcao = 0 Then
                If Produto.LocalizarCodigoBarra(txt_codigo_barra.Text) Then
                    AtualizaTela()
                    btnAlterar_Click(btnAlterar, New System.EventArgs())
                Else
                    If MessageBox.Show("Não existe produto cadastrado com este código de barra." & Chr(10) & Chr(10) & "Deseja cadastrar agora?.", "Registro Inexistente!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                        ' The typed bar code is saved and written back because btnNovo_Click
                        ' clears the screen through LimpaTela.
                        msgCodigobarra = txt_codigo_barra.Text
                        btnNovo_Click(btnNovo, New System.EventArgs())
                        txt_codigo_barra.Text = msgCodigobarra
                        txt_nome.Focus()
                    Else
                        txt_codigo_barra.Focus()
                    End If
                End If
            ElseIf lOpcao = 1 Then
                If Produto.LocalizarCodigoBarra(txt_codigo_barra.Text) Then
                    MessageBox.Show("Já existe produto cadastrado com este código de barra." & Chr(10) & Chr(10) & "Mude o código de barra informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_codigo_barra.Focus()
                Else
                    'SE NÃO LOCALIZAR DEIXA PASSAR PRA PODER CADASTRAR
                End If
            End If
        End If
    End Sub
    Private Sub txt_codigo_barra_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo_barra.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'OBJETIVO : IDENTIFICAR ENTER
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txt_nome.Enabled = True Then
                txt_nome.Focus()
            Else
                btnAlterar.Focus()
            End If
        End If
        ' ValidaInteiro runs after the Enter check. If KeyAscii is 0 afterwards, the next line
        ' suppresses the key.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txt_codigo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_codigo.Enter
        'OBJETIVO: DE BASEADO NA FUNÇÃO GOTFOCUS SELECIONA TODO O CONTEUDO DO TEXTBOX SE TIVER
        txt_codigo.SelectAll()
    End Sub
    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        'OBJETIVO : IDENTIFICAR ENTER
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txt_nome.Enabled = True Then
                txt_nome.Focus()
            Else
                btnAlterar.Focus()
            End If
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        'OBJETIVO : VER SE CAMPO ESTA VAZIO
        txt_codigo.Text = VB6.Format(txt_codigo.Text, "#000")
        If txt_codigo.Text <> "" Then
            ' In insertion mode an existing code is refused. In browsing mode the code is looked
            ' up and loaded, or reported as missing. In edit mode the box is disabled, so no check
            ' runs.
            If lOpcao = 1 Then 'INCLUSÃO
                If Produto.LocalizarCodigo(Val(txt_codigo.Text)) Then
                    MessageBox.Show("Já existe produto cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_codigo.Focus()
                End If
            ElseIf lOpcao = 0 Then '0 = NADA
                If Produto.LocalizarCodigo(Val(txt_codigo.Text)) Then
                    AtualizaTela()
                Else
                    MessageBox.Show("Não existe produto cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_codigo.Focus()
                End If
            End If
        End If
    End Sub

End Class
