' A Windows Forms screen that adds, edits, deletes and browses the dependents of an employee,
' using the CadastroDLL objects for employees, dependents and dependency degrees. The field lOpcao
' holds the mode: 0 for browsing, 1 for inserting and 2 for editing. AtualTabe copies the controls
' into Dependente before Incluir or Alterar, and AtualTela copies the current Dependente record
' back to the controls. AtualTela also stores that record's keys, which Cancel, Excluir and OK
' later use to find it again. Pressing Enter moves focus along a fixed chain: employee code,
' employee combo, dependent code, name, degree, birth date, invalid checkbox, then OK.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class cadastro_dependente
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 when the form is deactivated; the constructor runs its loading branch only while
	''' this is 0, and resets it to 0 otherwise.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' lOpcao is the mode (0 browse, 1 insert, 2 edit); lCodigoFuncionario is the employee half of
	''' the key of the record last shown by AtualTela or chosen in a search.
	''' </summary>
	Dim lOpcao, lCodigoFuncionario As Short
	''' <summary>
	''' Together with gEmpresa and lCodigoFuncionario, this is the key that Cancel, Excluir and OK
	''' use to relocate the displayed dependent.
	''' </summary>
	Dim lCodigoDependente As Short
	''' <summary>
	''' The company whose employees were loaded into cboFuncionario; when gEmpresa differs from it,
	''' the constructor reloads.
	''' </summary>
	Dim lEmpresa As Short

    ''' <summary>
    ''' Used to check a typed employee code and to fill cboFuncionario; cboFuncionario_Leave reads
    ''' its Situacao right after txt_funcionario_Leave has looked the employee up.
    ''' </summary>
    Private Funcionario As New CadastroDLL.cFuncionario
    ''' <summary>
    ''' Serves as both the record buffer and the cursor: each Localizar call that succeeds leaves
    ''' the found record in its properties, which AtualTela then reads.
    ''' </summary>
    Private Dependente As New CadastroDLL.cDependente
    Private GrauDependencia As New CadastroDLL.cGrauDependencia

	''' <summary>
	''' Browsing state: all navigation and action buttons are enabled, and OK and Cancel are hidden.
	''' </summary>
	Private Sub AtivaBotoes()
		cmd_novo.Enabled = True
		cmd_alterar.Enabled = True
		cmd_pesquisa.Enabled = True
		cmd_excluir.Enabled = True
		cmd_sair.Enabled = True
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		frm_move.Visible = True
		txt_codigo.Enabled = True
		Frame1.Enabled = True
	End Sub
	
	''' <summary>
	''' Must run right before Incluir or Alterar, since those save whatever this puts into
	''' Dependente. The company comes from gEmpresa and the employee from the combo's SelectedValue,
	''' not from the text box.
	''' </summary>
	Private Sub AtualTabe()
		
		Dependente.Empresa = gEmpresa
		Dependente.CodigoFuncionario = cboFuncionario.SelectedValue
		Dependente.CodigoDependente = Val(txt_codigo.Text)
		Dependente.Nome = txt_nome.Text
		Dependente.GrauDependencia = Val(cboGrauDependencia.SelectedValue)
		' The masked text is passed as typed, for example "05/03/2010"; ValidaCampos has already
		' checked it with IsDate.
		Dependente.DataNascimento = msk_data_nascimento.defaultText
		' CheckState is 0 when unchecked and 1 when checked.
		Dependente.Invalido = chk_invalido.CheckState

        End Sub

    ''' <summary>
    ''' Besides filling the fields, this records the shown keys and disables frm_dados, so the
    ''' fields stay read-only until Novo or Alterar enables them again.
    ''' </summary>
    Private Sub AtualTela()

        lCodigoFuncionario = Dependente.CodigoFuncionario
        lCodigoDependente = Dependente.CodigoDependente


        txt_funcionario.Text = CStr(Dependente.CodigoFuncionario)
        cboFuncionario.SelectedValue = Dependente.CodigoFuncionario
        txt_codigo.Text = CStr(Dependente.CodigoDependente)
        txt_nome.Text = Dependente.Nome
        cboGrauDependencia.SelectedValue = Dependente.GrauDependencia
        ' In VB6 Format, "mm" here means the month, so a date of 5 March 2010 shows as
        ' "05/03/2010".
        msk_data_nascimento.defaultText = VB6.Format(Dependente.DataNascimento, "dd/mm/yyyy")

        If (Dependente.Invalido) Then
            chk_invalido.CheckState = 1
        Else
            chk_invalido.CheckState = 0
        End If

        frm_dados.Enabled = False

    End Sub

    ''' <summary>
    ''' Proposes the next dependent code for the typed employee. It defaults to 1, and if that
    ''' employee's last dependent has code 3, it proposes 4. The lookup also leaves that last
    ''' dependent in Dependente without changing the screen.
    ''' </summary>
    Private Sub CriaNovoDependente()
        txt_codigo.Text = CStr(1)

        If Dependente.LocalizarUltimoDependente(gEmpresa, CType(Val(txt_funcionario.Text), Short)) Then
            txt_codigo.Text = CStr(Dependente.CodigoDependente + 1)
        End If
    End Sub


    ''' <summary>
    ''' Disables everything, including hiding OK and Cancel; callers re-enable or show only what
    ''' their state needs.
    ''' </summary>
    Private Sub DesativaBotoes()

        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_pesquisa.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False

    End Sub

    Private Sub Finaliza()
        gFormAberto = False
    End Sub

    ''' <summary>
    ''' Enters insert mode. Callers enable frm_dados themselves, as cmd_novo_Click does.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True

    End Sub

    ''' <summary>
    ''' Enter moves focus to OK. Setting KeyAscii to 0 marks the key as handled so it is swallowed;
    ''' the other KeyPress handlers follow the same pattern.
    ''' </summary>
    Private Sub chk_invalido_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles chk_invalido.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enters edit mode and locks txt_codigo and Frame1. Alterar in cmd_ok_Click is keyed by the
    ''' stored lCodigoFuncionario and lCodigoDependente, not by what is typed.
    ''' </summary>
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

        lOpcao = 2

        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        Frame1.Enabled = False
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        ' On failure the shown record is unchanged and focus moves to the Next button.
        If Dependente.LocalizarAnterior() Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", 64, "Atenção!")
            cmd_proximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clears every field and re-reads the record whose keys were last stored. If that fails, for
    ''' example when an insert is cancelled with no record shown before, only Novo and Sair stay
    ''' enabled.
    ''' </summary>
    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        LimpaTela()
        LimpaTela2()

        If Dependente.LocalizarCodigo(gEmpresa, lCodigoFuncionario, lCodigoDependente) Then
            AtualTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If
        lOpcao = 0
    End Sub

    ''' <summary>
    ''' Clears the employee part; setting SelectedIndex to -1 is what ValidaCampos treats as no
    ''' employee chosen.
    ''' </summary>
    Private Sub LimpaTela()
        txt_funcionario.Text = ""
        cboFuncionario.SelectedIndex = -1
    End Sub

    Private Sub LimpaTela2()
        txt_codigo.Text = ""
        txt_nome.Text = ""
        cboGrauDependencia.SelectedIndex = -1
        ' The empty mask fails IsDate, so ValidaCampos rejects the form until a date is typed.
        msk_data_nascimento.defaultText = "__/__/____"
        chk_invalido.CheckState = 0
    End Sub

    ''' <summary>
    ''' Deletes by the stored keys of the shown record, not by the text box, and only when a
    ''' positive code is shown. Style 292 asks Yes/No with No as the default button.
    ''' </summary>
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        If Val(txt_codigo.Text) > 0 Then
            If MsgBox("Deseja Realmente Excluir Este Registro?", 292, "Exclusão de Registro!") = MsgBoxResult.Yes Then
                If Dependente.Excluir(gEmpresa, lCodigoFuncionario, lCodigoDependente) Then
                    LimpaTela()
                    LimpaTela2()

                    ' After deleting, this shows the same employee's last dependent, or else the
                    ' company's last dependent. If neither exists, only Novo and Sair remain
                    ' enabled.
                    If Not Dependente.LocalizarUltimoDependente(gEmpresa, lCodigoFuncionario) Then
                        If Not Dependente.LocalizarUltimo(gEmpresa) Then
                            DesativaBotoes()
                            cmd_novo.Enabled = True
                            cmd_sair.Enabled = True
                            cmd_novo.Focus()
                            Exit Sub
                        End If
                    End If
                    AtualTela()
                Else
                    MsgBox("Não foi possivel excluir este registro!", 64, "Erro de Verificação!")
                End If
            End If
        End If
    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click

        ' An audit entry is written before the form is cleared for a new record.
        GravaAuditoria(1, Me.Name, 2, "")

        LimpaTela()
        LimpaTela2()
        Inclui()
        frm_dados.Enabled = True
        txt_funcionario.Focus()
    End Sub

    ''' <summary>
    ''' Any runtime error jumps to TrataErro and is only shown in a message box. By then AtivaBotoes
    ''' has already run, so the buttons are back in browsing state.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        On Error GoTo TrataErro

        If (ValidaCampos() = True) Then
            AtivaBotoes()

            ' The buttons are reactivated before saving, so a failed save still leaves the form in
            ' browsing state with only the message shown.
            If lOpcao = 1 Then
                AtualTabe()
                If Dependente.Incluir Then
                    ' The keys are updated only when the insert succeeds, so the reload below
                    ' shows the new record; after a failure it re-reads the previous one.
                    lCodigoFuncionario = Val(txt_funcionario.Text)
                    lCodigoDependente = Val(txt_codigo.Text)
                Else
                    MsgBox("Não foi possível incluir este registro!", 64, "Erro de Verificação!")
                End If
            ElseIf lOpcao = 2 Then
                AtualTabe()
                ' The old keys select which row is changed.
                If Not Dependente.Alterar(gEmpresa, lCodigoFuncionario, lCodigoDependente) Then
                    MsgBox("Não foi possível alterar este registro!", 64, "Erro de Verificação!")
                End If
            End If

            lOpcao = 0
            ' The reload also disables frm_dados again through AtualTela.
            If Dependente.LocalizarCodigo(gEmpresa, lCodigoFuncionario, lCodigoDependente) Then
                AtualTela()
            End If
            cmd_novo.Focus()
        End If
        Exit Sub

