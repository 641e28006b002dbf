''' <summary>
''' Windows Forms screen that browses, adds, edits and deletes customer records through the
''' CadastroDLL Cliente and Credito objects, and mirrors each write into ClienteNFe and CreditoNFe
''' when a central-server setting is configured. Navigation and search load a record into Cliente,
''' and AtualizaTela copies it to the controls. Novo or Alterar sets lOpcao; Ok then validates with
''' ValidaCampos, copies the controls back with AtualizaTabela, and calls IncluiCliente or
''' AlteraCliente. Central tables are written before local ones. After a save or cancel the record
''' is reloaded by lCodigo, and the city list is refetched only when the state changes.
''' </summary>
Friend Class CadastroClienteNFe
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Deactivate sets this to 1. While it is 1, Load skips positioning on the last record and
    ''' resets it to 0, so that pass leaves the screen as it is.
    ''' </summary>
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Holds 1 during inclusion, 2 during alteration and 0 otherwise. AtualizaTabela, btnOk and the
    ''' Leave checks on code and name branch on it, so it must be set before those run.
    ''' </summary>
    Dim lOpcao As Short 'Determina se é inclusão ou alteração
    ''' <summary>
    ''' Code of the record last shown or saved. Cancel and Ok relocate the screen by this value, so
    ''' a write that fails to update it makes them reload the previous record.
    ''' </summary>
    Dim lCodigo As Integer
    ''' <summary>
    ''' Set in Load only. It gates every ClienteNFe and CreditoNFe write in IncluiCliente,
    ''' AlteraCliente and ExcluiCliente.
    ''' </summary>
    Dim lGravaServidorCentral As Boolean = False
    '09-01-08
    Dim lUltimoUfPreenchido As String

    '===> Database
    Dim CidadeIBGE As New CadastroDLL.cCidadeIBGE
    ''' <summary>
    ''' Each object holds the fields of one record between calls. Cliente is filled by the Localizar
    ''' calls and read back in AtualizaTabelaNFe and btnOk, so the order of locate, fill and write
    ''' matters.
    ''' </summary>
    Dim Cliente As New CadastroDLL.cCliente
    Dim ClienteNFe As New CadastroDLL.cClienteNFe
    Dim Convenio As New CadastroDLL.cConvenio
    Dim ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Dim Credito As New CadastroDLL.cCredito
    Dim CreditoNFe As New CadastroDLL.cCreditoNFe
    Dim Empresa As New CadastroDLL.cEmpresa
    Dim GrupoCliente As New CadastroDLL.cGrupoCliente
    ''' <summary>
    ''' Used only in btnExcluir to count issued invoices before allowing a delete.
    ''' </summary>
    Dim MovimentoNotaFiscalSaidaCabecalho As New CadastroDLL.cMovimentoNotaFiscalSaidaCabecalho
    ''' <summary>
    ''' Checks the state registration against the selected state in ValidaCampos.
    ''' </summary>
    Dim ValidaIE As New cValidaInscricaoEstadual
    Dim Vencimento As New CadastroDLL.cVencimento

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'Chamada necessária pelo Windows Form Designer.
        InitializeComponent()
        ' Routes form-level key presses to TeclaFuncao, which receives btnOk and btnSair.
        AddHandler MyBase.KeyDown, AddressOf cadastro_cliente_KeyDown
    End Sub
