' Maintains a table of dependency-degree records, each a numeric code and a name, through the
' cGrauDependencia object, which holds the current record and runs the lookups, inserts, updates
' and deletes. The navigation buttons and the grid move that object to a record, and AtualTela
' copies it into the text boxes and into lCodigo. New and Alterar put the form into an editing
' mode held in lOpcao; OK validates and saves, then reloads the record for lCodigo and refreshes
' the grid, while Cancel returns to lCodigo. AtivaBotoes and DesativaBotoes switch the buttons
' between browsing and editing.
Option Strict Off
Option Explicit On
Imports CadastroDLL
Imports Microsoft.VisualBasic.Compatibility
Friend Class cadastro_grau_dependencia
    Inherits System.Windows.Forms.Form
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Edit mode: 0 while browsing, 1 while inserting, 2 while altering; the Leave handlers, the
    ''' grid handler and cmd_ok_Click branch on it.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Code of the record last shown or inserted; Cancel and OK reposition on it after an edit
    ''' ends.
    ''' </summary>
    Dim lCodigo As Short
    Dim lSQl As String
    Dim GrauDependencia As New cGrauDependencia


    Private Sub AtualizaMSFlexGrid()
        ' Column 0 of this query is Codigo, which dgDados_CurrentCellChanged reads back to locate
        ' the clicked record.
        dgDados.DataSource = GrauDependencia.MontaDS("SELECT Codigo, Nome FROM Grau_Dependencia ORDER BY Nome")
        dgDados.DataMember = "Grau_Dependencia"

    End Sub

    Private Sub AtualTela()

        ' Storing the code here lets Cancel and OK return to the record that was on screen.
        lCodigo = GrauDependencia.Codigo
        txt_codigo.Text = CStr(GrauDependencia.Codigo)
        txt_nome.Text = GrauDependencia.Nome
        ' Locks the data fields so a browsed record stays read-only until New or Alterar
        ' re-enables them.
        frm_dados.Enabled = False

    End Sub

    Private Sub Finaliza()
        gFormAberto = False
    End Sub

    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True

        txt_codigo.Text = CStr(0)
        ' Next code is the code of the record LocalizarUltimo finds plus one, e.g. 7 gives "08";
        ' with no records it stays 0 and becomes "01", and 123 gives "124" because "00" only pads.
        If GrauDependencia.LocalizarUltimo Then txt_codigo.Text = CStr(GrauDependencia.Codigo)
        txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "00")

    End Sub

    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        lOpcao = 2
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        ' The code identifies the row passed to Alterar, so it is locked during an update;
        ' AtivaBotoes unlocks it again.
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        If GrauDependencia.LocalizarAnterior Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.Information, "Atenção!")
            ' At the first record, focus moves to the button that can still move.
            cmd_proximo.Focus()
        End If

    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        LimpaTela()
        lOpcao = 0
        ' If lCodigo matches no record, for example when nothing was loaded before New, only New
        ' and Exit stay available.
        If GrauDependencia.LocalizarCodigo(lCodigo) Then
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
        ' Val of a blank box is 0, so deletion needs a positive code on screen.
        If Val(txt_codigo.Text) > 0 Then
            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Atenção!") = MsgBoxResult.Yes Then
                If GrauDependencia.Excluir(txt_codigo.Text) Then
                    LimpaTela()
                    ' After a deletion the form jumps to the last record; with none left, only New
                    ' and Exit are enabled.
                    If GrauDependencia.LocalizarUltimo Then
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
                    MsgBox("Não foi possivel excluir este registro!", _
                    MsgBoxStyle.Information, "Erro de Verificação!")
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
        ' Any runtime error in the save jumps to Trata_Erro, which only shows the error text.
        On Error GoTo Trata_Erro
        If ValidaCampos() Then
            ' Buttons return to browsing state before the save, so a failed insert or update still
            ' leaves editing mode.
            AtivaBotoes()
            If lOpcao = 1 Then
                ' Prefixing "" forces a string even when the text box is Nothing; Option Strict
                ' Off allows the implicit conversion to the property type.
                GrauDependencia.Codigo = "" & txt_codigo.Text
                GrauDependencia.Nome = "" & txt_nome.Text
                If GrauDependencia.Incluir Then
                    ' lCodigo changes only when the insert succeeds, so after a failure the reload
                    ' below shows the previous record again.
                    lCodigo = Val(txt_codigo.Text)
                Else
                    MsgBox("Não foi possível incluir este registro!", _
                    MsgBoxStyle.Information, "Erro de Verificação!")
                End If
            Else
                If lOpcao = 2 Then
                    GrauDependencia.Nome = "" & txt_nome.Text
                    If Not GrauDependencia.Alterar(txt_codigo.Text) Then
                        MsgBox("Não foi possível alterar este registro!", _
                        MsgBoxStyle.Information, "Erro de Verificação!")
                    End If
                End If
            End If
            ' Reloading by lCodigo shows the stored values; in update mode lCodigo already matches
            ' the locked code box.
            If GrauDependencia.LocalizarCodigo(lCodigo) Then
                AtualTela()
                AtualizaMSFlexGrid()
            End If
            lOpcao = 0
            cmd_novo.Focus()
        End If
        Exit Sub
Trata_Erro:
        MsgBox(ErrorToString())

    End Sub

    ''' <summary>
    ''' Returns Short, so True is stored as -1 and False as 0; callers test it as a Boolean.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = False
        If Val(txt_codigo.Text) <= 0 Then
            MsgBox("Informe o código do Grau de Dependencia.", _
            MsgBoxStyle.Information, "Atenção!")
            txt_codigo.Focus()
        ElseIf txt_nome.Text <= "" Then
            MsgBox("Informe o nome do Grau de Dependencia.", _
            MsgBoxStyle.Information, "Atenção!")
            txt_nome.Focus()
        Else
            ValidaCampos = True
        End If

    End Function

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        If GrauDependencia.LocalizarPrimeiro Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", _
            MsgBoxStyle.Information, "Erro de Verificação!")
        End If

    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        If GrauDependencia.LocalizarProximo Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.Information, "Atenção!")
            cmd_anterior.Focus()
        End If

    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        If GrauDependencia.LocalizarUltimo Then
            AtualTela()
            Me.cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", _
            MsgBoxStyle.Information, "Erro de Verificação!")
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

    Private Sub cadastro_grau_dependencia_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub


    Private Sub cadastro_grau_dependencia_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter
        ' Selecting the whole code on entry lets typing replace it.
        txt_codigo.SelectionStart = 0
        txt_codigo.SelectionLength = Len(txt_codigo.Text)
    End Sub
    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves to the name box and is swallowed rather than typed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_nome.Focus()
        End If
        ' Any key left at 0 after ValidaInteiro is marked handled so it never reaches the box.
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        ' Duplicate codes are checked only while inserting; the user is sent back to the code box
        ' but may still press OK.
        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If GrauDependencia.LocalizarCodigo(Val(txt_codigo.Text)) Then
                MsgBox("Já existe Grau de Dependencia cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", _
                MsgBoxStyle.Information, "Duplicidade de Registro!")
                txt_codigo.Focus()
            Else

            End If
        Else

        End If

    End Sub


    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves focus to OK instead of being typed into the name.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        ' A duplicate name is only a warning: No returns focus to the name, Yes keeps it.
        If lOpcao = 1 And txt_nome.Text <> "" Then
            If GrauDependencia.LocalizarNome(txt_nome.Text) Then
                If MsgBox("Existe outro Grau de Dependencia cadastrado com o mesmo nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                End If
            End If
        End If

    End Sub


    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' The grid repositions the form only while browsing, so clicking it during an edit does
        ' not overwrite typed values.
        If lOpcao = 0 Then
            ' Column 0 holds Codigo; Option Strict Off converts the cell value to Short.
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)
            If GrauDependencia.LocalizarCodigo(lCodigo) Then AtualTela()
        End If
    End Sub

    Private Sub cadastro_grau_dependencia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' TeclaFuncao receives the key event together with the OK and Exit buttons.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
