' Maintains the Convenio table through a single-record form: a grid lists every code and name,
' text boxes show one record, and navigation, insert, edit, delete and cancel buttons drive a
' CadastroDLL.cConvenio object that does the lookups and writes. lOpcao holds the mode (0 browse,
' 1 insert, 2 edit) and decides what OK saves and whether grid clicks and duplicate checks run.
' lCodigo remembers the code of the record on screen so Cancel and OK can reposition on it.
' Handlers first call AtivaBotoes or DesativaBotoes and then adjust single buttons, so that call
' order matters.
Imports CadastroDLL.cConvenio

Friend Class cadastro_convenio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 whenever the form deactivates; the constructor runs its initial load-last-record
    ''' step only when it reads 0.
    ''' </summary>
    Private lFlagCadastro As Short
    ''' <summary>
    ''' Mode switch: 0 while browsing, 1 after Inclui, 2 after cmd_alterar; OK and Cancel set it
    ''' back to 0.
    ''' </summary>
    Private lOpcao As Short
    ''' <summary>
    ''' Code of the record last shown or saved; Cancel and OK look it up again to redisplay that
    ''' record.
    ''' </summary>
    Private lCodigo As Short
    Private lSQl As String
    Private Convenio As New CadastroDLL.cConvenio

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        sgp_variaveis_globais.CentraForm(Me)

        Convenio = New CadastroDLL.cConvenio

        AtualizaMSFlexGrid()

        If lFlagCadastro = 0 Then
            DesativaBotoes()
            ' If any record exists, the last one is shown with the full button set; on an empty
            ' table only Novo and Sair stay usable.
            If Convenio.LocalizarUltimo Then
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

        ' Form key presses are passed to TeclaFuncao together with the OK and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf cadastro_convenio_KeyDown

    End Sub

    Private Sub AtualizaMSFlexGrid()

        ' The grid binds to the table named Convenio in the returned set; Codigo is column 0
        ' because of this SELECT order, which dgDados_CurrentCellChanged relies on.
        dgDados.DataSource = Convenio.MontaDS("SELECT Codigo, Nome FROM Convenio ORDER BY Nome")
        dgDados.DataMember = "Convenio"

    End Sub

    ''' <summary>
    ''' Copies the text boxes into the Convenio object and lCodigo; it must run before Incluir or
    ''' Alterar, which save from these properties.
    ''' </summary>
    Private Sub AtualTabe()

        lCodigo = Val(txt_codigo.Text)
        Convenio.Codigo = Val(txt_codigo.Text)
        Convenio.Nome = txt_nome.Text

    End Sub
    ''' <summary>
    ''' Browse layout: navigation frame shown and OK/Cancel hidden; the data frame is left alone
    ''' here and locked by AtualTela.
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

        txt_codigo.Enabled = True

    End Sub

    ''' <summary>
    ''' Shows the record Convenio is positioned on and locks the data frame so browsing cannot edit
    ''' it.
    ''' </summary>
    Private Sub AtualTela()

        lCodigo = Convenio.Codigo
        txt_codigo.Text = Convenio.Codigo
        txt_nome.Text = Convenio.Nome

        frm_dados.Enabled = False

    End Sub

    ''' <summary>
    ''' Disables everything, including Sair and the grid; each caller then re-enables only what its
    ''' mode needs.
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

        ' Clears the global open-form flag once the form has closed.
        sgp_variaveis_globais.gFormAberto = False

    End Sub

    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 3, "")

        lOpcao = 2
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        ' The code box is locked in edit mode, so an edit keeps the record's key and only the name
        ' can change.
        txt_codigo.Enabled = False
        txt_nome.Focus()

    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 13, "")

        If Convenio.LocalizarAnterior Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_proximo.Focus()
        End If

    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 9, "")

        LimpaTela()
        lOpcao = 0

        ' In insert mode lCodigo still holds the record shown before Novo, so cancelling a new
        ' entry returns to it; if that code no longer exists the form falls back to the
        ' empty-table layout.
        If Convenio.LocalizarCodigo(lCodigo) Then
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

    ''' <summary>
    ''' Proposes the next code as the last record's code plus one: if LocalizarUltimo lands on code
    ''' 7 the box gets 8; with no records the preset 0 gives 1.
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True

        txt_codigo.Text = 0

        If Convenio.LocalizarUltimo Then
            txt_codigo.Text = Convenio.Codigo
        End If
        txt_codigo.Text = Val(txt_codigo.Text) + 1

    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 4, "")

        ' An empty or zero code box gives Val = 0, so nothing is deleted and no question is asked.
        If Val(txt_codigo.Text) > 0 Then
            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Atenção!") = MsgBoxResult.Yes Then
                If Convenio.Excluir(txt_codigo.Text) Then
                    LimpaTela()
                    ' After a delete the form moves to the last remaining record, or to the
                    ' empty-table layout when none is left.
                    If Convenio.LocalizarUltimo Then
                        AtualTela()
                        AtualizaMSFlexGrid()
                    Else
                        AtualizaMSFlexGrid()
                        lCodigo = 0
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
                End If
            End If
        End If

    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 2, "")

        LimpaTela()
        Inclui()

        ' The data frame is unlocked only after Inclui has set the mode and the proposed code.
        frm_dados.Enabled = True
        txt_nome.Focus()

    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click

        ' Any runtime error in the save path ends in a message box; lOpcao is not reset on that
        ' path.
        On Error GoTo Erro

        If ValidaCampos() Then

            ' Buttons return to the browse layout before the save, whatever its outcome.
            AtivaBotoes()

            If lOpcao = 1 Then
                AtualTabe()
                If Convenio.Incluir Then
                    ' lCodigo moves to the new code only on success; after a failed insert the
                    ' lookup below returns to the previously shown record.
                    lCodigo = Val(txt_codigo.Text)
                Else
                    MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
                End If

            ElseIf lOpcao = 2 Then
                AtualTabe()
                If Not Convenio.Alterar(txt_codigo.Text) Then
                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
                End If
            End If

            ' Repositions on the saved or previous record and reloads the grid so it shows the new
            ' or renamed entry.
            If Convenio.LocalizarCodigo(lCodigo) Then
                AtualTela()
                AtualizaMSFlexGrid()
            End If

            lOpcao = 0
            cmd_novo.Focus()

        End If

        Exit Sub

Erro:
        MsgBox(Err.Description)

    End Sub

    ''' <summary>
    ''' Returns 0 after focusing the first empty field; on success True is stored in the Short as
    ''' -1, which the caller's If still treats as true.
    ''' </summary>
    Function ValidaCampos() As Short

        ValidaCampos = 0

        If txt_codigo.Text <= "" Then
            MsgBox("Informe o código do convênio.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            txt_codigo.Focus()
        ElseIf txt_nome.Text <= "" Then
            MsgBox("Informe o nome do convênio.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            txt_nome.Focus()
        Else
            ValidaCampos = True
        End If

    End Function

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 12, "")

        If Convenio.LocalizarPrimeiro Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
        End If

    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 14, "")

        If Convenio.LocalizarProximo Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_anterior.Focus()
        End If

    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click

        Me.Close()

    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 15, "")

        If Convenio.LocalizarUltimo Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
        End If

    End Sub

    Private Sub cadastro_convenio_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' Read by the constructor to decide whether to load the last record.
        lFlagCadastro = 1
    End Sub

    Private Sub cadastro_convenio_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress

        ' Enter (13) moves to the name box and is swallowed; other keys go through ValidaInteiro,
        ' and any code left at 0 marks the key handled so it is not typed.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_nome.Focus()
        End If

        sgp_variaveis_globais.ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave

        ' Duplicate-code check runs only in insert mode; on a hit focus goes back to the code box.
        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If Convenio.LocalizarCodigo(Val(txt_codigo.Text)) Then
                MsgBox("Já existe convênio cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Duplicidade de Registro!")
                txt_codigo.Focus()
            End If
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

        ' Duplicate names are allowed: the user may confirm, and only a No answer sends focus back
        ' to the name box.
        If lOpcao = 1 And txt_nome.Text <> "" Then
            If Convenio.LocalizarNome(txt_nome.Text) Then
                If MsgBox("Existe outro convênio cadastrado com o mesmo nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        ' Grid clicks reposition only while browsing, so insert or edit fields are not overwritten
        ' by AtualTela.
        If lOpcao = 0 Then
            ' Column 0 of the selected row is Codigo, per the grid's SELECT.
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)

            If Convenio.LocalizarCodigo(lCodigo) Then
                AtualTela()
            End If

        End If

    End Sub

    Private Sub cadastro_convenio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
