' Maintains the cash-box composition records (code, name, order, configuration, active flag)
' through one shared ComposicaoCaixa object that both holds the current record and runs the
' lookups, saves and deletes. The field lOpcao sets the form's mode: 0 is browsing, 1 is inserting
' and 2 is altering. Each button click moves between these modes and turns the buttons on or off
' to match. AtualTabe copies the text boxes into the object before a save, and AtualTela copies
' the object back into the screen after any lookup. The grid is refilled from a query after each
' save or delete.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class cadastro_composicao_caixa
    Inherits System.Windows.Forms.Form
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Mode of the form: 0 browse, 1 insert (set by Inclui), 2 alter (set by cmd_alterar_Click).
    ''' The Leave checks, the grid selection and AtualTabe all read it.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Code of the record last shown, set by AtualTela and after an insert; cancel and OK use it to
    ''' reload that record.
    ''' </summary>
    Dim lCodigo As Short
    Dim lSQl As String

    Dim ComposicaoCaixa As New CadastroDLL.cComposicaoCaixa

    Private Sub cadastro_composicao_caixa_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        lFlagCadastro = 1 'Flag que indica que já foi acessado o form

    End Sub
    Private Sub cadastro_composicao_caixa_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        Finaliza()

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
    Private Sub AtualizaMSFlexGrid()

        ' Column 0 of this query is Codigo, which dgDados_CurrentCellChanged reads back as the key
        ' of the clicked row.
        dgDados.DataSource = ComposicaoCaixa.MontaDS("SELECT Codigo, Nome, Ordem, Configuracao FROM Composicao_Caixa ORDER BY Ordem")
        dgDados.DataMember = "Composicao_Caixa"

    End Sub
    Private Sub AtualTabe()

        ' The code is copied only when inserting; when altering, the key is passed separately to
        ' Alterar and the code box is locked.
        If (lOpcao = 1) Then
            ' Val reads leading digits and yields 0 for an empty or non-numeric box, so the
            ' conversion does not fail on text.
            ComposicaoCaixa.Codigo = CShort("" & CStr(Val(txt_codigo.Text)))
        End If
        ComposicaoCaixa.Nome = "" & txt_nome.Text
        ComposicaoCaixa.Ordem = CShort("" & CStr(Val(txt_ordem.Text)))
        ComposicaoCaixa.Configuracao = "" & txt_configuracao.Text
        ComposicaoCaixa.Ativo = chkbAtivo.Checked

    End Sub
    Private Sub AtualTela()

        lCodigo = ComposicaoCaixa.Codigo
        txt_codigo.Text = CStr(ComposicaoCaixa.Codigo)
        txt_nome.Text = ComposicaoCaixa.Nome
        txt_ordem.Text = CStr(ComposicaoCaixa.Ordem)
        txt_configuracao.Text = ComposicaoCaixa.Configuracao
        chkbAtivo.Checked = ComposicaoCaixa.Ativo
        ' Showing a record locks the edit panel; Novo and Alterar enable it again.
        frm_dados.Enabled = False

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
    Private Sub Finaliza()

        gFormAberto = False

    End Sub
    Private Sub Inclui()

        ' Clears all buttons and then shows only OK and Cancelar, so the user must finish or
        ' cancel the insert.
        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txt_codigo.Text = CStr(0)
        ' The next code follows the last record: if the last code is 7, the box becomes "08". With
        ' no records the box stays 0 and becomes "01".
        If (ComposicaoCaixa.LocalizarUltimo()) Then
            txt_codigo.Text = CStr(ComposicaoCaixa.Codigo)
        End If
        txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "00")
        ' The new record's order defaults to its code.
        txt_ordem.Text = txt_codigo.Text

    End Sub
    Private Sub LimpaMSFlexGrid()

    End Sub
    Private Sub LimpaTela()

        txt_codigo.Text = ""
        txt_nome.Text = ""
        txt_ordem.Text = ""
        txt_configuracao.Text = ""
        chkbAtivo.Checked = True

    End Sub
    ''' <summary>
    ''' Returns -1 (True) when the code, name and order are filled in, or else 0 after warning the
    ''' user and focusing the first bad field. Code and order must be numbers above zero.
    ''' </summary>
    Function ValidaCampos() As Short

        ValidaCampos = 0

        If Not Val(txt_codigo.Text) > 0 Then
            MsgBox("Informe o código da composição de caixa.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            txt_codigo.Focus()
        ElseIf txt_nome.Text <= "" Then
            MsgBox("Informe o nome da composição de caixa.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            txt_nome.Focus()
        ElseIf Not Val(txt_ordem.Text) > 0 Then
            MsgBox("Informe a ordem da composição de caixa.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            txt_ordem.Focus()
        Else
            ValidaCampos = -1
        End If

    End Function
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

        lOpcao = 2
        DesativaBotoes()
        ' Only the edit panel and the OK and Cancelar buttons stay usable while altering, and the
        ' code box is locked so the key cannot change.
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        txt_codigo.Enabled = False
        txt_nome.Focus()

    End Sub
    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

        If (ComposicaoCaixa.LocalizarAnterior()) Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_proximo.Focus()
        End If

    End Sub
    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

        ' Reloads the record that was on screen before the insert or alter started, using lCodigo.
        LimpaTela()
        lOpcao = 0

        If (ComposicaoCaixa.LocalizarCodigo(lCodigo)) Then
            AtualTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            ' No record to go back to, such as an insert cancelled on an empty table, so only Novo
            ' and Sair stay usable.
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If

    End Sub
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        ' A code of 0 or an empty box means nothing is shown, so there is nothing to delete.
        If (Val(txt_codigo.Text) > 0) Then
            If (MsgBox("Deseja excluir este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Atenção!") = MsgBoxResult.Yes) Then
                If (ComposicaoCaixa.Excluir(Val(txt_codigo.Text))) Then
                    LimpaTela()
                    ' After a delete the form shows the last record. If none remain it falls back
                    ' to the same Novo/Sair-only state as an empty table.
                    If (ComposicaoCaixa.LocalizarUltimo()) Then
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
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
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

        On Error GoTo TrataErro


        ' Validation failure keeps the form in edit mode with OK and Cancelar still shown.
        If (ValidaCampos() = 0) Then
            Exit Sub
        End If
        ' Buttons are turned back on before saving. If the save raises an error, TrataErro turns
        ' them off again.
        AtivaBotoes()

        If (lOpcao = 1) Then
            AtualTabe()
            If (ComposicaoCaixa.Incluir()) Then
                ' Remembered so the new record can be reloaded below; when altering, lCodigo
                ' already holds the code from AtualTela.
                lCodigo = Val(txt_codigo.Text)
            Else
                MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
            End If
        Else
            If (lOpcao = 2) Then
                AtualTabe()
                If Not (ComposicaoCaixa.Alterar(Val(txt_codigo.Text))) Then
                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
                End If
            End If
        End If

        ' Reloads the saved record so the screen and grid show what was stored. A failed insert or
        ' alter reloads the previous record instead.
        If (ComposicaoCaixa.LocalizarCodigo(lCodigo)) Then
            AtualTela()
            AtualizaMSFlexGrid()
        End If
        lOpcao = 0
        cmd_novo.Focus()
        Exit Sub

' On an error the form stays in edit mode with OK and Cancelar shown. The code box stays editable
' only when inserting, so the user can retry or cancel.
TrataErro:

        MsgBox(ErrorToString())
        DesativaBotoes()
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txt_codigo.Enabled = (lOpcao <> 2)

    End Sub
    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

        If (ComposicaoCaixa.LocalizarPrimeiro()) Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
        End If

    End Sub
    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

        If (ComposicaoCaixa.LocalizarProximo()) Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_anterior.Focus()
        End If

    End Sub
    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click

        Me.Close()

    End Sub
    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        If (ComposicaoCaixa.LocalizarUltimo()) Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Erro de Verificação!")
        End If

    End Sub
    Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter

        ' Selects the whole code so typing replaces it.
        txt_codigo.SelectionStart = 0
        txt_codigo.SelectionLength = Len(txt_codigo.Text)

    End Sub
    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress

        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        ' Enter moves to the next field instead of being typed into the box.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_nome.Focus()
        End If
        ' ValidaInteiro gets KeyAscii after the Enter check; a value of 0 afterwards marks the key
        ' as handled, so it is not typed.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave

        ' The duplicate-code check runs only in insert mode; in the other modes the code is not
        ' being chosen.
        If (lOpcao = 1 And txt_codigo.Text <> "") Then
            If (ComposicaoCaixa.LocalizarCodigo(Val(txt_codigo.Text))) Then
                MsgBox("Já existe composição de caixa cadastrada com este código." & vbLf & vbLf & "Mude o código informado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Duplicidade de Registro!")
                ' Focus is sent back so the user must change the code before moving on.
                txt_codigo.Focus()
            End If
        End If

    End Sub
    Private Sub txt_configuracao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_configuracao.KeyPress

        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter in the last field moves focus to OK, so the form can be filled in with the
            ' keyboard alone.
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress

        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_ordem.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        ' A duplicate name only warns. Answering No returns focus to the name, and Yes lets the
        ' insert go on.
        If (lOpcao = 1 And txt_nome.Text <> "") Then
            If (ComposicaoCaixa.LocalizarNome(txt_nome.Text)) Then
                If (MsgBox("Existe outra composição de caixa cadastrada com o mesmo nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No) Then
                    txt_nome.Focus()
                End If
            End If
        End If

    End Sub
    Private Sub txt_ordem_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_ordem.Enter

        txt_ordem.SelectionStart = 0
        txt_ordem.SelectionLength = Len(txt_ordem.Text)

    End Sub
    Private Sub txt_ordem_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_ordem.KeyPress

        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_configuracao.Focus()
        End If
        ' Same filter as the code box, so the order takes only the keys ValidaInteiro allows.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        ' Clicking the grid loads a record only while browsing, so it cannot replace data being
        ' typed in an insert or alter.
        If lOpcao = 0 Then
            ' Column 0 of the grid is Codigo, from the query in AtualizaMSFlexGrid.
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)
            If ComposicaoCaixa.LocalizarCodigo(lCodigo) Then
                AtualTela()
            End If
        End If

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Cursor.Current = Cursors.Arrow 'Deixa o cursor padrão

        CentraForm(Me)

        ' The grid is filled before the first record is loaded, so it has data when the form
        ' opens.
        AtualizaMSFlexGrid()

        'Verifica se foi acessado pelo submenu
        If (lFlagCadastro = 0) Then
            DesativaBotoes()
            If (ComposicaoCaixa.LocalizarUltimo()) Then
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

        ' Form-level key presses go to TeclaFuncao along with the OK and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf cadastro_composicao_caixa_KeyDown

    End Sub

    Private Sub cadastro_composicao_caixa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
