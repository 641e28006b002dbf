' Maintains temporary client records in a Windows form: it shows one record at a time from a
' shared CadastroDLL.cClienteTemporario object, lets the user browse, add, edit and delete, and
' audits each action through GravaAuditoria. Screen values go into the object in AtualizaTabela
' and come back in AtualizaTela. lOpcao tells btnOk_Click whether to include (1) or alter (2), and
' lCodigo remembers the record to return to after OK or Cancel. On load the form reads a parameter
' file into gString and answers with a return file; on close it writes gString into a second
' return file.
Option Strict Off
Option Explicit On
Friend Class CadastroClienteTemporario
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 by Deactivate. When Load sees a nonzero value it skips the initial record load and
	''' resets the flag to 0.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' Edit mode: 0 while browsing, 1 after Inclui, 2 after btnAlterar_Click. btnOk_Click branches
	''' on it, and the duplicate checks in the Leave handlers run only when it is 1.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Code of the record last shown by AtualizaTela or last saved by OK. Cancel and OK reload the
	''' record from it, and Alterar uses it as the key, so it must keep the original code while an
	''' edit is in progress.
	''' </summary>
	Dim lCodigo As Integer
    ''' <summary>
    ''' Single data object shared by all handlers. The Localizar calls fill its properties,
    ''' AtualizaTela copies them to the screen, and AtualizaTabela writes them back before Incluir
    ''' or Alterar.
    ''' </summary>
    Dim ClienteTemporario As New CadastroDLL.cClienteTemporario

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The form-level KeyDown is routed to TeclaFuncao along with the OK and exit buttons.
        AddHandler MyBase.KeyDown, AddressOf CadastroClienteTemporario_KeyDown
    End Sub

    Private Sub CadastroClienteTemporario_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        lFlagCadastro = 1

    End Sub

    ''' <summary>
    ''' Order on load: audit the opening, consume the caller's parameter file, then, unless
    ''' lFlagCadastro is set, show the newest record of gEmpresa. If there is no record, only Novo
    ''' and Sair are left usable.
    ''' </summary>
    Private Sub CadastroClienteTemporario_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sResultado As String = ""

        'Define cursor como arrow
        Cursor.Current = System.Windows.Forms.Cursors.Arrow

        'Centraliza Formulario.
        CentraForm(Me)
        
        'Auditoria
        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.AbreTela, "")
        IniciaProcessoComunicacao()
        If lFlagCadastro = 0 Then
            ' All buttons are disabled first, so the empty-table branch turns on just the two it
            ' needs, while the found branch turns everything back on through AtivaBotoes.
            DesativaBotoes() 'Desativa Botoes
            If ClienteTemporario.LocalizarUltimo(gEmpresa) Then
                AtualizaTela() 'Atualiza formulario
                AtivaBotoes() 'Ativa Botoes
            Else
                Me.btnNovo.Enabled = True 'Ativa o botão de novo
                Me.btnSair.Enabled = True 'Ativa o botão de sair
            End If
            Me.btnNovo.Focus()
        Else
            lFlagCadastro = 0
        End If


    End Sub
    Private Sub CadastroClienteTemporario_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    ''' <summary>
    ''' Browse-mode state: action buttons and the navigation frame are on and OK/Cancel are hidden.
    ''' txt_codigo is re-enabled here because btnAlterar_Click disables it.
    ''' </summary>
    Private Sub AtivaBotoes() 'Ativa botoes
	    btnNovo.Enabled = True
	    btnAlterar.Enabled = True
	    btnExcluir.Enabled = True
	    btnPesquisa.Enabled = True
	    btnSair.Enabled = True
	    btnOk.Visible = False
	    btnCancelar.Visible = False
	    frm_move.Visible = True
	    txt_codigo.Enabled = True
    End Sub
	''' <summary>
	''' Copies the screen into ClienteTemporario before Incluir or Alterar. Key fields (Empresa,
	''' Codigo, and CodigoDefinitivo reset to 0) are written only when inserting, so an alter keeps
	''' the key loaded by the last Localizar call. The telephone is stored through
	''' fDesmascaraTelefone, while AtualizaTela applies fMascaraTelefone when showing it.
	''' </summary>
	Private Sub AtualizaTabela()
        If lOpcao = 1 Then
            ClienteTemporario.Empresa = gEmpresa
            ClienteTemporario.Codigo = txt_codigo.Text
            ClienteTemporario.CodigoDefinitivo = 0
        End If
        ClienteTemporario.RazaoSocial = txt_razao_social.Text
        ClienteTemporario.Endereco = txt_endereco.Text
        ClienteTemporario.Bairro = txt_bairro.Text
        ClienteTemporario.Cidade = txt_cidade.Text
        ClienteTemporario.UF = txt_uf.Text
        ClienteTemporario.CEP = msk_cep.CtlText
        ClienteTemporario.CNPJ = mskCnpj.CtlText
        ClienteTemporario.InscricaoEstadual = txtInscricaoEstadual.Text
        ClienteTemporario.CPF = msk_cpf.CtlText
        ClienteTemporario.Identidade = txt_identidade.Text
        ClienteTemporario.OrgaoEmissor = txt_orgao_emissor.Text
        ClienteTemporario.Telefone = fDesmascaraTelefone(txtTelefone.Text)
	End Sub

    ''' <summary>
    ''' Shows the object's current record and stores its code in lCodigo. Disabling grpbDados makes
    ''' the fields read-only until Novo or Alterar unlocks the group again.
    ''' </summary>
    Private Sub AtualizaTela()

        lCodigo = ClienteTemporario.Codigo
        txt_codigo.Text = ClienteTemporario.Codigo
        txt_razao_social.Text = ClienteTemporario.RazaoSocial
        txt_endereco.Text = ClienteTemporario.Endereco
        txt_bairro.Text = ClienteTemporario.Bairro
        txt_cidade.Text = ClienteTemporario.Cidade
        txt_uf.Text = ClienteTemporario.UF
        msk_cep.CtlText = ClienteTemporario.CEP
        mskCnpj.CtlText = ClienteTemporario.CNPJ
        txtInscricaoEstadual.Text = ClienteTemporario.InscricaoEstadual
        msk_cpf.CtlText = ClienteTemporario.CPF 'CPF
        txt_identidade.Text = ClienteTemporario.Identidade 'Identidade
        txt_orgao_emissor.Text = ClienteTemporario.OrgaoEmissor 'Órgão emissor
        txtTelefone.Text = fMascaraTelefone(ClienteTemporario.Telefone)

        grpbDados.Enabled = False
    End Sub
	''' <summary>
	''' Disables every action button and hides the navigation frame and OK/Cancel; callers then
	''' enable only what their mode allows. txt_codigo is left in whatever state it was.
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
    ''' Runs from Closed. It audits the close, writes gString to the return file, and clears the
    ''' global gFormAberto flag.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.FechaTela, "") 'Grava Auditoria
        FinalizaProcessoComunicacao()
        gFormAberto = False 'Controla a abertura do formulário

    End Sub


    ''' <summary>
    ''' Writes gString as key gString under section [Outras] into a .TMP file, then renames it to
    ''' .INI, so the final name appears only after the content has been written and closed.
    ''' Exceptions are caught and ignored, so closing continues even if the file can't be created or
    ''' moved.
    ''' </summary>
    Private Sub FinalizaProcessoComunicacao()
        Dim Arq_Retorno As System.IO.StreamWriter
        Try
            Arq_Retorno = New System.IO.StreamWriter(System.IO.File.Create("C:" & gDiretorioAplicativo & "Retorno_VB.NET-2003_Fim.TMP"))
            Arq_Retorno.WriteLine("[Outras]")
            Arq_Retorno.WriteLine("gString=" & gString)
            Arq_Retorno.Close()
            System.IO.File.Move("C:" & gDiretorioAplicativo & "Retorno_VB.NET-2003_Fim.TMP", "C:" & gDiretorioAplicativo & "Retorno_VB.NET-2003_Fim.INI")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Acts only if the caller's parameter file exists. gString takes the Dados key of section
    ''' xNomeArquivo, and the file is then deleted so the same parameters are not read again. Errors
    ''' are reported with Err.Description.
    ''' </summary>
    Private Sub IniciaProcessoComunicacao()
        Dim Arq_VB As String
        Dim Arq_Retorno As String
        Dim Arq_Retorno_temp As String
        Dim Resultado As String

        Try
            Arq_VB = "C:" & gDiretorioAplicativo & "VB.NET-2008_VB.NET-2003.INI"
            Arq_Retorno = "C:" & gDiretorioAplicativo & "Retorno_VB.NET-2003.INI"
            Arq_Retorno_temp = "C:" & gDiretorioAplicativo & "Retorno_VB.NET-2003.TMP"

            'Carrega arquivo de parametros passados por outro programa
            If System.IO.File.Exists(Arq_VB) Then
                Resultado = ReadINI("COMUNICACAO", "Nome do Programa", Arq_VB) 'Le nome do programa chamador
                gString = ReadINI("xNomeArquivo", "Dados", Arq_VB)
                System.IO.File.Delete(Arq_VB) 'Para apagar o arquivo.

                ' The empty return file is created under the .TMP name and only then moved to the
                ' .INI name, so the final name never refers to a file still being written.
                gArquivoTMP = gArqTxt.CreateTextFile(Arq_Retorno_temp, True, False)
                gArquivoTMP.Close()
                System.IO.File.Move(Arq_Retorno_temp, Arq_Retorno)
            End If
        Catch ex As Exception
            MessageBox.Show("ERRO :" & Err.Description)
        End Try

    End Sub
	''' <summary>
	''' Starts insert mode. lOpcao = 1 turns on the duplicate checks in txt_codigo_Leave and
	''' txt_razao_social_Leave, only OK/Cancel stay usable, and the code box is pre-filled with
	''' ProximoCodigo, which the user may still change.
	''' </summary>
	Private Sub Inclui()
		lOpcao = 1
		DesativaBotoes()
        btnNovo.Enabled = False
		btnOk.Visible = True
		btnCancelar.Visible = True
		txt_codigo.Text = ClienteTemporario.ProximoCodigo()
	End Sub
    ''' <summary>
    ''' Blanks every field. The three masked boxes are set to their placeholder patterns rather than
    ''' to empty text.
    ''' </summary>
    Private Sub LimpaTela()

        txt_codigo.Text = ""
        txt_razao_social.Text = ""
        txt_endereco.Text = ""
        txt_bairro.Text = ""
        txt_cidade.Text = ""
        txt_uf.Text = ""
        msk_cep.CtlText = "__.___-___"
        mskCnpj.CtlText = "__.___.___/____-__"
        txtInscricaoEstadual.Text = ""
        msk_cpf.CtlText = "___.___.___-__"
        txt_identidade.Text = ""
        txt_orgao_emissor.Text = ""
        txtTelefone.Text = ""

    End Sub
	''' <summary>
	''' Checks the required fields in screen order and stops at the first failure, which shows a
	''' message, switches to tab 0 and focuses the offending control. Only when every check passes
	''' is a nonzero value returned, which btnOk_Click treats as true. Code and CEP must be
	''' numerically positive, so "0" or non-numeric text fails (Val("abc") is 0). The telephone is
	''' counted unmasked: 11 digits pass, 12 fail. Identity, state registration, CNPJ and CPF are
	''' not checked here.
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
        ElseIf txt_cidade.Text = "" Then
            MessageBox.Show("Informe a cidade.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_cidade.Focus()
        ElseIf txt_uf.Text = "" Then
            MessageBox.Show("Informe a sígla do estado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_uf.Focus()
        ElseIf Val(msk_cep.defaultText) < 1 Then
            MessageBox.Show("Informe o cep.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            msk_cep.Focus()
        ElseIf fDesmascaraTelefone(txtTelefone.Text).Length > 11 Then
            MessageBox.Show("O telefone informado está passando de 11 números.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txtTelefone.Focus()
        Else
            ValidaCampos = True
        End If
	End Function

    ''' <summary>
    ''' Starts alter mode. lOpcao = 2 and the data group is unlocked, but txt_codigo is disabled
    ''' because btnOk_Click saves with Alterar(gEmpresa, lCodigo) and AtualizaTabela leaves the key
    ''' untouched in this mode.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.AlteraRegistro, "")
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True
        txt_codigo.Enabled = False
        txt_razao_social.Focus()

    End Sub

    ''' <summary>
    ''' LocalizarAnterior takes no key, so it steps from whatever record the object is on. At the
    ''' first record it reports start of file and moves focus to Próximo so the user can go the
    ''' other way.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.RegistroAnterior, "")
        If ClienteTemporario.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Drops the pending edit: clears the screen, leaves edit mode and reloads the record
    ''' remembered in lCodigo. If that record can't be found, only Novo and Sair remain enabled.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.GravaCancela, "")
        LimpaTela()
        lOpcao = 0
        If ClienteTemporario.LocalizarCodigo(gEmpresa, lCodigo) Then 'Pega registro em "memória" de gravações anteriores
            AtualizaTela()
            AtivaBotoes()
            btnAlterar.Focus() 'Coloca o foco no botão de Alterar
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus() 'Coloca o foco no botão de Novo
        End If

    End Sub

    ''' <summary>
    ''' Deletes the shown record after a Yes/No prompt whose default button is No; a blank or zero
    ''' code skips the whole action. After a delete the newest remaining record is shown, or, if
    ''' none is left, only Novo and Sair stay enabled. A failed Excluir keeps the record on screen,
    ''' and any exception, such as a code too large for CInt, is shown with ErrorToString.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        Dim Resultado As DialogResult

        Try
            GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.ExcluiRegistro, "")
            If Val(txt_codigo.Text) > 0 Then
                Resultado = MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If Resultado = DialogResult.Yes Then
                    ' The name is audited before the record is removed, while txt_razao_social
                    ' still holds it.
                    GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.ConsultaRegistro, "Nome:" & txt_razao_social.Text)
                    If ClienteTemporario.Excluir(gEmpresa, CInt(txt_codigo.Text)) Then
                        LimpaTela() 'Limpa formulário
                        If ClienteTemporario.LocalizarUltimo(gEmpresa) Then 'Verifica se existe algum registro com esta chave
                            AtualizaTela() 'Atualiza formulario
                        Else
                            DesativaBotoes()
                            btnNovo.Enabled = True
                            btnSair.Enabled = True
                            btnNovo.Focus()
                        End If
                    Else
                        MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch Erro As Exception

            MessageBox.Show(ErrorToString(), "Erro ao Excluir Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The fields are cleared before Inclui, so the proposed code is the only pre-filled value;
    ''' then the data group is unlocked.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click


        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.IncluiRegistro, "")
        LimpaTela()
        Inclui()
        grpbDados.Enabled = True
        txt_razao_social.Focus()

    End Sub

    ''' <summary>
    ''' Saves the edit begun by Novo or Alterar. Validation must pass first, and AtivaBotoes then
    ''' returns to browse state whatever the outcome. On success lCodigo takes the code on screen;
    ''' on failure it keeps the previous record's code, so the reload below shows that record
    ''' instead. The reload also runs AtualizaTela, which locks the fields again.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Try


            If ValidaCampos() Then
                AtivaBotoes()
                If lOpcao = 1 Then
                    AtualizaTabela()
                    GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.ConsultaRegistro, "Nome:" & txt_razao_social.Text)
                    If ClienteTemporario.Incluir() Then
                        lCodigo = Val(txt_codigo.Text)
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lOpcao = 2 Then
                    ' The old name is audited before AtualizaTabela overwrites
                    ' ClienteTemporario.RazaoSocial with the screen value; in the other order both
                    ' audit lines would carry the new name.
                    GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.ConsultaRegistro, "De: Nome:" & ClienteTemporario.RazaoSocial)
                    GravaAuditoria(EnumSistema.Comparativo, Me.Name, EnumAcaoAuditoria.ConsultaRegistro, "Para: Nome:" & txt_razao_social.Text)
                    AtualizaTabela()
                    If ClienteTemporario.Alterar(gEmpresa, lCodigo) Then
                        lCodigo = Val(txt_codigo.Text)
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                ' lOpcao is cleared before the reload, so later Leave events don't run insert-mode
                ' duplicate checks against the record just saved.
                lOpcao = 0
                If ClienteTemporario.LocalizarCodigo(gEmpresa, lCodigo) Then
                    AtualizaTela() 'Atualiza formulario
                Else
                    LimpaTela()
                    MessageBox.Show("Não foi possível localizar este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                btnNovo.Focus() 'Coloca o foco no botao de Novo
            End If
        Catch Erro As Exception

            MessageBox.Show(ErrorToString(), "Erro ao Gravar Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
    End Sub

    ''' <summary>
    ''' Jumps to the first record and moves focus to Próximo. "Não há registro" appears when nothing
    ''' is found. Unlike LocalizarUltimo, this call takes no company argument.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click

        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.RegistroPrimeiro, "")
        If ClienteTemporario.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of btnAnterior_Click: at the last record it reports end of file and moves focus to
    ''' Anterior.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click

        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.RegistroProximo, "")
        If ClienteTemporario.LocalizarProximo() Then
            AtualizaTela() 'Atualiza formulario
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Same as btnPrimeiro_Click, but for the newest record of gEmpresa, with focus moved to
    ''' Anterior.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click

        GravaAuditoria(EnumSistema.Principal, Me.Name, EnumAcaoAuditoria.RegistroUltimo, "")
        If ClienteTemporario.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    ''' <summary>
    ''' In the masked boxes Enter (ASCII 13) is swallowed by setting keyAscii to 0, and focus jumps
    ''' to the next field. Here CEP goes to the telephone box.
    ''' </summary>
    Private Sub msk_cep_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cep.KeyPressEvent

        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            txtTelefone.Focus()
        End If

    End Sub

    Private Sub mskCnpj_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles mskCnpj.KeyPressEvent

        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            txtInscricaoEstadual.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Check digits are verified only when defaultText has exactly 14 characters, so a partly typed
    ''' CNPJ is not checked. A failed check sends focus back to the box.
    ''' </summary>
    Private Sub mskCnpj_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskCnpj.Leave

        If Len(mskCnpj.defaultText) = 14 Then
            If CalculaDigitoCNPJ(mskCnpj.defaultText) = False Then
                mskCnpj.Focus()
            End If
        End If
    End Sub

    Private Sub msk_cpf_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cpf.KeyPressEvent

        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            Me.txt_identidade.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same rule as for CNPJ, applied to CPF at exactly 11 characters.
    ''' </summary>
    Private Sub msk_cpf_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_cpf.Leave

        If Len(msk_cpf.defaultText) = 11 Then
            If CalculaDigitoCPF(msk_cpf.defaultText) = False Then
                msk_cpf.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The text-box form of the Enter rule: Enter is turned into 0 and moves focus onward, and
    ''' Handled = True then drops the key. Each KeyPress handler below follows this pattern with its
    ''' own next field.
    ''' </summary>
    Private Sub txtInscricaoEstadual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInscricaoEstadual.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_cpf.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txt_bairro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_bairro.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_cidade.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txt_cidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cidade.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_uf.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same Enter rule, but ValidaInteiro is called after Enter has already become 0, and any key
    ''' code left at zero is then suppressed.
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
    ''' In insert mode, leaving the code box looks for an existing client with that code in gEmpresa
    ''' and returns focus to the box if one is found.
    ''' </summary>
    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave

        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If ClienteTemporario.LocalizarCodigo(gEmpresa, CInt(txt_codigo.Text)) Then
                MessageBox.Show("Já existe cliente cadastrado com este código." & vbLf & vbLf & _
                                "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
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

    Private Sub txt_orgao_emissor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_orgao_emissor.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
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
    ''' In insert mode a duplicate name only warns. The question defaults to No, which returns focus
    ''' to the name; Yes lets the duplicate be saved.
    ''' </summary>
    Private Sub txt_razao_social_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_razao_social.Leave
        Dim Resultado As DialogResult

        If lOpcao = 1 And txt_razao_social.Text <> "" Then
            If ClienteTemporario.LocalizarNome(gEmpresa, txt_razao_social.Text) Then
                Resultado = MessageBox.Show("Já existe cliente cadastrado com este nome." & vbLf & vbLf & _
                "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If Resultado = DialogResult.No Then txt_razao_social.Focus()
            End If
        End If
    End Sub

    Private Sub txt_uf_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_uf.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_cep.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The telephone is edited unmasked: Enter strips the mask and Leave applies fMascaraTelefone
    ''' again. ValidaCampos and AtualizaTabela both unmask before use, so the field may be in either
    ''' form when OK is pressed.
    ''' </summary>
    Private Sub txtTelefone_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelefone.Enter

        txtTelefone.Text = fDesmascaraTelefone(txtTelefone.Text)

    End Sub

    ''' <summary>
    ''' Enter moves on to mskCnpj, so after the telephone the order continues with CNPJ, Inscrição
    ''' Estadual, CPF, Identidade, Órgão emissor and finally OK.
    ''' </summary>
    Private Sub txtTelefone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTelefone.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            mskCnpj.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtTelefone_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTelefone.Leave
        Me.txtTelefone.Text = fMascaraTelefone(Me.txtTelefone.Text)
    End Sub

    Private Sub chk_imprime_duplicata_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtInscricaoEstadual.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Attached in the constructor. TeclaFuncao receives the key event together with the OK and
    ''' exit buttons.
    ''' </summary>
    Private Sub CadastroClienteTemporario_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