#End Region

    Private Sub cadastro_cliente_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' Raising the flag here makes the next Load pass keep the current screen instead of
        ' jumping to the last record.
        lFlagCadastro = 1 'Permite uso do formulário localizar 02/05/2018
    End Sub

    Private Sub cadastro_cliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sSql As String = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        Call CentraForm(Me)

        Call GravaAuditoria(1, Me.Name, 1, "")

        ' Codigo is the value member, so SelectedValue yields the state code that AtualizaTabela
        ' stores and PreencheCboCidade queries by.
        cboUnidadeFederacao.DataSource = Conectar.MontaDS("SELECT Codigo, Nome FROM UnidadeFederacao ORDER BY Nome").Tables(0).DefaultView
        cboUnidadeFederacao.DisplayMember = "Nome"
        cboUnidadeFederacao.ValueMember = "Codigo"

        ' Empty arguments make PreencheCboCidade fall back to the company's state, or "GO" if the
        ' company is not found.
        PreencheCboCidade("", "")

        ' Mirroring is enabled only when configuration row 1 "IP do Servidor Central" exists and
        ' its text differs from the literal compared below. In that case the text is appended to
        ' the caption so the user can see which server receives the writes.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "IP do Servidor Central") Then
            If ConfiguracaoDiversa.Texto <> "servidor.example,4949" Then
                lGravaServidorCentral = True
                Text = Text & " - " & ConfiguracaoDiversa.Texto
            End If
        End If

        ' On a normal open the buttons are reset and the last record is shown. If there are no
        ' records, only Novo and Sair are enabled.
        If lFlagCadastro = 0 Then ' permite uso do form localizar
            Call DesativaBotoes()
            If Cliente.LocalizarUltimo() Then
                'permite atualização dos campos
                Call AtualizaTela()
                Call AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            btnNovo.Focus()
        Else
            ' Consumes the flag set by Deactivate so the next Load behaves normally.
            lFlagCadastro = 0
        End If
    End Sub

    Private Sub cadastro_cliente_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Closing always runs Finaliza, which records the close and clears gFormAberto.
        Call Finaliza()
    End Sub

    ''' <summary>
    ''' Updates the current record in the central table first, then locally. AtualizaTabela must
    ''' already have filled Cliente, because AtualizaTabelaNFe copies from Cliente and Credito. If
    ''' the central update fails, the function exits returning False and the local update is
    ''' skipped. A credit-update failure only shows a message and does not change the result.
    ''' </summary>
    Private Function AlteraCliente() As Boolean
        Dim lRetorno As Boolean = False

        If lGravaServidorCentral Then
            'Alterando Cliente no Servidor Central devido à inclusão da tabela ClienteNFe
            Call AtualizaTabelaNFe()
            If ClienteNFe.Alterar(lCodigo) Then
                If Not CreditoNFe.Alterar(3, lCodigo) Then
                    MessageBox.Show("Não foi possível alterar o crédito no servidor Central!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' txt_codigo is disabled during alteration, so this resets lCodigo to the code
                ' being edited.
                lCodigo = CLng(txt_codigo.Text)
                lRetorno = True
            Else
                MessageBox.Show("Não foi possível alterar este registro no servidor Central!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
        End If

        ' The local result overrides the central one: a local failure returns False even after a
        ' successful central update.
        If Cliente.Alterar(lCodigo) Then
            lRetorno = True
            If Not Credito.Alterar(3, lCodigo) Then
                MessageBox.Show("Não foi possível alterar o crédito!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            lCodigo = CLng(txt_codigo.Text)
        Else
            lRetorno = False
            MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return lRetorno
    End Function

    ''' <summary>
    ''' Browse state: edit and search are enabled, Ok/Cancel are hidden and the move buttons are
    ''' shown. Excluir stays disabled here.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = False
        btnPesquisa.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        frm_move.Visible = True
        txt_codigo.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies the controls into Cliente. For inclusion (lOpcao = 1) it also sets the code and fixed
    ''' defaults for the fields the screen does not show, and fills Credito for a new credit row.
    ''' For alteration those hidden fields keep the values Cliente held from the last located
    ''' record.
    ''' </summary>
    Private Sub AtualizaTabela()

        If lOpcao = 1 Then Cliente.Codigo = CInt(txt_codigo.Text)
        Cliente.RazaoSocial = txt_razao_social.Text
        Cliente.Endereco = txt_endereco.Text
        Cliente.Bairro = txt_bairro.Text
        ' SelectedValue is the state code because of the binding made in Load.
        Cliente.UF = cboUnidadeFederacao.SelectedValue
        ' The city is stored by its displayed name, not by the combo's value member; AtualizaTela
        ' later looks it up by name.
        Cliente.Cidade = cboCidade.Text
        Cliente.CEP = msk_cep.CtlText
        Cliente.CPF = msk_cpf.CtlText
        Cliente.CGC = msk_cgc.CtlText
        Cliente.Identidade = txt_identidade.Text
        Cliente.OrgaoEmissor = txt_orgao_emissor.Text
        Cliente.InscricaoEstadual = txtInscricaoEstadual.Text
        Cliente.Email = txtEmail.Text
        ' The phone is stored unmasked; AtualizaTela re-masks it for display.
        Cliente.Telefone = fDesmascaraTelefone(txt_telefone.Text)

        If lOpcao = 1 Then
            Cliente.CodigoVencimento = 1
            Cliente.CodigoConvenio = 1
            Cliente.Empresa = gEmpresa
            Cliente.Inativo = False
            Cliente.ImprimeDuplicata = False
            Cliente.FormaPagamento = "NFE"
            Cliente.GeraNotaAbastecimento = False
            Cliente.ImprimeDadosECF = True
            Cliente.NomeConjuge = ""
            Cliente.CPFConjuge = ""
            Cliente.NomeMae = ""
            Cliente.CodigoGrupoCliente = 1
            Cliente.Telefone2 = ""
            Cliente.FAX = ""
            Cliente.Celular = ""
            Cliente.DescontoEspecial = False

            ' Type 3 is the same person type passed to every Credito and CreditoNFe call in this
            ' form, so the credit row is found by (3, code).
            Credito.TipoPessoa = 3
            Credito.Codigo = CInt(txt_codigo.Text)
            Credito.Aprovado = False
            Credito.Prazo = 1
            Credito.DiasAtraso = 1
            Credito.Limite = 1
            Credito.Condicao = "B"
        End If

        ' Built from two formats joined by a space, giving text shaped like "dd/MM/yyyy HH:mm:ss".
        Cliente.DataAlteracao = Format(Now.Date, "dd/MM/yyyy") & " " & Format(DateTime.Now, "HH:mm:ss")

    End Sub

    Private Sub AtualizaTela()
        ' Sets lCodigo as well, so every screen refresh also moves the record that Cancel and Ok
        ' relocate to.
        lCodigo = Cliente.Codigo
        txt_codigo.Text = CStr(Cliente.Codigo)
        txt_razao_social.Text = Cliente.RazaoSocial
        txt_endereco.Text = Cliente.Endereco
        txt_bairro.Text = Cliente.Bairro
        ' Clearing the index first makes assigning SelectedValue start from no selection, so a
        ' state code absent from the list leaves the combo empty instead of stale.
        cboUnidadeFederacao.SelectedIndex = -1
        cboUnidadeFederacao.SelectedValue = Cliente.UF
        txt_cidade.Text = Cliente.Cidade
        ' Refetches cities only if the state differs from the last one loaded, then selects this
        ' customer's city by name.
        PreencheCboCidade(Cliente.UF, Cliente.Cidade)
        msk_cep.CtlText = Cliente.CEP
        msk_cpf.CtlText = Cliente.CPF
        txt_identidade.Text = Cliente.Identidade
        txt_orgao_emissor.Text = Cliente.OrgaoEmissor
        msk_cgc.CtlText = Cliente.CGC
        txtInscricaoEstadual.Text = Cliente.InscricaoEstadual
        txtEmail.Text = Cliente.Email
        ' Locates the customer's credit row by person type 3 and the customer code; the outcome of
        ' the test is not acted on.
        If Credito.LocalizarCodigo(3, Cliente.Codigo) Then
        Else
        End If
        txt_telefone.Text = fMascaraTelefone(Cliente.Telefone)

        ' The data group is read-only while browsing; Novo and Alterar re-enable it.
        grpbDados.Enabled = False

    End Sub

    ''' <summary>
    ''' Mirrors every Cliente and Credito field into ClienteNFe and CreditoNFe, so the central and
    ''' local rows share the same values. It must run after AtualizaTabela, or the central row gets
    ''' whatever Cliente held from the last locate.
    ''' </summary>
    Private Sub AtualizaTabelaNFe()
        ClienteNFe.Codigo = Cliente.Codigo
        ClienteNFe.RazaoSocial = Cliente.RazaoSocial
        ClienteNFe.Endereco = Cliente.Endereco
        ClienteNFe.Bairro = Cliente.Bairro
        ClienteNFe.UF = Cliente.UF
        ClienteNFe.Cidade = Cliente.Cidade
        ClienteNFe.CEP = Cliente.CEP
        ClienteNFe.CPF = Cliente.CPF
        ClienteNFe.CGC = Cliente.CGC
        ClienteNFe.Identidade = Cliente.Identidade
        ClienteNFe.OrgaoEmissor = Cliente.OrgaoEmissor
        ClienteNFe.InscricaoEstadual = Cliente.InscricaoEstadual
        ClienteNFe.Email = Cliente.Email
        ClienteNFe.Telefone = Cliente.Telefone
        ClienteNFe.CodigoVencimento = Cliente.CodigoVencimento
        ClienteNFe.CodigoConvenio = Cliente.CodigoConvenio
        ClienteNFe.Empresa = Cliente.Empresa
        ClienteNFe.Inativo = Cliente.Inativo
        ClienteNFe.ImprimeDuplicata = Cliente.ImprimeDuplicata
        ClienteNFe.FormaPagamento = Cliente.FormaPagamento
        ClienteNFe.GeraNotaAbastecimento = Cliente.GeraNotaAbastecimento
        ClienteNFe.ImprimeDadosECF = Cliente.ImprimeDadosECF
        ClienteNFe.NomeConjuge = Cliente.NomeConjuge
        ClienteNFe.CPFConjuge = Cliente.CPFConjuge
        ClienteNFe.NomeMae = Cliente.NomeMae
        ClienteNFe.CodigoGrupoCliente = Cliente.CodigoGrupoCliente
        ClienteNFe.Telefone2 = Cliente.Telefone2
        ClienteNFe.FAX = Cliente.FAX
        ClienteNFe.Celular = Cliente.Celular
        ClienteNFe.DataAlteracao = Cliente.DataAlteracao
        ClienteNFe.DescontoEspecial = Cliente.DescontoEspecial

        CreditoNFe.TipoPessoa = Credito.TipoPessoa
        CreditoNFe.Codigo = Credito.Codigo
        CreditoNFe.Aprovado = Credito.Aprovado
        CreditoNFe.Prazo = Credito.Prazo
        CreditoNFe.DiasAtraso = Credito.DiasAtraso
        CreditoNFe.Limite = Credito.Limite
        CreditoNFe.Condicao = Credito.Condicao

    End Sub


    ''' <summary>
    ''' Disables all browse buttons and hides both the move bar and Ok/Cancel. Callers re-enable
    ''' only the buttons their state needs.
    ''' </summary>
    Private Sub DesativaBotoes()
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        btnPesquisa.Enabled = False
        btnSair.Enabled = False
        frm_move.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes the central row first and then the local one, both by the code on screen. A failed
    ''' central delete exits with False before anything local is touched. A failed credit delete
    ''' only shows a message.
    ''' </summary>
    Private Function ExcluiCliente() As Boolean
        Dim lRetorno As Boolean = False
        If lGravaServidorCentral Then
            If ClienteNFe.Excluir(CLng(txt_codigo.Text)) Then
                'Excluindo Cliente no Servidor Central devido à inclusão da tabela ClienteNFe
                lRetorno = True

                If Not CreditoNFe.Excluir(3, CLng(txt_codigo.Text)) Then
                    MessageBox.Show("Não foi possível excluir o crédito no servidor Central!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Não foi possível excluir este registro no servidor Central!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
        End If

        ' As in AlteraCliente, the local outcome decides the return value.
        If Cliente.Excluir(CLng(txt_codigo.Text)) Then
            lRetorno = True
            If Not Credito.Excluir(3, CLng(txt_codigo.Text)) Then
                MessageBox.Show("Não foi possível excluir o crédito!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            lRetorno = False
            MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return lRetorno
    End Function

    Private Sub Finaliza()
        Call GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False
    End Sub

    ''' <summary>
    ''' Enters inclusion mode and proposes Cliente.ProximoCodigo as the new code. The user can
    ''' overwrite it, and txt_codigo_Leave then rejects a code already in use.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        Call DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        txt_codigo.Text = CStr(Cliente.ProximoCodigo())
    End Sub

    ''' <summary>
    ''' Inserts the new customer centrally and then locally. With mirroring on, the central insert's
    ''' code replaces the screen code and the codes in Cliente, Credito and CreditoNFe, so both
    ''' databases share one code. If the central insert returns False, the function exits with False
    ''' and no local row is written. If it throws, the error is logged and shown, and the local
    ''' insert still runs.
    ''' </summary>
    Private Function IncluiCliente() As Boolean
        Dim lRetorno As Boolean = False

        If lGravaServidorCentral Then
            Try
                'Incluindo Cliente no Servidor Central devido à inclusão da tabela ClienteNFe
                Call AtualizaTabelaNFe()
                If ClienteNFe.Incluir() Then
                    ' Read back after Incluir, so the code may differ from the one proposed by
                    ' Inclui, and all later writes use it.
                    txt_codigo.Text = CStr(ClienteNFe.Codigo)
                    Cliente.Codigo = ClienteNFe.Codigo
                    Credito.Codigo = ClienteNFe.Codigo
                    CreditoNFe.Codigo = ClienteNFe.Codigo
                    If Not CreditoNFe.Incluir() Then
                        MessageBox.Show("Não foi possível incluir o crédito no servidor Central!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    lRetorno = True
                Else
                    MessageBox.Show("Não foi possível incluir este registro no servidor Central!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    CriaLogSGP(Me.Name & ":IncluiCliente - Não foi possível incluir ClienteNFe no Servidor Central.", "Erro de Integridade!", "")
                    Exit Function
                End If
            Catch ex As Exception
                CriaLogSGP(Me.Name & ":IncluiCliente - Não foi possível incluir ClienteNFe no Servidor Central.", ex.Message, "")
                MessageBox.Show(ex.Message, "Erro ao incluir ClienteNFe no Servidor Central!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If


        'Inclusao do cliente no PostoAuto
        If Cliente.Incluir() Then
            lRetorno = True
            ' Val turns an empty or non-numeric box into 0 instead of throwing. lCodigo is updated
            ' only when the local insert succeeds.
            lCodigo = CInt(Val(txt_codigo.Text))
            If Not Credito.Incluir() Then
                MessageBox.Show("Não foi possível incluir o crédito!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            lRetorno = False
            MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return lRetorno
    End Function

    ''' <summary>
    ''' The masked boxes are reset to their placeholder patterns rather than emptied, and clearing
    ''' the state index leaves no state selected.
    ''' </summary>
    Private Sub LimpaTela()
        txt_codigo.Text = ""
        txt_razao_social.Text = ""
        txt_endereco.Text = ""
        txt_bairro.Text = ""
        txt_cidade.Text = ""
        'formatar para apresentacao
        cboUnidadeFederacao.SelectedIndex = -1
        msk_cep.CtlText = "__.___-___"
        msk_cpf.CtlText = "___.___.___-__"
        txt_identidade.Text = ""
        txt_orgao_emissor.Text = ""
        'formatar para apresentacao
        msk_cgc.CtlText = "__.___.___/____-__"
        txtInscricaoEstadual.Text = ""
        txtEmail.Text = ""
        'formatar para apresentacao
        txt_telefone.Text = ""

    End Sub

    ''' <summary>
    ''' Loads the city combo for a state and optionally selects a city by name. An empty state falls
    ''' back to the company's state or "GO". The list is rebuilt only when the state differs from
    ''' lUltimoUfPreenchido, which makes repeated calls for one state cheap.
    ''' </summary>
    Private Sub PreencheCboCidade(ByVal pUF As String, ByVal pCidadeSelecionada As String)

        If pUF = "" Then
            If Empresa.LocalizarCodigo(gEmpresa) Then
                pUF = Empresa.Estado
            Else
                pUF = "GO"
            End If
        End If


        'Preenche a combo box somente se houver mudança da UF
        If lUltimoUfPreenchido <> pUF Then
            lUltimoUfPreenchido = pUF
            Dim sSQL As String = "SELECT SUBSTRING(Codigo, 3, 5) AS Codigo, Nome"
            sSQL &= (" FROM CidadeIBGE")
            ' preparaTexto wraps the state before it is concatenated into the query.
            sSQL &= (" WHERE UF = " & preparaTexto(pUF))
            sSQL &= (" ORDER BY Nome")

            cboCidade.DataSource = Conectar.MontaDS(sSQL).Tables(0).DefaultView
            cboCidade.DisplayMember = "Nome"
            cboCidade.ValueMember = "Codigo"
        End If

        'Seleciona a Cidade informada
        If Not (pCidadeSelecionada = "") And Not (pUF = "") Then
            ' When the name is found in the city table, the free-text city box is hidden. When it
            ' is not, the combo is cleared and the text box is shown so the stored name stays
            ' visible.
            If CidadeIBGE.LocalizarNome(pUF, pCidadeSelecionada) Then
                txt_cidade.Visible = False
                cboCidade.SelectedValue = Mid(CidadeIBGE.Codigo, 3, 6)
            Else
                cboCidade.SelectedValue = -1
                cboCidade.Text = ""
                cboCidade.SelectedValue = -1
                txt_cidade.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order; the first failure shows a message, switches to the
    ''' relevant tab, focuses the field and returns 0. When all pass it assigns True, which becomes
    ''' -1 as a Short, so callers must test for non-zero rather than for 1.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = 0

        If Val(txt_codigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do cliente.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_codigo.Focus()

        ElseIf txt_razao_social.Text = "" Then
            MessageBox.Show("Informe a razão social do cliente.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_razao_social.Focus()

        ElseIf txt_endereco.Text = "" Then
            MessageBox.Show("Informe o endereço.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_endereco.Focus()

        ElseIf txt_bairro.Text = "" Then
            MessageBox.Show("Informe o bairro.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_bairro.Focus()

        ElseIf cboUnidadeFederacao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Estado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            cboUnidadeFederacao.Focus()

        ElseIf cboCidade.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma Cidade.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            cboCidade.Focus()

        ElseIf Val(msk_cep.defaultText) < 1 Then
            MessageBox.Show("Informe o cep.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            msk_cep.Focus()

        ElseIf fDesmascaraTelefone(txt_telefone.Text).Length > 11 Then
            MessageBox.Show("O telefone informado está passando de 11 números.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 2
            txt_telefone.Focus()

        ElseIf fDesmascaraTelefone(txt_telefone.Text).Length < 11 Then
            MessageBox.Show("O telefone informado está com menos de 11 números.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 2
            txt_telefone.Focus()

        ElseIf txt_telefone.Text = "" Then
            MessageBox.Show("Informe o telefone.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_telefone.Focus()


        ElseIf Not ValidaIE.ChecaInscrE(cboUnidadeFederacao.SelectedValue, txtInscricaoEstadual.Text.Trim) Then
            MessageBox.Show("Inscrição Estadual Inválida.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtInscricaoEstadual.Focus()

        Else
            ' True is stored as -1 in the Short result.
            ValidaCampos = True
        End If

    End Function

    ''' <summary>
    ''' Enters alteration mode. The code box is locked so the record being edited cannot change, and
    ''' the old name in Cliente stays available for the audit entry in btnOk.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        Call GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        Call DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True
        txt_codigo.Enabled = False
        txt_razao_social.Focus()
    End Sub

    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        Call GravaAuditoria(1, Me.Name, 13, "")
        If Cliente.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Discards the edit and reloads the record in lCodigo. If that record no longer exists, the
    ''' screen returns to the no-record state with only Novo and Sair enabled.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        Call GravaAuditoria(1, Me.Name, 9, "")
        Call LimpaTela()
        ' Reset before relocating, so the Leave checks stop treating the screen as an inclusion.
        lOpcao = 0
        If Cliente.LocalizarCodigo(lCodigo) Then
            AtualizaTela()
            Call AtivaBotoes()
            btnAlterar.Focus()
        Else
            Call DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Deletion is refused while the customer has issued invoices; ExisteNfCliente is called a
    ''' second time only to put the count in the message. The confirmation defaults to No. After a
    ''' successful delete the screen moves to the last remaining record, or to the empty state if
    ''' none remain.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        Try
            Call GravaAuditoria(1, Me.Name, 4, "")
            If Val(txt_codigo.Text) > 0 Then

                If MovimentoNotaFiscalSaidaCabecalho.ExisteNfCliente(gEmpresa, CInt(txt_codigo.Text)) > 0 Then
                    MessageBox.Show("Este cliente tem " & MovimentoNotaFiscalSaidaCabecalho.ExisteNfCliente(gEmpresa, CInt(txt_codigo.Text)).ToString & " NFe(s) emitida(s)." & vbNewLine & "Para evitar problemas FISCAIS, não será permitido a exclusão.", "Exclusão de Cliente Não Permitida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    Call GravaAuditoria(1, Me.Name, 10, "Cod:" & txt_codigo.Text & " Nome:" & txt_razao_social.Text)
                    If ExcluiCliente() Then
                        LimpaTela()
                        If Cliente.LocalizarUltimo() Then
                            AtualizaTela()
                        Else
                            Call DesativaBotoes()
                            btnNovo.Enabled = True
                            btnSair.Enabled = True
                            btnNovo.Focus()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' ErrorToString reports the current error, which here is the one caught.
            MessageBox.Show(ErrorToString(), "Erro ao Excluir Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the screen before Inclui, so the proposed code is the only value shown.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        Call GravaAuditoria(1, Me.Name, 2, "")
        Call LimpaTela()
        Call Inclui()
        grpbDados.Enabled = True
        txt_razao_social.Focus()
    End Sub

    ''' <summary>
    ''' Saves the pending inclusion or alteration. Nothing happens until ValidaCampos returns
    ''' non-zero. The buttons return to browse state before the write, whether it succeeds or fails.
    ''' Afterwards the record in lCodigo is reloaded; when the write did not update lCodigo, that is
    ''' the previously shown record.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Try
            If ValidaCampos() <> 0 Then

                Call AtivaBotoes()
                If lOpcao = 1 Then
                    ' Fills Cliente and Credito from the controls before IncluiCliente reads them;
                    ' IncluiCliente may then replace the code with the central one.
                    Call AtualizaTabela()
                    Call GravaAuditoria(1, Me.Name, 10, "Cod:" & txt_codigo.Text & " Nome:" & txt_razao_social.Text)
                    If IncluiCliente() Then
                    Else
                        'Não deletado, pois pode ter sido inserido do servidor central.
                    End If

                ElseIf lOpcao = 2 Then
                    ' Both audit lines are written before AtualizaTabela. Cliente.RazaoSocial
                    ' still holds the stored name at this point, so the first entry records the
                    ' old name and the second the new one.
                    Call GravaAuditoria(1, Me.Name, 10, "De: Cod:" & txt_codigo.Text & " Nome:" & Cliente.RazaoSocial)
                    Call GravaAuditoria(2, Me.Name, 10, "Para: Cod:" & txt_codigo.Text & " Nome:" & txt_razao_social.Text)
                    Call AtualizaTabela()
                    If AlteraCliente() Then
                    Else

                    End If
                End If
                ' Cleared before relocating so the Leave checks stop treating the screen as an
                ' inclusion.
                lOpcao = 0
                If Cliente.LocalizarCodigo(lCodigo) Then
                    Call AtualizaTela()
                Else
                    Call LimpaTela()
                    MessageBox.Show("Não foi possível localizar este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                btnNovo.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro ao Gravar Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the search form modally and reads its choice from gString. An empty gString means
    ''' nothing was picked; otherwise the first piece is taken as the customer code.
    ''' </summary>
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        Dim form As New consulta_cliente
        Call GravaAuditoria(1, Me.Name, 5, "")
        form.ShowDialog()  'mostra o formulário na tela
        If Len(gString) > 0 Then
            lCodigo = CInt(RetiraGString(1))
            Cliente.LocalizarCodigo(lCodigo)
            AtualizaTela()
        End If
    End Sub

    ''' <summary>
    ''' Moves to the first record; an empty table shows an error instead.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        Call GravaAuditoria(1, Me.Name, 12, "")
        If Cliente.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' At the end of the table it shows a notice and moves focus to Anterior.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        Call GravaAuditoria(1, Me.Name, 14, "")
        If Cliente.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        Call GravaAuditoria(1, Me.Name, 15, "")
        If Cliente.LocalizarUltimo() Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Enter (13) moves focus along the form's entry order; zeroing KeyAscii and setting Handled
    ''' stops the key from reaching the control. The same pattern repeats in the other KeyPress
    ''' handlers.
    ''' </summary>
    Private Sub cboCidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCidade.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_cep.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboUnidadeFederacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUnidadeFederacao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboCidade.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the city list when the user leaves the state combo. With no state selected it falls
    ''' back to the company's state.
    ''' </summary>
    Private Sub cboUnidadeFederacao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUnidadeFederacao.Leave
        If cboUnidadeFederacao.SelectedIndex <> -1 Then
            PreencheCboCidade(cboUnidadeFederacao.SelectedValue, "")
        Else
            PreencheCboCidade("", "")
        End If
    End Sub

    Private Sub msk_cep_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cep.KeyPressEvent
        ' The mask control exposes keyAscii on its event object; setting it to 0 swallows Enter
        ' after moving focus.
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_cpf.Focus()
        End If
    End Sub

    Private Sub msk_cgc_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cgc.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            txtInscricaoEstadual.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks the CNPJ digits only when all 14 raw characters are present, and returns focus to the
    ''' box if the check fails. A partial entry is not checked here.
    ''' </summary>
    Private Sub msk_cgc_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_cgc.Leave
        If Len(msk_cgc.defaultText) = 14 Then
            If Not CalculaDigitoCNPJ(msk_cgc.defaultText) Then
                msk_cgc.Focus()
                Exit Sub
            End If
        End If
    End Sub

    Private Sub msk_cpf_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cpf.KeyPressEvent
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            txt_identidade.Focus()
        End If
    End Sub

    Private Sub msk_cpf_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_cpf.Leave
        ' Same rule for CPF with 11 raw characters.
        If Len(msk_cpf.defaultText) = 11 Then
            If Not CalculaDigitoCPF(msk_cpf.defaultText) Then
                msk_cpf.Focus()
                Exit Sub
            End If
        End If

    End Sub

    Private Sub txtInscricaoEstadual_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInscricaoEstadual.Enter
        txtInscricaoEstadual.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the phone box.
    ''' </summary>
    Private Sub txtInscricaoEstadual_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInscricaoEstadual.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_telefone.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txt_bairro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_bairro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboUnidadeFederacao.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The free-text city box sends Enter back to the state combo.
    ''' </summary>
    Private Sub txt_cidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cidade.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboUnidadeFederacao.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the name box. The zero test follows ValidaInteiro, so it sees KeyAscii
    ''' as that call leaves it.
    ''' </summary>
    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_razao_social.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' During inclusion, a code that already exists shows a warning and pulls focus back. It does
    ''' not clear or change the code.
    ''' </summary>
    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If Cliente.LocalizarCodigo(CInt(txt_codigo.Text)) Then
                MessageBox.Show("Já existe cliente cadastrado com este código." & ControlChars.Lf & ControlChars.Lf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_codigo.Focus()
            End If
        End If
    End Sub

    Private Sub txt_endereco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_endereco.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_bairro.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_identidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_identidade.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_orgao_emissor.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_orgao_emissor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_orgao_emissor.Enter
        txt_orgao_emissor.SelectAll()
    End Sub

    Private Sub txt_orgao_emissor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_orgao_emissor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_cgc.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txt_razao_social_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_razao_social.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_endereco.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' During inclusion, a name that already exists asks whether to continue. Answering No only
    ''' returns focus to the box, so the duplicate can still be saved.
    ''' </summary>
    Private Sub txt_razao_social_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_razao_social.Leave

        If lOpcao = 1 And txt_razao_social.Text <> "" Then
            If Cliente.LocalizarNome(txt_razao_social.Text) Then
                If MessageBox.Show("Já existe cliente cadastrado com este nome." & ControlChars.Lf & ControlChars.Lf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    txt_razao_social.Focus()
                End If
            End If
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Enter on the last field jumps to Ok.
    ''' </summary>
    Private Sub txtEmail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEmail.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the phone unmasked while it is edited; txt_telefone_Leave1 re-applies the mask when
    ''' focus leaves.
    ''' </summary>
    Private Sub txt_telefone_Enter1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_telefone.Enter
        txt_telefone.Text = fDesmascaraTelefone(txt_telefone.Text)
        txt_telefone.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to the e-mail box. The zero test follows ValidaInteiro, as in
    ''' txt_codigo_KeyPress.
    ''' </summary>
    Private Sub txt_telefone_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_telefone.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtEmail.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txt_telefone_Leave1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_telefone.Leave
        ' The box holds the masked text between edits; AtualizaTabela and ValidaCampos unmask it
        ' again before using it.
        txt_telefone.Text = fMascaraTelefone(txt_telefone.Text)

    End Sub

    ''' <summary>
    ''' Wired up in the constructor rather than with Handles.
    ''' </summary>
    Private Sub cadastro_cliente_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
