' Maintains the fuel tank records of the current company (gEmpresa) in a Windows form. Two combo
' boxes are bound to fuel types and storage capacities, a grid lists the tanks joined with their
' fuel names, and navigation buttons move the TanqueCombustivel object between records. lOpcao
' sets the mode: 0 for browsing, 1 for inserting after Novo and 2 for editing after Alterar. OK
' copies the controls into the object through AtualTabe and saves. AtualTela copies the object's
' current record back into the controls, so the object must be positioned by a Localizar call
' first. lNumeroTanque holds the number of the tank on screen and is the key used to reload after
' saving, cancelling or picking a grid row.
Option Strict Off
Option Explicit On

Imports CadastroDLL
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.Resources
Imports System.ComponentModel
Friend Class cadastro_tanque_combustivel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 when the form is deactivated; the constructor tests it and resets it to 0.
    ''' </summary>
    Private lFlagCadastro As Short

    ''' <summary>
    ''' lOpcao is 0 when browsing, 1 when inserting and 2 when editing; the grid selection and the
    ''' duplicate-number check both test it. lNumeroTanque is the key of the record shown.
    ''' </summary>
    Private lOpcao As Short,
            lNumeroTanque As Short

    Private lSQl As String


    ''' <summary>
    ''' TanqueCombustivel keeps the current record position that the Localizar calls move and
    ''' AtualTela reads.
    ''' </summary>
    Private CapacidadeTanque As New CadastroDLL.cCapacidadeTanque,
            Combustivel As New CadastroDLL.cCombustivel,
            TanqueCombustivel As New CadastroDLL.cTanqueCombustivel

    Public Sub New()

        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        ' Fuels of the current company, sorted by name; Codigo is the value member, so
        ' SelectedValue yields the fuel code saved as TipoCombustivel.
        cboCombustivel.DataSource = Combustivel.MontaDS("SELECT Codigo, Nome FROM Combustivel" & " WHERE Empresa = " & gEmpresa & " ORDER BY Nome").Tables("Combustivel").DefaultView
        cboCombustivel.DisplayMember = "Nome"
        cboCombustivel.ValueMember = "Codigo"

        ' The capacity column is both display and value, so SelectedValue is the capacity itself;
        ' this list is not filtered by company.
        cboCapacidadeTanque.DataSource = CapacidadeTanque.MontaDS("SELECT [Capacidade de Armazenamento] FROM Capacidade_Tanque" & " ORDER BY [Capacidade de Armazenamento]").Tables("Capacidade_Tanque").DefaultView
        cboCapacidadeTanque.DisplayMember = "Capacidade de Armazenamento"
        cboCapacidadeTanque.ValueMember = "Capacidade de Armazenamento"
        AtualizaMSFlexGrid()
        ' When the flag is 0 the form opens on the last tank; with no tanks, only Novo and Sair
        ' are enabled.
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            If TanqueCombustivel.LocalizarUltimo(gEmpresa) Then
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

        ' Function keys go through TeclaFuncao with the OK and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf cadastro_tanque_combustivel_KeyDown

    End Sub

    ''' <summary>
    ''' Browse-mode state: navigation frame shown, OK and Cancel hidden.
    ''' </summary>
    Private Sub AtivaBotoes()

        cmd_novo.Enabled = True
        cmd_alterar.Enabled = True
        cmd_excluir.Enabled = True
        cmd_sair.Enabled = True
        dgDados.Enabled = True
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
        txt_numero_tanque.Enabled = True


    End Sub

    Private Sub AtualizaMSFlexGrid()

        Dim lSQl As String

        ' Inner join through the WHERE clause on the fuel code, with both tables filtered by
        ' company, so a tank whose fuel code has no matching fuel row is not listed.
        lSQl = "SELECT Tanque_Combustivel.[Numero do Tanque], " & "Combustivel.Nome as Combustível, " & "Tanque_Combustivel.[Capacidade de Armazenamento]"
        lSQl = lSQl & " FROM Tanque_Combustivel, Combustivel"
        lSQl = lSQl & " WHERE Tanque_Combustivel.Empresa = " & gEmpresa
        lSQl = lSQl & " AND Combustivel.Empresa = " & gEmpresa
        lSQl = lSQl & " AND Combustivel.Codigo = Tanque_Combustivel.[Tipo de Combustivel]"
        lSQl = lSQl & " ORDER BY [Numero do Tanque]"


        dgDados.DataSource = TanqueCombustivel.MontaDS(lSQl)

        ' The grid shows the Tanque_Combustivel table of the returned data set.
        dgDados.DataMember = "Tanque_Combustivel"

    End Sub

    Private Sub AtualTabe()

        ' Company and number are set only on insert; an edit keeps the key, since Alterar receives
        ' lNumeroTanque and the number box is disabled.
        If lOpcao = 1 Then
            TanqueCombustivel.Empresa = gEmpresa
            TanqueCombustivel.NumeroTanque = Val(txt_numero_tanque.Text)
        End If

        ' ValidaCampos has already required both combos to have a selection.
        TanqueCombustivel.TipoCombustivel = cboCombustivel.SelectedValue
        TanqueCombustivel.CapacidadeArmazenamento = cboCapacidadeTanque.SelectedValue

    End Sub

    Private Sub AtualTela()

        ' Remembered so that cancel and save can reload this record.
        lNumeroTanque = TanqueCombustivel.NumeroTanque
        txt_numero_tanque.Text = VB6.Format(TanqueCombustivel.NumeroTanque, "#0")

        ' Clearing first makes the combo start from no selection before the stored fuel code is
        ' matched.
        cboCombustivel.SelectedIndex = -1
        cboCombustivel.SelectedValue = TanqueCombustivel.TipoCombustivel

        cboCapacidadeTanque.SelectedIndex = -1
        ' The capacity is converted to text before it is matched against the bound capacity
        ' values.
        cboCapacidadeTanque.SelectedValue = CStr(TanqueCombustivel.CapacidadeArmazenamento)

        ' Keeps the data fields read-only while browsing.
        frm_dados.Enabled = False

    End Sub

    ''' <summary>
    ''' Turns everything off; each caller then re-enables what its mode needs.
    ''' </summary>
    Private Sub DesativaBotoes()

        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        dgDados.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False

    End Sub

    Private Sub Finaliza()

        gFormAberto = False

    End Sub

    ''' <summary>
    ''' Suggests the next free number as last + 1, e.g. last tank 7 gives 8, or 1 when no tank
    ''' exists; LocalizarUltimo also moves the object's position.
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1

        DesativaBotoes()

        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True

        txt_numero_tanque.Text = 1

        If TanqueCombustivel.LocalizarUltimo(gEmpresa) Then
            txt_numero_tanque.Text = TanqueCombustivel.NumeroTanque + 1
        End If

    End Sub

    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

        ' The number box is locked because the edit is keyed by lNumeroTanque.
        lOpcao = 2

        DesativaBotoes()

        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        txt_numero_tanque.Enabled = False

        cboCombustivel.Focus()

    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

        ' At the first record it shows a message and moves focus to Próximo.
        If TanqueCombustivel.LocalizarAnterior Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Atenção!")
            cmd_proximo.Focus()
        End If

    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

        LimpaTela()

        lOpcao = 0

        ' A cancelled insert returns to the tank shown before Novo, because lNumeroTanque is still
        ' its number; if that tank no longer exists, only Novo and Sair stay enabled.
        If TanqueCombustivel.LocalizarCodigo(gEmpresa, lNumeroTanque) Then

            AtualTela()

            AtivaBotoes()

            cmd_alterar.Focus()

        Else

            DesativaBotoes()

            cmd_novo.Enabled = True
            cmd_sair.Enabled = True

            cmd_novo.Focus()

        End If

    End Sub

    Private Sub LimpaMSFlexGrid()


    End Sub

    Private Sub LimpaTela()

        txt_numero_tanque.Text = ""

        cboCombustivel.SelectedIndex = -1
        cboCombustivel.SelectedIndex = -1
        cboCombustivel.Text = ""

        cboCapacidadeTanque.SelectedIndex = -1
        cboCapacidadeTanque.SelectedIndex = -1
        cboCapacidadeTanque.Text = ""

    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        ' Val of an empty box is 0, so nothing happens without a loaded record.
        If Val(txt_numero_tanque.Text) > 0 Then

            If MsgBox("Deseja Realmente Excluir Este Registro?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Exclusão de Registro!") = MsgBoxResult.Yes Then

                If TanqueCombustivel.Excluir(gEmpresa, Val(txt_numero_tanque.Text)) Then

                    LimpaTela()

                    ' After a delete the last remaining tank is shown; if none remain, only Novo
                    ' and Sair stay enabled.
                    If TanqueCombustivel.LocalizarUltimo(gEmpresa) Then

                        AtualTela()
                        AtualizaMSFlexGrid()

                    Else

                        AtualizaMSFlexGrid()

                        DesativaBotoes()

                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True

                        cmd_novo.Focus()

                    End If
                Else

                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Erro de Verificação!")

                End If

            End If

        End If

    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click

        LimpaTela()

        Inclui()

        frm_dados.Enabled = True

        cboCombustivel.Focus()


    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click

        ' Any runtime error skips the rest of the save and only shows the error text, leaving the
        ' buttons in whatever state they had reached.
        On Error GoTo Erro_cmd_ok

        ' ValidaCampos returns 0 on failure, so the form stays in insert or edit mode.
        If ValidaCampos() = 0 Then Exit Sub

        ' The buttons return to browse mode before the save, whatever its result.
        AtivaBotoes()

        If lOpcao = 1 Then

            AtualTabe()

            If TanqueCombustivel.Incluir Then
                ' Only a successful insert changes the key, so the reload below shows the new
                ' tank; on failure the previous tank is reloaded.
                lNumeroTanque = Val(txt_numero_tanque.Text)
            Else

                MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Erro de Verificação!")

            End If

        ElseIf lOpcao = 2 Then

            AtualTabe()

            ' The update targets the original key held in lNumeroTanque.
            If Not TanqueCombustivel.Alterar(gEmpresa, lNumeroTanque) Then

                MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Erro de Verificação!")

            End If
        End If

        ' If the key is not found, the screen and grid are left as they were.
        If TanqueCombustivel.LocalizarCodigo(gEmpresa, lNumeroTanque) Then
            AtualTela()
            AtualizaMSFlexGrid()
        End If


        lOpcao = 0

        cmd_novo.Focus()

        Exit Sub

