Option Strict Off
Option Explicit On
Friend Class CadastroVeiculoCliente
    Inherits System.Windows.Forms.Form
    Private lFlagCadastro As Short              'Flag que indica que veio da Pesquisa Específica
    Private lOpcao As Short                     'Flag que indica se está Incluindo, Alterando ou em branco
    Private lCodigoCliente As Integer           'Armazena o código do ancestral
    ''' <summary>
    ''' The code is stored as a Short. Screen codes have at most 4 digits, so they fit.
    ''' </summary>
    Private lCodigoVeiculo As Short             'Armazena o código do veículo, para caso use a pesquisa com "volta"
    Private Cliente As New CadastroDLL.cCliente()
    Private VeiculoCliente As New CadastroDLL.cVeiculoCliente()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The designer sets KeyPreview, so the form's KeyDown handler sees keys before the focused
        ' control does.
        AddHandler MyBase.KeyDown, AddressOf CadastroVeiculoCliente_KeyDown
    End Sub

    Private Sub CadastroVeiculoCliente_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Closed runs for every way of closing, including Sair and Esc (CancelButton is btnSair),
        ' so the exit audit is always written.
        Finaliza()
    End Sub
    Private Sub CadastroVeiculoCliente_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' Any deactivation raises the flag that Load checks.
        lFlagCadastro = 1
    End Sub

    '' <summary>
    '' Quando o formulário é exibido este procedimento é executado,
    '' ajustando a tela e verificando se veio da pesquisa genérica,
    '' senão faz a inclusão
    '' </summary>
    '' <param name="sender">Controle que exibiu o formulário</param>
    '' <param name="eventArgs">Parâmetro do evento, no caso não faz uso</param>
    Private Sub CadastroVeiculoCliente_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        'Auditoria
        GravaAuditoria(1, Me.Name, 1)

        'Carrega dados dos clientes no cbo
        'Define as propriedades do controle ListControl
        cboCliente.DataSource = Cliente.MontaDS("SELECT Codigo, [Razao Social] AS Nome FROM Cliente ORDER BY [Razao Social]").Tables("Cliente").DefaultView
        cboCliente.DisplayMember = "Nome"
        cboCliente.ValueMember = "Codigo"

        ' Initial positioning runs only while the flag is 0. When it is nonzero, the flag is just
        ' cleared, so the screen keeps what it had.
        If lFlagCadastro = 0 Then
            DesativaBotoes()

            If VeiculoCliente.LocalizarUltimo = True Then
                AtualizaTela()
                AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If

            btnNovo.Focus()
        Else
            lFlagCadastro = 0
        End If
    End Sub

    '' <summary>
    '' Ativa botões de controle
    '' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnPesquisa.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grbMove.Visible = True
        txtCodigo.Enabled = True
    End Sub

    '' <summary>
    '' Atualiza a tabela com os dados da tela
    '' Esta rotina é chamada quando é incluído ou alterado
    '' </summary>
    Private Sub AtualizaTabela()
        Try
            ' Val yields 0 for non-numeric text. This runs after ValidaCampos, so the values were
            ' already checked.
            VeiculoCliente.CodigoCliente = CInt(cboCliente.SelectedValue)
            VeiculoCliente.CodigoVeiculo = Val(txtCodigo.Text)
            VeiculoCliente.Nome = txtNome.Text
            VeiculoCliente.Cor = txtCor.Text
            VeiculoCliente.Ano = Val(txtAno.Text)
            VeiculoCliente.PlacaLetra = txtPlacaLetra.Text
            VeiculoCliente.PlacaNumero = Val(txtPlacaNumero.Text)
        Catch ex As System.Exception
            MessageBox.Show(ErrorToString(), "Erro na atualizaçao da tabela!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            'Nada a fazer.
        End Try
    End Sub

    '' <summary>
    '' Atualiza a tela com os dados da tabela
    '' Esta rotina é chamada quando é incluído, alterado ou retirado o foco
    '' </summary>
    Private Sub AtualizaTela()
        ' Remember the key of the record on screen. Cancelar and Ok use it to find that record
        ' again, and Alterar uses it as the old key.
        lCodigoCliente = VeiculoCliente.CodigoCliente
        lCodigoVeiculo = VeiculoCliente.CodigoVeiculo

        cboCliente.SelectedValue = VeiculoCliente.CodigoCliente
        txtCodigo.Text = VeiculoCliente.CodigoVeiculo
        txtNome.Text = VeiculoCliente.Nome
        txtCor.Text = VeiculoCliente.Cor
        txtAno.Text = VeiculoCliente.Ano
        txtPlacaLetra.Text = VeiculoCliente.PlacaLetra
        txtPlacaNumero.Text = VeiculoCliente.PlacaNumero

        ' The displayed record stays read-only until Novo or Alterar enables the data group again.
        grbDados.Enabled = False
    End Sub

    '' <summary>
    '' Cria um novo código, baseado no ultimo, para
    '' a tabela que está sendo tratada
    '' </summary>
    Private Sub CriaNovoCodigo()
        txtCodigo.Text = VeiculoCliente.LocalizarProximoCodigo(Val(cboCliente.SelectedValue))
    End Sub

    '' <summary>
    '' Desativa botões de controle
    '' </summary>
    Private Sub DesativaBotoes()
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        btnPesquisa.Enabled = False
        btnSair.Enabled = False
        grbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub

    '' <summary>
    '' Finaliza o procedimento estando ou não"LigadoBanco" e deve ser chamada na
    '' saída do formulário
    '' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11)

        gFormAberto = False
    End Sub

    '' <summary>
    '' Efetua as tarefas necessárias para incluir um novo registro
    '' </summary>
    Private Sub Inclui()
        ' The Leave/Enter handlers of cboCliente, txtCodigo and txtNome act only while this is 1.
        lOpcao = 1

        DesativaBotoes()

        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
    End Sub

    '' <summary>
    '' Limpa o conteúdo da tela
    '' </summary>
    Private Sub LimpaTela()
        ' SelectedIndex -1 leaves no client selected, which ValidaCampos rejects.
        cboCliente.SelectedIndex = -1
        txtCodigo.Text = ""
        txtNome.Text = ""
        txtCor.Text = ""
        txtAno.Text = ""
        txtPlacaLetra.Text = ""
        txtPlacaNumero.Text = ""
    End Sub

    '' <summary>
    '' Roda uma validação básica
    '' </summary>
    Public Function ValidaCampos() As Short
        ' lOK is a Short, so True is stored as -1 and False as 0. The caller's If treats any
        ' nonzero value as success.
        Dim lOK As Short

        lOK = False

        ' The checks run in order and only the first failure is reported. Focus goes to that
        ' field.
        If cboCliente.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um cliente.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCliente.Focus()
        ElseIf Val(txtCodigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do veículo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf Trim(txtNome.Text) = "" Then
            MessageBox.Show("Informe a nome/modelo do veículo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        ElseIf Trim(txtCor.Text) = "" Then
            MessageBox.Show("Informe a cor do veículo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCor.Focus()
        ElseIf Val(txtAno.Text) < 1900 Then
            MessageBox.Show("O ano do veículo não pode ser menor que 1900.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAno.Focus()
        ElseIf Val(txtAno.Text) > Now.Year Then
            MessageBox.Show("O ano do veículo não pode ser maior que " & Now.Year & ".", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAno.Focus()
        ElseIf Trim(txtPlacaLetra.Text) = "" Then
            MessageBox.Show("Informe as letras da placa do veículo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaLetra.Focus()
        ElseIf Trim(txtPlacaLetra.Text).Length < 3 Then
            MessageBox.Show("A placa do veículo deve ter 3 letras.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaLetra.Focus()
        ElseIf Trim(txtPlacaNumero.Text) = "" Then
            MessageBox.Show("Informe os números da placa do veículo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaNumero.Focus()
        ElseIf Trim(txtPlacaNumero.Text).Length < 4 Then
            MessageBox.Show("A placa do veículo deve ter 4 números.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPlacaNumero.Focus()
        Else
            lOK = True
        End If

        ValidaCampos = lOK
    End Function

    '' <summary>
    '' Chama API que torna a tabela alterável
    '' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3)

        ' lOpcao: 0 idle, 1 inserting, 2 editing. btnOk_Click and the Leave handlers branch on it.
        lOpcao = 2

        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False

        btnOk.Visible = True
        btnCancelar.Visible = True

        grbDados.Enabled = True

        ' The code field is locked during edit, while the other fields stay editable.
        txtCodigo.Enabled = False

        txtNome.Focus()
    End Sub

    '' <summary>
    '' Lê a tabela x anterior x conforme o conteudo do txtCodigo
    '' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13)

        ' Navigation moves relative to the position held by VeiculoCliente, not the text in
        ' txtCodigo.
        If VeiculoCliente.LocalizarAnterior Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    '' <summary>
    '' Recupera o último registro gravado do Cadastro
    '' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9)

        LimpaTela()

        lOpcao = 0

        ' Return to the record shown before Novo/Alterar. If it cannot be found, for example in an
        ' empty table, only Novo and Sair remain enabled.
        If VeiculoCliente.LocalizarCodigo(lCodigoCliente, lCodigoVeiculo) Then
            AtualizaTela()
            AtivaBotoes()

            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True

            btnNovo.Focus()
        End If
    End Sub

    '' <summary>
    '' Deleta um registro, após confirmação previa
    '' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4)

        If txtCodigo.Text <> "" Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then


                ' The audit line is written before Excluir runs, so it is recorded whether or not
                ' the delete succeeds.
                GravaAuditoria(1, Me.Name, 10, "Cliente:" & Val(cboCliente.SelectedValue) & " Cod.Veículo:" & txtCodigo.Text & " Nome:" & txtNome.Text)

                ' txtCodigo has MaxLength 4, so its largest value, 9999, fits in a Short (max
                ' 32767). The check above guarantees the text is not empty.
                If VeiculoCliente.Excluir(Val(cboCliente.SelectedValue), CShort(txtCodigo.Text)) Then
                    LimpaTela()

                    ' After deleting, show the last record. If none is left, only Novo and Sair
                    ' stay enabled.
                    If VeiculoCliente.LocalizarUltimo Then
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
    End Sub

    '' <summary>
    '' Chama procedimento para inclusão de novo registro
    '' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2)

        LimpaTela()
        Inclui()

        ' Inclui does not enable the data group, so it is done here.
        grbDados.Enabled = True

        cboCliente.Focus()
    End Sub

    '' <summary>
    '' Finaliza o processamento para inclusão ou alteração
    '' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try
            If ValidaCampos() Then
                ' Buttons return to browse mode before the save is attempted, whatever its
                ' outcome.
                AtivaBotoes()

                If lOpcao = 1 Then 'Inclusao
                    AtualizaTabela()

                    If VeiculoCliente.Incluir Then
                        GravaAuditoria(1, Me.Name, 10, "Cliente:" & Val(cboCliente.SelectedValue) & " Cod.Veículo:" & txtCodigo.Text & " Nome:" & txtNome.Text)

                        ' Store the new key so the Finally block re-reads the inserted record and
                        ' shows it.
                        lCodigoCliente = Val(cboCliente.SelectedValue)
                        lCodigoVeiculo = Val(txtCodigo.Text)
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lOpcao = 2 Then 'Alteracao
                    ' Log the old key and name before AtualizaTabela below overwrites the
                    ' VeiculoCliente fields; after it, VeiculoCliente.Nome would already hold the
                    ' new name.
                    GravaAuditoria(1, Me.Name, 10, "De: Cliente:" & lCodigoCliente & " Cod.Veículo:" & lCodigoVeiculo & " Nome:" & VeiculoCliente.Nome)
                    GravaAuditoria(2, Me.Name, 10, "Para: Cliente:" & Val(cboCliente.SelectedValue) & " Cod.Veículo:" & txtCodigo.Text & " Nome:" & txtNome.Text)

                    AtualizaTabela()

                    ' Alterar gets the old key pair saved by AtualizaTela, while the new values
                    ' come from the object fields just filled. The key can still change, because
                    ' cboCliente stays enabled during edit.
                    If VeiculoCliente.Alterar(lCodigoCliente, lCodigoVeiculo) Then
                        lCodigoCliente = Val(cboCliente.SelectedValue)
                        lCodigoVeiculo = Val(txtCodigo.Text)
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If

                lOpcao = 0
            End If
        Catch ex As System.Exception
            MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Reload and redisplay only when lOpcao was reset to 0. That happens only when
            ' validation passed and no exception occurred earlier. Otherwise the form stays in
            ' insert/edit mode with the typed values kept.
            If lOpcao = 0 Then
                If VeiculoCliente.LocalizarCodigo(lCodigoCliente, lCodigoVeiculo) Then
                    AtualizaTela()
                Else
                    LimpaTela()
                    MessageBox.Show("Não foi possível encontrar o registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                btnNovo.Focus()
            End If
        End Try
    End Sub

    '' <summary>
    '' Aciona a pesquisa genérica de seleção da tabela ativa
    '' </summary>
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        GravaAuditoria(1, Me.Name, 5)

        ' Search only shows a notice and does not change the screen.
        MessageBox.Show("Esta pesquisa ainda nao foi concluída!" & vbLf & "Entre em contato com suporte para nova versão!", "Programa Indisponível!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    '' <summary>
    '' Lê a tabela Primeiro x conforme o conteudo do txtCodigo
    '' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12)

        If VeiculoCliente.LocalizarPrimeiro Then
            AtualizaTela()

            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    '' <summary>
    '' Lê a tabela proximo x conforme o conteudo do txtCodigo
    '' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14)

        If VeiculoCliente.LocalizarProximo Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    '' <summary>
    '' Finaliza o cadastro
    '' </summary>
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    '' <summary>
    '' Lê a tabela Ultimo x conforme o conteudo do txtCodigo
    '' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15)

        If VeiculoCliente.LocalizarUltimo Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    '' <summary>
    '' Quando é pressionada uma tecla há algumas opções a serem verificadas
    '' caso a tecla seja pressionada for ENTER o foco deve ir para o proximo conteiner
    '' </summary>
    Private Sub cboCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCliente.KeyPress
        Dim KeyAscii As Short

        KeyAscii = Asc(e.KeyChar)

        ' Keys.Enter is 13, the same as the carriage return character code, so the char code can
        ' be compared with it. Keys.None is 0.
        If KeyAscii = Keys.Enter Then            'Enter
            KeyAscii = Keys.None                'Descarta Tecla
            txtCodigo.Focus()
        End If
        If KeyAscii = Keys.None Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
    Private Sub cboCliente_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCliente.Leave
        ' During insert, leaving the combo with a client selected proposes the next code for that
        ' client. Any code typed earlier is replaced.
        If lOpcao = 1 And cboCliente.SelectedIndex <> -1 Then
            CriaNovoCodigo()
        End If

    End Sub
    Private Sub txtAno_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAno.Enter
        txtAno.SelectAll()
    End Sub
    Private Sub txtAno_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAno.KeyPress
        Dim KeyAscii As Short

        KeyAscii = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then            'Enter
            ' Zeroing KeyAscii marks the Enter as discarded, and Handled = True below stops the
            ' TextBox from inserting it.
            KeyAscii = 0                'Descarta Tecla
            txtPlacaLetra.Focus()
        End If
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    '' <summary>
    '' Foca o conteúdo de txtCodigo para uma futura alteração
    '' </summary>
    Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
        ' Propose a code on entry only if none is present yet, so a code the user typed is kept.
        If lOpcao = 1 And txtCodigo.Text = "" Then
            CriaNovoCodigo()
        End If

        txtCodigo.SelectAll()
    End Sub

    '' <summary>
    '' Quando é pressionada uma tecla há algumas opções a serem verificadas
    '' caso a tecla seja pressionada for ENTER o foco deve ir para o proximo conteiner
    '' Se a tecla pressionada não for inteiro, será descartado
    '' </summary>
    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short

        KeyAscii = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then            'Enter
            KeyAscii = 0                'Descarta Tecla
            txtNome.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
            Exit Sub
        End If
    End Sub

    '' <summary>
    '' Antes de abandonar o txtCodigo, iremos verificar se este registro já está
    '' cadastrado e levantar um aviso, do contrário segue
    '' </summary>
    Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        ' During insert, the (client, code) pair must not exist yet. Focus goes back to the code
        ' field until it is changed.
        If lOpcao = 1 And txtCodigo.Text <> "" Then
            If VeiculoCliente.LocalizarCodigo(CInt(cboCliente.SelectedValue), Val(txtCodigo.Text)) Then
                MessageBox.Show("Já existe veículo cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            End If
        End If
    End Sub
    Private Sub txtCor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCor.Enter
        txtCor.SelectAll()
    End Sub
    Private Sub txtCor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCor.KeyPress
        Dim KeyAscii As Short

        KeyAscii = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then            'Enter
            KeyAscii = 0                'Descarta Tecla
            txtAno.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
    Private Sub txtNome_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()
    End Sub

    '' <summary>
    '' Quando é pressionada uma tecla há algumas opções a serem verificadas
    '' caso a tecla seja pressionada for ENTER o foco deve ir para o proximo conteiner
    '' </summary>
    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short

        KeyAscii = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then            'Enter
            KeyAscii = 0                'Descarta Tecla
            txtCor.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
            Exit Sub
        End If
    End Sub
    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        If lOpcao = 1 And txtNome.Text <> "" Then
            ' A duplicate name only warns. Answering Yes keeps it, and any other answer returns
            ' focus to the name field.
            If VeiculoCliente.LocalizarNome(CInt(cboCliente.SelectedValue), txtNome.Text) Then
                If MessageBox.Show("Já existe veículo cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                    'Nada a fazer
                Else
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtPlacaLetra_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlacaLetra.Enter
        txtPlacaLetra.SelectAll()
    End Sub
    Private Sub txtPlacaLetra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlacaLetra.KeyPress
        Dim KeyAscii As Short

        KeyAscii = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then            'Enter
            KeyAscii = 0                'Descarta Tecla
            txtPlacaNumero.Focus()
        End If
        ValidaLetraMaiuscula(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
    Private Sub txtPlacaNumero_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlacaNumero.Enter
        txtPlacaNumero.SelectAll()
    End Sub
    Private Sub txtPlacaNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlacaNumero.KeyPress
        Dim KeyAscii As Short

        KeyAscii = Asc(e.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Enter Then            'Enter
            KeyAscii = 0                'Descarta Tecla
            ' Enter on the last field only moves focus to Ok; it does not confirm.
            btnOk.Focus()
        End If
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
            Exit Sub
        End If
    End Sub


    Private Sub CadastroVeiculoCliente_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