TrataErro:
        MsgBox(ErrorToString)


    End Sub

    ''' <summary>
    ''' Checks the fields in screen order, stops at the first failure and focuses that field. It
    ''' returns True (-1 as Short) only when all five checks pass.
    ''' </summary>
    Public Function ValidaCampos() As Short

        ValidaCampos = False
        If cboFuncionario.SelectedIndex = -1 Then
            MsgBox("Escolha um funcionário.", 64, "Atenção!")
            cboFuncionario.Focus()
        ElseIf txt_codigo.Text = "" Then
            MsgBox("Informe o código do dependente.", 64, "Atenção!")
            txt_codigo.Focus()
        ElseIf txt_nome.Text = "" Then
            MsgBox("Informe o nome do dependente.", 64, "Atenção!")
            txt_nome.Focus()
        ElseIf cboGrauDependencia.SelectedIndex = -1 Then
            MsgBox("Escolha o grau de dependência.", 64, "Atenção!")
            cboGrauDependencia.Focus()
        ElseIf Not IsDate(msk_data_nascimento.defaultText) Then
            MsgBox("Informe a data de nascimento.", 64, "Atenção!")
            msk_data_nascimento.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

    Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click

        Dim I As New consulta_dependente
        I.ShowDialog()

        ' An empty gString means the search dialog returned nothing. Otherwise pieces 1 and 2 are
        ' taken as the employee and dependent codes.
        If Len(gString) > 0 Then

            lCodigoFuncionario = CType(RetiraGString(1), Short)
            lCodigoDependente = CType(RetiraGString(2), Short)

            If (Dependente.LocalizarCodigo(gEmpresa, lCodigoFuncionario, lCodigoDependente)) Then
                AtivaBotoes()
                AtualTela()
            End If
        End If



    End Sub

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

        ' LocalizarPrimeiro takes no company or employee, unlike the LocalizarUltimo calls.
        If (Dependente.LocalizarPrimeiro()) Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", 64, "Erro de Verificação!")
        End If

    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        ' On failure focus moves to the Previous button and the shown record stays.
        If Dependente.LocalizarProximo() Then

            AtualTela()

        Else
            MsgBox("Fim de Arquivo.", 64, "Atenção!")
            cmd_anterior.Focus()
        End If

    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        ' Uses the employee typed in txt_funcionario (an empty box gives 0). cboFuncionario_Leave
        ' also calls this in browse mode to jump to the chosen employee.
        If (Dependente.LocalizarUltimoDependente(gEmpresa, CType(Val(txt_funcionario.Text), Short))) Then
            AtualTela()
            AtivaBotoes()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há dependentes para este funcionário.", 64, "Registro não encontrado!")
        End If

    End Sub

    Private Sub cadastro_dependente_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' Read by the constructor to decide whether to load the lists and the first record.
        lFlagCadastro = 1
    End Sub

    Private Sub cadastro_dependente_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub msk_data_nascimento_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_data_nascimento.KeyPressEvent
        ' The masked control's event exposes keyAscii directly; setting it to 0 swallows the
        ' Enter.
        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            chk_invalido.Focus()
        End If
    End Sub

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_nome.Focus()
        End If
        ' The check runs after Enter has been turned into 0; any KeyAscii left at 0 cancels the
        ' key.
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave

        ' The duplicate check runs only in insert mode with a positive code; if the code already
        ' exists, focus goes back so the user can change it. A hit also loads that existing record
        ' into Dependente.
        If lOpcao = 1 And Val(txt_codigo.Text) > 0 Then
            If Dependente.LocalizarCodigo(gEmpresa, CType(Val(txt_funcionario.Text), Short), CType(Val(txt_codigo.Text), Short)) Then
                MsgBox("Já existe dependente cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", 64, "Duplicidade de Registro!")
                txt_codigo.Focus()
                Exit Sub
            End If
        End If

    End Sub


    Private Sub txt_funcionario_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_funcionario.Enter

        ' Selects the whole code so that typing replaces it.
        txt_funcionario.SelectionStart = 0
        txt_funcionario.SelectionLength = Len(txt_funcionario.Text)

    End Sub

    Private Sub txt_funcionario_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_funcionario.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFuncionario.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A blank or zero code is skipped without a message. An unknown or inactive ("I") employee
    ''' keeps focus here. A valid one is synced into cboFuncionario, and in insert mode the next
    ''' dependent code is proposed. cboFuncionario_Leave also calls this handler directly.
    ''' </summary>
    Private Sub txt_funcionario_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_funcionario.Leave


        If Val(txt_funcionario.Text) > 0 Then
            If Funcionario.LocalizarCodigo(gEmpresa, CType(Val(txt_funcionario.Text), Short)) Then
                If Funcionario.Situacao = "I" Then
                    MsgBox("O funcionário " & Trim(Funcionario.Nome) & " está inativo.", 64, "Atenção!")
                    txt_funcionario.Focus()
                    Exit Sub
                End If

                ' CShort(Val()) gives the typed code the type of the combo's ValueMember, e.g.
                ' "007" becomes 7.
                cboFuncionario.SelectedValue = CShort(Val(txt_funcionario.Text))

                If lOpcao = 1 Then
                    CriaNovoDependente()
                    txt_nome.Focus()
                ElseIf lOpcao = 2 Then
                    txt_nome.Focus()
                End If
            Else
                MsgBox("Funcionário não cadastrado.", 64, "Atenção!")
                txt_funcionario.Focus()
                Exit Sub
            End If
        End If


    End Sub

    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboGrauDependencia.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        ' Duplicate names only warn: answering No moves focus back, but nothing stops the record
        ' from being saved.
        If lOpcao = 1 And Not txt_nome.Text = "" And Val(txt_funcionario.Text) > 0 Then
            If Dependente.LocalizarNome(gEmpresa, CType(Val(txt_funcionario.Text), Short), txt_nome.Text) Then
                If MsgBox("Já existe Dependente cadastrado com este nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", 292, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub cboFuncionario_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_codigo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboGrauDependencia_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrauDependencia.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_data_nascimento.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' In insert or edit mode, the chosen employee is copied into the text box and checked through
    ''' txt_funcionario_Leave, and the combo is cleared if that employee is inactive. In browse
    ''' mode, leaving the combo jumps to that employee's last dependent.
    ''' </summary>
    Private Sub cboFuncionario_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFuncionario.Leave

        If cboFuncionario.SelectedIndex <> -1 And lOpcao > 0 Then
            txt_funcionario.Text = cboFuncionario.SelectedValue
            txt_funcionario_Leave(txt_funcionario, New System.EventArgs())
            If Funcionario.Situacao = "I" Then
                cboFuncionario.SelectedIndex = -1
                Exit Sub
            End If
            txt_nome.Focus()
        End If

        ' This is a separate test from the one above, not an Else. Novo, Pesquisa and Sair are
        ' enabled first, and cmd_ultimo_Click calls AtivaBotoes if a dependent is found.
        If lOpcao = 0 Then
            txt_funcionario.Text = cboFuncionario.SelectedValue
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_pesquisa.Enabled = True
            cmd_sair.Enabled = True
            cmd_ultimo_Click(cmd_ultimo, New System.EventArgs())
        End If

    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        ' The degree combo's SelectedValue is the Codigo column, which is why AtualTela assigns it
        ' the degree's code.
        cboGrauDependencia.DataSource = GrauDependencia.MontaDS("SELECT Codigo, Nome FROM Grau_Dependencia ORDER BY Nome").Tables("Grau_Dependencia").DefaultView
        cboGrauDependencia.DisplayMember = "Nome"
        cboGrauDependencia.ValueMember = "Codigo"


        ' A change of company since the last load forces the full reload below.
        If gEmpresa <> lEmpresa Then
            lFlagCadastro = 0
        End If
        If lFlagCadastro = 0 Then
            lOpcao = 0

            lEmpresa = gEmpresa

            ' Only lEmpresa's employees are listed, sorted by name; the Codigo value is what
            ' txt_funcionario mirrors.
            cboFuncionario.DataSource = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & CStr(lEmpresa) & " ORDER BY Nome").Tables("Funcionario").DefaultView
            cboFuncionario.DisplayMember = "Nome"
            cboFuncionario.ValueMember = "Codigo"

            DesativaBotoes()

            ' The form opens on the company's last dependent; if there is none, only Novo and Sair
            ' are usable.
            If Dependente.LocalizarUltimo(gEmpresa) Then
                AtualTela()
                AtivaBotoes()
            Else
                cmd_novo.Enabled = True
                cmd_sair.Enabled = True
            End If

            cmd_novo.Focus()
        Else
            lFlagCadastro = 0
        End If
        ' Form-level key handling is attached after setup and passes OK and Sair to TeclaFuncao.
        AddHandler MyBase.KeyDown, AddressOf cadastro_dependente_KeyDown
    End Sub

    Private Sub cadastro_dependente_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