Erro_cmd_ok:
        MsgBox(ErrorToString)

    End Sub

    ''' <summary>
    ''' Returns -1 (True) when every check passes and 0 otherwise; the checks run in order, and the
    ''' first failure shows a message and focuses its field.
    ''' </summary>
    Public Function ValidaCampos() As Short

        ValidaCampos = 0

        If Val(txt_numero_tanque.Text) <= 0 Then

            MsgBox("Informe o número do tanque.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Atenção!")
            txt_numero_tanque.Focus()

        ElseIf cboCombustivel.SelectedIndex = -1 Then

            MsgBox("Escolha o Combustível.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Atenção!")
            cboCombustivel.Focus()

        ElseIf cboCapacidadeTanque.SelectedIndex = -1 Then

            MsgBox("Escolha a capacidade de armazenamento.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Atenção!")
            cboCapacidadeTanque.Focus()

        Else

            ValidaCampos = -1

        End If

    End Function

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

        If TanqueCombustivel.LocalizarPrimeiro Then

            AtualTela()
            cmd_proximo.Focus()

        Else

            MsgBox("Não há registro.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Erro de Verificação!")

        End If

    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

        If TanqueCombustivel.LocalizarProximo Then
            AtualTela()
        Else

            MsgBox("Fim de Arquivo.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Atenção!")
            cmd_anterior.Focus()

        End If

    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click

        Me.Close()

    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        If TanqueCombustivel.LocalizarUltimo(gEmpresa) Then

            AtualTela()

            cmd_anterior.Focus()

        Else

            MsgBox("Não há registro.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Erro de Verificação!")

        End If

    End Sub

    Private Sub cadastro_tanque_combustivel_Deactivate(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        ' Marks that the form lost activation; the constructor tests this flag.
        lFlagCadastro = 1

    End Sub

    Private Sub cadastro_tanque_combustivel_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

    Private Sub txt_numero_tanque_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_numero_tanque.Enter

        ' Selects the whole text so that typing replaces it.
        txt_numero_tanque.SelectionStart = 0
        txt_numero_tanque.SelectionLength = Len(txt_numero_tanque.Text)

    End Sub

    Private Sub txt_numero_tanque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_numero_tanque.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter moves focus on and is swallowed; the chain runs from number to fuel to capacity to
        ' OK.
        If KeyAscii = 13 Then

            KeyAscii = 0
            cboCombustivel.Focus()

        End If

        ' If KeyAscii is 0 after ValidaInteiro, the keystroke is discarded.
        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub txt_numero_tanque_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_numero_tanque.Leave

        ' Only on insert: an existing number raises a warning and returns focus to the box.
        If lOpcao = 1 And txt_numero_tanque.Text <> "" Then

            If TanqueCombustivel.LocalizarCodigo(gEmpresa, Val(txt_numero_tanque.Text)) Then

                MsgBox("Já existe tanque de combustível cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information, "Duplicidade de Registro!")
                txt_numero_tanque.Focus()

            End If

        End If

    End Sub

    Private Sub cboCombustivel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCombustivel.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then

            KeyAscii = 0
            cboCapacidadeTanque.Focus()

        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub cboCapacidadeTanque_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCapacidadeTanque.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then

            KeyAscii = 0
            cmd_ok.Focus()

        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        ' Only while browsing: the first grid column, the tank number, of the current row becomes
        ' the key and is loaded on screen.
        If lOpcao = 0 Then

            lNumeroTanque = dgDados.Item(dgDados.CurrentRowIndex, 0)

            If TanqueCombustivel.LocalizarCodigo(gEmpresa, lNumeroTanque) Then
                AtualTela()
            End If

        End If

    End Sub

    Private Sub cadastro_tanque_combustivel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
