' Maintains the table of returned-cheque situations, each a numeric code and a name, through a
' form with a grid, record navigation buttons and insert, alter and delete actions. A single
' cSituacaoChequeDevolvido object serves every lookup and write. After it locates a record,
' AtualTela copies that record into the text boxes. cmd_novo_Click or cmd_alterar_Click open an
' edit, and cmd_ok_Click or cmd_cancelar_Click close it. AtivaBotoes and DesativaBotoes switch the
' buttons between browsing and editing, and the grid is reloaded after each successful save or
' delete.
Imports CadastroDLL
Imports Microsoft.VisualBasic.Compatibility

Friend Class cadastro_situacao_cheque_devolvido
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 whenever the form is deactivated. The constructor loads the first displayed record
    ''' only while this is zero, and otherwise resets it to zero.
    ''' </summary>
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Edit mode: 0 while browsing, 1 while inserting, 2 while altering. It selects the branch in
    ''' cmd_ok_Click and gates the Leave duplicate checks and grid selection.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Code of the record last shown or last inserted. Cancel and OK relocate to it, so a failed
    ''' insert falls back to the record shown before.
    ''' </summary>
    Dim lCodigo As Short
    Dim lSQl As String
    ''' <summary>
    ''' Shared by every handler, so any successful Localizar call also changes what AtualTela will
    ''' display next.
    ''' </summary>
    Dim SituacaoChequeDevolvido As New cSituacaoChequeDevolvido

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        ' Loads the grid before choosing a record, so it is filled even when the table is empty.
        CentraForm(Me)
        AtualizaMSFlexGrid()
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            ' Opens on the last record in browse mode. With no record, only Novo and Sair stay
            ' usable.
            If SituacaoChequeDevolvido.LocalizarUltimo Then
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
        ' Routes form key presses, together with the OK and Sair buttons, to TeclaFuncao.
        AddHandler Me.KeyDown, AddressOf cadastro_situacao_cheque_devolvido_KeyDown
    End Sub

    Private Sub AtualizaMSFlexGrid()
        dgDados.DataSource = SituacaoChequeDevolvido.MontaDS("SELECT Codigo, Nome FROM Situacao_Cheque_Devolvido ORDER BY Nome")
        ' The DataMember must match the table name inside the dataset that MontaDS returns, or the
        ' grid shows nothing.
        dgDados.DataMember = "Situacao_Cheque_Devolvido"
    End Sub

    Private Sub AtualTela()

        ' Keeps lCodigo in step with the screen, so Cancel and OK can return to this record.
        lCodigo = SituacaoChequeDevolvido.Codigo
        txt_codigo.Text = CStr(SituacaoChequeDevolvido.Codigo)
        txt_nome.Text = SituacaoChequeDevolvido.Nome
        ' Locks the fields while browsing. Only Novo and Alterar unlock them again.
        frm_dados.Enabled = False
    End Sub

    Private Sub Finaliza()
        ' Clears the shared gFormAberto flag when the form closes.
        gFormAberto = False
    End Sub

    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txt_codigo.Text = CStr(0)
        ' Proposes the code after the last stored one. For example, last code 7 gives "08", last
        ' code 12 gives "13", and an empty table gives 0 + 1, shown as "01".
        If SituacaoChequeDevolvido.LocalizarUltimo Then txt_codigo.Text = CStr(SituacaoChequeDevolvido.Codigo)
        txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "00")
    End Sub

    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        lOpcao = 2
        DesativaBotoes()
        ' Leaves Alterar visible but disabled, as a marker of the current mode while the other
        ' buttons are off.
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        If SituacaoChequeDevolvido.LocalizarAnterior Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            cmd_proximo.Focus()
        End If
    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        LimpaTela()
        lOpcao = 0
        ' Returns to the record shown before the edit. If it is no longer found, for instance
        ' after cancelling an insert into an empty table, only Novo and Sair are enabled.
        If SituacaoChequeDevolvido.LocalizarCodigo(lCodigo) Then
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
        txt_codigo.Text = ""
        txt_nome.Text = ""
    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        ' Does nothing unless a positive code is on screen. The confirmation defaults to No.
        If Val(txt_codigo.Text) > 0 Then
            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Atenção!") = MsgBoxResult.Yes Then
                If SituacaoChequeDevolvido.Excluir(CShort(txt_codigo.Text)) Then
                    LimpaTela()
                    ' After a delete, the last remaining record is shown. When none remains, the
                    ' form drops to the Novo/Sair-only state.
                    If SituacaoChequeDevolvido.LocalizarUltimo Then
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
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
                End If
            End If
        End If
    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
        LimpaTela()
        Inclui()
        frm_dados.Enabled = True
        txt_nome.Focus()
    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' Conversion errors, such as CShort on a code that is too large, are shown as a message
        ' and leave the form in its current state.
        On Error GoTo TrataErro
        If ValidaCampos() Then
            ' Buttons return to browse mode before the save is attempted, so a failed save still
            ' ends the edit.
            AtivaBotoes()
            If lOpcao = 1 Then
                SituacaoChequeDevolvido.Codigo = "" & txt_codigo.Text
                SituacaoChequeDevolvido.Nome = "" & txt_nome.Text
                If SituacaoChequeDevolvido.Incluir Then
                    ' lCodigo advances only on a successful insert. On failure the relocation
                    ' below reloads the previous record.
                    lCodigo = Val(txt_codigo.Text)
                Else
                    MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
                End If
            ElseIf lOpcao = 2 Then
                SituacaoChequeDevolvido.Nome = "" & txt_nome.Text
                ' The code box is disabled while altering, so the record is addressed by the code
                ' it showed when Alterar was pressed.
                If Not SituacaoChequeDevolvido.Alterar(CShort(txt_codigo.Text)) Then
                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
                End If
            End If
            ' Relocates to lCodigo after either outcome. This refreshes the fields and the grid
            ' with the stored values.
            If SituacaoChequeDevolvido.LocalizarCodigo(lCodigo) Then
                AtualTela()
                AtualizaMSFlexGrid()
            End If
            lOpcao = 0
            cmd_novo.Focus()
        End If
        Exit Sub

TrataErro:
        MsgBox(ErrorToString())
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns -1 (True) when both fields are filled and 0 otherwise, focusing the first field that
    ''' fails.
    ''' </summary>
    Function ValidaCampos() As Short
        ValidaCampos = 0
        ' A code that is non-numeric, zero or negative gives Val <= 0 and is rejected.
        If Val(txt_codigo.Text) <= 0 Then
            MsgBox("Informe o código do SituacaoChequeDevolvido.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_codigo.Focus()
            Exit Function
        End If
        If txt_nome.Text <= "" Then
            MsgBox("Informe o nome do SituacaoChequeDevolvido.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_nome.Focus()
            Exit Function
        End If
        ValidaCampos = -1
    End Function

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        If SituacaoChequeDevolvido.LocalizarPrimeiro Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
        End If
    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        If SituacaoChequeDevolvido.LocalizarProximo Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        If SituacaoChequeDevolvido.LocalizarUltimo Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
        End If
    End Sub

    Private Sub AtivaBotoes()
        cmd_novo.Enabled = True
        cmd_excluir.Enabled = True
        cmd_alterar.Enabled = True
        cmd_sair.Enabled = True
        dgDados.Enabled = True
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
        txt_codigo.Enabled = True
    End Sub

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

    Private Sub cadastro_situacao_cheque_devolvido_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        lFlagCadastro = 1
    End Sub

    Private Sub cadastro_situacao_cheque_devolvido_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        Finaliza()
    End Sub

    Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter
        txt_codigo.SelectionStart = 0
        txt_codigo.SelectionLength = Len(txt_codigo.Text)
    End Sub

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        ' Enter moves focus to the name box. Any key whose code is zero after ValidaInteiro is
        ' discarded.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_nome.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        ' Only while inserting: warns of an existing code and keeps focus on the box. Saving is
        ' still blocked only by ValidaCampos.
        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If SituacaoChequeDevolvido.LocalizarCodigo(CShort(Val(txt_codigo.Text))) Then
                MsgBox("Já existe SituacaoChequeDevolvido cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Duplicidade de Registro!")
                txt_codigo.Focus()
            End If
        End If
    End Sub

    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave
        If lOpcao = 1 And txt_nome.Text <> "" Then
            If SituacaoChequeDevolvido.LocalizarNome(txt_nome.Text) Then
                ' A duplicate name only draws a warning. Answering Yes keeps it, and No returns
                ' focus to the name box.
                If MsgBox("Existe outro SituacaoChequeDevolvido cadastrado com o mesmo nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' Grid clicks are ignored during an edit, so selecting a row cannot overwrite the fields
        ' being typed.
        If lOpcao = 0 Then
            ' Column 0 is Codigo, following the column order of the SELECT in AtualizaMSFlexGrid.
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)
            If SituacaoChequeDevolvido.LocalizarCodigo(lCodigo) Then
                AtualTela()
            End If
        End If
    End Sub

    Private Sub cadastro_situacao_cheque_devolvido_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
