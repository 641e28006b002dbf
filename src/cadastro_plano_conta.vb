''' <summary>
''' Windows form for one company's chart of accounts: the Plano_Conta rows of gEmpresa, reached
''' through a CadastroDLL.cPlanoConta object. A grid lists code and name, and buttons browse, add,
''' change and delete. The fields lOpcao (0 idle, 1 adding, 2 changing) and lCodigo (the code of the
''' account shown) are shared by most handlers, and Cancel, Ok and grid clicks rebuild the screen
''' from lCodigo. Input goes through ValidaCampos and AtualizaTabela into PlanoConta before Incluir
''' or Alterar. Each successful add, change or delete can then be repeated, on request, for the
''' other company numbers through cEmpresa.
''' </summary>
Friend Class cadastro_plano_conta
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 when the form loses activation. Load runs its first-record lookup only while this
    ''' is 0, and otherwise just resets it to 0.
    ''' </summary>
    Private lFlagCadastro As Short
    ''' <summary>
    ''' Edit mode shared by the handlers: 0 when idle, 1 while adding a new account, 2 while
    ''' changing the one on screen. Grid selection and the Leave checks act differently per mode.
    ''' </summary>
    Private lOpcao As Short
    ''' <summary>
    ''' Code of the account last shown or saved, taken from PlanoConta.Codigo or
    ''' fDesmascaraContaContabil. Cancel, Ok, delete and the multi-company routines all find the
    ''' account again by this value.
    ''' </summary>
    Private lCodigo As String
    Private lSQl As String
    ''' <summary>
    ''' False when the company had no accounts at load. Novo then offers to copy a whole chart from
    ''' another company.
    ''' </summary>
    Private lExisteRegistros As Boolean

    ''' <summary>
    ''' Single record object used for lookups, navigation and saves. Its properties hold whichever
    ''' account was last located or filled in by AtualizaTabela.
    ''' </summary>
    Private PlanoConta As New CadastroDLL.cPlanoConta
    Private Empresa As New CadastroDLL.cEmpresa

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Sends every key pressed on the form to TeclaFuncao along with the Ok and Exit buttons.
        ' The handler has no Handles clause, so it is attached here.
        AddHandler MyBase.KeyDown, AddressOf cadastro_plano_conta_KeyDown
    End Sub

    Private Sub cadastro_plano_conta_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub

    Private Sub cadastro_plano_conta_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub cadastro_plano_conta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        AtualizaDataGrid()

        ' Assumed true until the lookup below finds no account for gEmpresa.
        lExisteRegistros = True

        If lFlagCadastro = 0 Then
            DesativaBotoes()
            ' Shows the last account of the current company. If there is none, only Novo and Sair
            ' are left usable, so the user can start the chart or leave.
            If PlanoConta.LocalizarUltimo(gEmpresa) Then
                AtualizaTela()
                AtivaBotoes()
            Else
                lExisteRegistros = False
                cmd_novo.Enabled = True
                cmd_sair.Enabled = True
            End If
            cmd_novo.Focus()
        Else
            ' Re-entry after a deactivation: the current screen is kept and the flag is cleared
            ' for next time.
            lFlagCadastro = 0
        End If
    End Sub

    ' *************************************************************************
    ' *** Processa alterações de planos de contas em outras empresas
    ' *************************************************************************
    Private Sub AlteracaoMultiEmpresa()
        Dim i As Short

        ' After LocalizarUltimo, Empresa.Codigo is taken as the highest company number. The prompt
        ' appears only when that number is above 1.
        If Empresa.LocalizarUltimo = True Then
            If Empresa.Codigo > 1 Then
                If MessageBox.Show("Deseja alterar esta conta nas outras empresas?", "Alteração Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    ' Every number from 1 up to that highest code, except the current company,
                    ' gets the same change keyed by lCodigo. A failure is reported and the loop
                    ' goes on. Example: highest code 3 and gEmpresa 2 changes companies 1 and 3.
                    For i = 1 To Empresa.Codigo
                        If i <> gEmpresa Then
                            ' Alterar takes its other values from the properties AtualizaTabela
                            ' filled, so only the company is switched here.
                            PlanoConta.Empresa = i
                            If PlanoConta.Alterar(i, lCodigo) = False Then
                                MessageBox.Show("Não foi possível alterar na empresa=" & CStr(i) & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    Next i
                End If
            End If
        End If
    End Sub

    ' *************************************************************************
    ' *** Ativa Botões
    ' *************************************************************************
    Private Sub AtivaBotoes()
        cmd_novo.Enabled = True
        cmd_excluir.Enabled = True
        cmd_alterar.Enabled = True
        cmd_sair.Enabled = True
        dgDados.Enabled = True
        ' Ok and Cancel appear only during an add or change, so browsing mode hides them and shows
        ' the move-buttons frame again.
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
        txtCodigo.Enabled = True
    End Sub

    Private Sub AtualizaDataGrid()
        Dim lTs As New DataGridTableStyle
        Dim lTextCol As DataGridTextBoxColumn
        Dim lU As Short


        ' The style applies only while the DataMember is "Plano_Conta", which must match the table
        ' name in the DataSet built by MontaDS below.
        lTs.MappingName = "Plano_Conta"
        lTextCol = New DataGridTextBoxColumn
        With lTextCol
            .MappingName = "Codigo"
            .HeaderText = "Código"
            .Width = 80
        End With
        lTs.GridColumnStyles.Add(lTextCol)

        lTextCol = New DataGridTextBoxColumn
        With lTextCol
            .MappingName = "Nome"
            .HeaderText = "Nome"
            .Width = 315
        End With
        lTs.GridColumnStyles.Add(lTextCol)

        With dgDados
            ' This runs again after every save or delete, so old styles are removed first. A
            ' second style with the same mapping name would be rejected by the collection.
            .TableStyles.Clear()
            .TableStyles.Add(lTs)


            ' Lists only the current company's accounts, ordered by code.
            .DataSource = PlanoConta.MontaDS("SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & CStr(gEmpresa) & " ORDER BY Codigo")
            .DataMember = "Plano_Conta"

            lU = PlanoConta.MontaDS("SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & CStr(gEmpresa) & " ORDER BY Codigo").Tables("Plano_Conta").Rows.Count
        End With
    End Sub

    Private Sub AtualizaTabela()
        ' Copies the screen into PlanoConta before Incluir or Alterar. The code, group and type
        ' all come from the unmasked code.
        PlanoConta.Empresa = gEmpresa
        PlanoConta.Codigo = fDesmascaraContaContabil(txtCodigo.Text)
        PlanoConta.Nome = "" & txtNome.Text
        ' The group is the first five characters of the unmasked code. A nine-character code is
        ' type "A", and any shorter one is "S". Example: 123450001 gives group 12345, type A,
        ' while 12345 gives group 12345, type S.
        PlanoConta.CodigoGrupo = Mid(fDesmascaraContaContabil(txtCodigo.Text), 1, 5)
        If fDesmascaraContaContabil(txtCodigo.Text).Length = 9 Then
            PlanoConta.TipoConta = "A"
        Else
            PlanoConta.TipoConta = "S"
        End If
        ' CShort on an empty or non-numeric reduced-account text raises an error, which
        ' cmd_ok_Click's On Error handler shows as a message.
        PlanoConta.ContaReduzida = CShort(txtContaReduzida.Text)


        ' Only nine-character codes keep a reduced account. Any other length stores 0, whatever
        ' was typed.
        If PlanoConta.Codigo.Length <> 9 Then
            PlanoConta.ContaReduzida = 0
        End If

    End Sub

    ' *************************************************************************
    ' *** Atualiza tela com informações de Plano_Conta.
    ' *************************************************************************
    Private Sub AtualizaTela()
        ' The shown code is remembered so Cancel, Ok and delete can find the account again. The
        ' data frame stays locked until Novo or Alterar opens it.
        lCodigo = PlanoConta.Codigo
        txtCodigo.Text = fMascaraContaContabil(PlanoConta.Codigo)
        txtNome.Text = PlanoConta.Nome
        txtContaReduzida.Text = CStr(PlanoConta.ContaReduzida)
        frm_dados.Enabled = False
    End Sub

    ' *************************************************************************
    ' *** Desativa controles
    ' *************************************************************************
    Private Sub DesativaBotoes()
        ' Every action button is left disabled. Callers then enable only what their state allows,
        ' such as Novo and Sair when the company has no accounts.
        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        dgDados.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
    End Sub

    ' *************************************************************************
    ' *** Processa exclusões de planos de contas em outras empresas
    ' *************************************************************************
    Private Sub ExclusaoMultiEmpresa()
        Dim i As Short
        If Empresa.LocalizarUltimo = True Then
            If Empresa.Codigo > 1 Then
                ' Unlike the change prompt, Yes is the default button here and in the inclusion
                ' prompt.
                If MessageBox.Show("Deseja excluir esta conta nas outras empresas?", "Exclusão Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' Deletes lCodigo in every other company number from 1 to the highest code.
                    ' Excluir takes the company as a parameter, so PlanoConta.Empresa is not
                    ' switched here.
                    For i = 1 To Empresa.Codigo
                        If i <> gEmpresa Then
                            If PlanoConta.Excluir(i, lCodigo) = False Then
                                MessageBox.Show("Não foi possível excluir na empresa=" & CStr(i) & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    Next i
                End If
            End If
        End If
    End Sub

    Private Sub Finaliza()
        ' Called from the Closed handler, so the global open-form flag is cleared however the form
        ' is closed.
        gFormAberto = False
    End Sub

    ' *************************************************************************
    ' *** Inclui novo registro.
    ' *************************************************************************
    Private Sub Inclui()
        ' Puts the form in add mode. cmd_novo_Click opens the data frame itself, because
        ' DesativaBotoes does not.
        lOpcao = 1 ' FLAG: para "NOVO"
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
    End Sub

    ' *************************************************************************
    ' *** Processa inclusões de planos de contas em outras empresas
    ' *************************************************************************
    Private Sub InclusaoMultiEmpresa()
        Dim i As Short
        If Empresa.LocalizarUltimo = True Then
            If Empresa.Codigo > 1 Then
                If MessageBox.Show("Deseja cadastrar esta conta nas outras empresas?", "Inclusão Automática", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    ' For each other company, PlanoConta.Empresa is switched and Incluir saves
                    ' what AtualizaTabela stored. A company that refuses it is reported and
                    ' skipped.
                    For i = 1 To Empresa.Codigo
                        If i <> gEmpresa Then
                            PlanoConta.Empresa = i
                            If PlanoConta.Incluir() = False Then
                                MessageBox.Show("Não foi possível incluir na empresa=" & CStr(i) & ".", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    Next i
                End If
            End If
        End If
    End Sub

    Private Sub LimpaTela()
        txtCodigo.Text = ""
        txtNome.Text = ""
        txtContaReduzida.Text = ""
    End Sub

    ' ********************************************************************
    ' *** Valida Campos
    ' ********************************************************************
    Public Function ValidaCampos() As Short
        Dim I As Short

        ' The function returns a Short, so False is stored as 0 and True as -1. Callers test the
        ' result directly in If.
        ValidaCampos = False

        ' The length of the unmasked code must be 1, 2, 3, 5 or 9. Example: 1234 is refused, 12345
        ' passes.
        I = fDesmascaraContaContabil(txtCodigo.Text).Length
        ' Checks run in order, and the first failure focuses its field and leaves the result
        ' False.
        If Not ContaMascarada(txtCodigo.Text) Then
            MessageBox.Show("Formato de código inválido.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf I <> 1 And I <> 2 And I <> 3 And I <> 5 And I <> 9 Then
            MessageBox.Show("O formato do código informado não é válido.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf txtNome.Text <= "" Then
            MessageBox.Show("Informe o nome da Conta.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

#Region "Botões"
    ' *************************************************************************
    ' *** Clique em Alterar.
    ' *************************************************************************
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        ' Change mode opens the data frame with the code still editable. txtCodigo_Leave then
        ' accepts a code equal to lCodigo as the account's own code rather than a duplicate.
        lOpcao = 2 ' FLAG: para "ALTERAR"
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        txtNome.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        ' Navigation follows PlanoConta's own position. At either end a message is shown and focus
        ' moves to the button pointing the other way.
        If PlanoConta.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_proximo.Focus()
        End If
    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        ' Discards the typed values, returns to idle and reloads the account from lCodigo. If it
        ' is not found, for example when nothing has been saved yet, only Novo and Sair stay
        ' usable.
        LimpaTela()
        lOpcao = 0 ' FLAG: Indica que nenhuma operação (inclusão/alteração) está em andamento.
        If PlanoConta.LocalizarCodigo(gEmpresa, lCodigo) Then
            AtualizaTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If
    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        If Len(txtCodigo.Text) > 0 Then
            ' lCodigo is set from the screen before deleting, so ExclusaoMultiEmpresa removes the
            ' same code in the other companies.
            lCodigo = fDesmascaraContaContabil(txtCodigo.Text)
            If MessageBox.Show("Deseja excluir este registro?", "Atenção!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If PlanoConta.Excluir(gEmpresa, lCodigo) Then
                    LimpaTela()
                    ExclusaoMultiEmpresa()
                    ' After a delete, the last remaining account is shown. The grid is refreshed
                    ' only when one remains.
                    If PlanoConta.LocalizarUltimo(gEmpresa) Then
                        AtualizaTela()
                        AtualizaDataGrid()
                    Else
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    ' *************************************************************************
    ' *** Clique em Novo.
    ' *************************************************************************
    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
        Dim EmpresaCopia As String

        ' Clears the fields and opens the data frame for a new account. The copy offer below
        ' appears only while lExisteRegistros is False.
        LimpaTela()
        Inclui()
        frm_dados.Enabled = True
        txtCodigo.Focus()

        ' *** Copiando conta de outra empresa se planos estiver vazio.
        If lExisteRegistros = False Then
            If MessageBox.Show("Esta empresa não tem conta cadastrada no plano de contas." & vbLf & "Deseja cadastrar automático através de outra empresa como modelo?", "Cadastro Automático", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                EmpresaCopia = InputBox("Informe o código da empresa de origem", "Informe a Empresa")
                ' Non-numeric input, including an empty answer from the InputBox, skips the copy
                ' and leaves the form in add mode.
                If IsNumeric(EmpresaCopia) Then
                    If PlanoConta.IncluiDeOutraEmpresa(CShort(EmpresaCopia), gEmpresa) Then
                        lExisteRegistros = True
                        MessageBox.Show("Plano de Contas transferido com sucesso!", "Transferência OK!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' After copying, lCodigo points at the last copied account, and Cancel's
                        ' handler is reused to leave add mode and show it.
                        If PlanoConta.LocalizarUltimo(gEmpresa) Then
                            lCodigo = PlanoConta.Codigo
                        End If
                        cmd_cancelar_Click(cmd_cancelar, New System.EventArgs)
                        AtualizaDataGrid()
                    Else
                        MessageBox.Show("Plano de Contas não foi transferido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmd_novo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmd_novo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

    End Sub

    ' *************************************************************************
    ' *** Clique em Ok.
    ' *************************************************************************
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' Any runtime error during the save, such as a failed CShort in AtualizaTabela, jumps to
        ' ERRO and is only shown as a message.
        On Error GoTo ERRO

        ' With invalid fields nothing is saved and the form stays in its current mode.
        If ValidaCampos() Then
            AtivaBotoes()
            If lOpcao = 1 Then
                AtualizaTabela()
                If PlanoConta.Incluir() Then
                    ' lCodigo takes the new code before InclusaoMultiEmpresa and the lookup below,
                    ' so both work on the account just saved.
                    lCodigo = fDesmascaraContaContabil(txtCodigo.Text)
                    InclusaoMultiEmpresa()
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            ElseIf lOpcao = 2 Then
                AtualizaTabela()
                ' Alterar is keyed by lCodigo, the code before editing, so an edited code replaces
                ' the old one. The other companies are changed with that old key before lCodigo
                ' takes the new code.
                If PlanoConta.Alterar(gEmpresa, lCodigo) = True Then
                    AlteracaoMultiEmpresa()
                    lCodigo = PlanoConta.Codigo
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' Mode returns to 0 whether or not the save worked. The display and grid are refreshed
            ' only if lCodigo is found.
            lExisteRegistros = True

            If PlanoConta.LocalizarCodigo(gEmpresa, lCodigo) Then
                AtualizaTela()
                AtualizaDataGrid()
            End If
            lOpcao = 0
            cmd_novo.Focus()

        End If

        Exit Sub

ERRO:
        MessageBox.Show(ErrorToString)

    End Sub

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        If PlanoConta.LocalizarPrimeiro() Then
            AtualizaTela()
            cmd_proximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        If PlanoConta.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        ' Same lookup as Load: the last account of gEmpresa.
        If PlanoConta.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            cmd_anterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region


#Region "Campos"
    Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
        ' On entry the masked code is turned back into the unmasked form, so the user edits up to
        ' nine plain characters.
        If ContaMascarada(txtCodigo.Text) Then
            txtCodigo.Text = fDesmascaraContaContabil(txtCodigo.Text)
        End If

        txtCodigo.SelectAll()
        txtCodigo.MaxLength = 9

    End Sub
    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter moves to the name field. A KeyAscii of 0 after ValidaInteiro marks the key
        ' handled, so it is not typed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        txtCodigo.MaxLength = 13

        ' In add mode, a nine-character code ending in 0000 is replaced by PlanoConta.ProximaConta
        ' for the group formed by its first five characters. Example: 123450000 becomes whatever
        ' ProximaConta returns for 12345.
        If lOpcao = 1 And txtCodigo.Text <> "" Then
            If txtCodigo.Text.Length = 9 Then
                If Mid(txtCodigo.Text, 6, 4) = "0000" Then
                    txtCodigo.Text = PlanoConta.ProximaConta(gEmpresa, Mid(txtCodigo.Text, 1, 5))
                End If
            End If

        End If

        ' In a change, the account's own code left as it was is only masked again. Otherwise the
        ' duplicate check is done on the raw digits, and when it finds a match the text stays
        ' unmasked and focus goes back to the code.
        If lOpcao = 2 And txtCodigo.Text = lCodigo Then
            txtCodigo.Text = fMascaraContaContabil(txtCodigo.Text)
        ElseIf PlanoConta.LocalizarCodigo(gEmpresa, txtCodigo.Text) Then
            MessageBox.Show("Já existe Conta cadastrada com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        Else

            ' A code not found gets the next reduced account from ProximaContaReduzida when it has
            ' nine characters, and 0 otherwise, matching the rule in AtualizaTabela.
            If txtCodigo.Text.Length = 9 Then
                txtContaReduzida.Text = CStr(PlanoConta.ProximaContaReduzida(gEmpresa))
            Else
                txtContaReduzida.Text = "0"
            End If
            txtCodigo.Text = fMascaraContaContabil(txtCodigo.Text)
        End If

    End Sub

    Private Sub txtNome_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()

    End Sub
    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter jumps to Ok. The name field has no character filter, unlike the code fields.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        ' A duplicate name is only a warning, and only in add mode. No sends focus back to the
        ' name, while Yes keeps the value.
        If lOpcao = 1 And txtNome.Text <> "" Then
            If PlanoConta.LocalizarNome(gEmpresa, txtNome.Text) Then
                If MessageBox.Show("Existe outra Conta cadastrada com o mesmo nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    txtNome.Focus()
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub txtContaReduzida_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaReduzida.Enter
        txtContaReduzida.SelectAll()
    End Sub

    Private Sub txtContaReduzida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContaReduzida.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter here moves back to the name field, and other keys go through the same integer
        ' filter as the code.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtContaReduzida_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaReduzida.Leave
        ' Only positive reduced accounts are checked for duplicates when adding. A match keeps
        ' focus in this field.
        If lOpcao = 1 And Val(txtContaReduzida.Text) > 0 Then
            If PlanoConta.LocalizarContaReduzida(gEmpresa, txtContaReduzida.Text) Then
                MessageBox.Show("Já existe conta cadastrada com este código reduzida." & vbLf & vbLf & "Mude a conta reduzida informada.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtContaReduzida.Focus()
            End If
        End If

    End Sub
#End Region

    Private Sub dgDados_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        ' The grid drives the screen only while idle, so moving in it during an add or change does
        ' not overwrite the fields being edited. Column 0 is Codigo under the style set in
        ' AtualizaDataGrid.
        If lOpcao = 0 Then
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)
            If PlanoConta.LocalizarCodigo(gEmpresa, lCodigo) Then
                AtualizaTela()
            End If
        End If
    End Sub

    Private Sub cadastro_plano_conta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
