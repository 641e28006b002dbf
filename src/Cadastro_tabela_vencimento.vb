' Maintains a table of due-date records, each holding a code and three groups of initial day,
' final day and due day, through a single CadastroDLL.cVencimento object that navigates, inserts,
' updates, deletes and supplies the grid's data. AtualTela copies the object's current record into
' the text boxes, and AtualTabe copies the boxes back into the object before Incluir or Alterar is
' called. lOpcao holds the mode (0 browsing, 1 inserting, 2 editing): cmd_ok_Click branches on it,
' and grid selection and the duplicate-code check act only in certain modes. lCodigo keeps the
' code last shown so that Cancel and OK can reload that record. AtivaBotoes and DesativaBotoes
' switch the buttons between the browse layout and the edit layout.
Imports CadastroDLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class cadastro_tabela_vencimento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 whenever the form is deactivated; New runs the initial load and button setup only
    ''' while it is 0, and otherwise just resets it to 0.
    ''' </summary>
    Dim lFlagCadastro As Short

    ''' <summary>
    ''' Edit mode: 0 browsing, 1 inserting (set in Inclui), 2 editing (set in cmd_alterar_Click); OK
    ''' and Cancel set it back to 0.
    ''' </summary>
    Dim lOpcao As Short

    ''' <summary>
    ''' Code of the record last shown by AtualTela, picked in the grid, or just inserted; Cancel and
    ''' OK reposition the object on this code.
    ''' </summary>
    Dim lCodigo As Short
    Dim lSQl As String
    ''' <summary>
    ''' Shared by every handler, so any Localizar call also moves the object's current record.
    ''' </summary>
    Dim Vencimento As New CadastroDLL.cVencimento


    ''' <summary>
    ''' Browse layout: navigation and CRUD buttons on, OK and Cancel hidden, code box editable.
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
    ''' DataMember must match the table name inside the DataSet returned by MontaDS; Codigo is
    ''' selected first so column 0 of each grid row holds the code read by
    ''' dgDados_CurrentCellChanged.
    ''' </summary>
    Private Sub AtualizaMSFlexGrid()

        dgDados.DataSource = Vencimento.MontaDS("SELECT Codigo, [Dia 1 Inicial], [Dia 1 Final], [Dia 1 Vencimento], [Dia 2 Inicial], [Dia 2 Final], [Dia 2 Vencimento], [Dia 3 Inicial], [Dia 3 Final], [Dia 3 Vencimento] FROM Vencimento ORDER BY Codigo")
        dgDados.DataMember = "Vencimento"
    End Sub

    ''' <summary>
    ''' Val turns empty or non-numeric text into 0 and stops at the first non-digit, so "" gives 0
    ''' and "12a" gives 12.
    ''' </summary>
    Private Sub AtualTabe()

        Vencimento.Codigo = Val(txt_codigo.Text)

        Vencimento.Dia1Inicial = Val(txt_dia_1_i.Text)
        Vencimento.Dia1Final = Val(txt_dia_1_f.Text)
        Vencimento.Dia1Vencimento = Val(txt_dia_1_v.Text)
        Vencimento.Dia2Inicial = Val(txt_dia_2_i.Text)
        Vencimento.Dia2Final = Val(txt_dia_2_f.Text)
        Vencimento.Dia2Vencimento = Val(txt_dia_2_v.Text)
        Vencimento.Dia3Inicial = Val(txt_dia_3_i.Text)
        Vencimento.Dia3Final = Val(txt_dia_3_f.Text)
        Vencimento.Dia3Vencimento = Val(txt_dia_3_v.Text)

    End Sub

    ''' <summary>
    ''' Each day is padded to two digits, so 5 shows as "05"; disabling frm_dados makes a displayed
    ''' record read-only until Novo or Alterar turns it back on.
    ''' </summary>
    Private Sub AtualTela()

        lCodigo = Vencimento.Codigo

        txt_codigo.Text = CStr(Vencimento.Codigo)

        txt_dia_1_i.Text = VB6.Format(Vencimento.Dia1Inicial, "00")
        txt_dia_1_f.Text = VB6.Format(Vencimento.Dia1Final, "00")
        txt_dia_1_v.Text = VB6.Format(Vencimento.Dia1Vencimento, "00")
        txt_dia_2_i.Text = VB6.Format(Vencimento.Dia2Inicial, "00")
        txt_dia_2_f.Text = VB6.Format(Vencimento.Dia2Final, "00")
        txt_dia_2_v.Text = VB6.Format(Vencimento.Dia2Vencimento, "00")
        txt_dia_3_i.Text = VB6.Format(Vencimento.Dia3Inicial, "00")
        txt_dia_3_f.Text = VB6.Format(Vencimento.Dia3Final, "00")
        txt_dia_3_v.Text = VB6.Format(Vencimento.Dia3Vencimento, "00")

        frm_dados.Enabled = False

    End Sub

    ''' <summary>
    ''' Also hides OK and Cancel; callers that open an edit mode make them visible again afterwards.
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

    ''' <summary>
    ''' Clears the global open-form flag when the form closes.
    ''' </summary>
    Private Sub Finaliza()
        gFormAberto = False
    End Sub

    ''' <summary>
    ''' Proposes the next code as the last code plus one: with a last code of 7 the box shows "08",
    ''' and on an empty table it stays 0 and becomes "01".
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1

        DesativaBotoes()

        cmd_novo.Enabled = False

        cmd_ok.Visible = True
        cmd_cancelar.Visible = True

        txt_codigo.Text = CStr(0)

        If Vencimento.LocalizarUltimo = True Then
            txt_codigo.Text = CStr(Vencimento.Codigo)
        End If

        txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "00")

    End Sub

    ''' <summary>
    ''' The code box is locked because the update is keyed on the code in txt_codigo.
    ''' </summary>
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

        lOpcao = 2

        DesativaBotoes()

        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        txt_codigo.Enabled = False

        txt_dia_1_i.Focus()

    End Sub

    ''' <summary>
    ''' At the start of the table, focus moves to Next, the only direction left to go.
    ''' </summary>
    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

        If Vencimento.LocalizarAnterior = True Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            cmd_proximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the record that was shown before editing; if LocalizarCodigo cannot find lCodigo,
    ''' for example because the table is empty, only Novo and Sair stay enabled.
    ''' </summary>
    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

        LimpaTela()

        lOpcao = 0

        If Vencimento.LocalizarCodigo(lCodigo) = True Then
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

    ''' <summary>
    ''' Clears the code and all nine day boxes.
    ''' </summary>
    Private Sub LimpaTela()

        txt_codigo.Text = ""

        txt_dia_1_i.Text = ""
        txt_dia_1_f.Text = ""
        txt_dia_1_v.Text = ""
        txt_dia_2_i.Text = ""
        txt_dia_2_f.Text = ""
        txt_dia_2_v.Text = ""
        txt_dia_3_i.Text = ""
        txt_dia_3_f.Text = ""
        txt_dia_3_v.Text = ""

    End Sub

    ''' <summary>
    ''' Acts only when a code above 0 is shown; DefaultButton2 makes No the default answer.
    ''' </summary>
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        If Val(txt_codigo.Text) > 0 Then
            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Exclusão de Registro!") = MsgBoxResult.Yes Then
                If Vencimento.Excluir(txt_codigo.Text) = True Then
                    LimpaTela()

                    ' After a deletion the last record is shown; the grid is refreshed in both
                    ' branches so the deleted row disappears.
                    If Vencimento.LocalizarUltimo = True Then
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

    ''' <summary>
    ''' The boxes are cleared before Inclui so no value from the previous record remains except the
    ''' proposed code.
    ''' </summary>
    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click

        LimpaTela()

        Inclui()

        frm_dados.Enabled = True

        txt_dia_1_i.Focus()

    End Sub

    ''' <summary>
    ''' AtivaBotoes runs before the save, so the form returns to the browse layout even when Incluir
    ''' or Alterar fails; any runtime error jumps to Trata_Erro and only shows its description.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        On Error GoTo Trata_Erro

        If ValidaCampos() Then
            AtivaBotoes()
            If lOpcao = 1 Then
                AtualTabe()
                If Vencimento.Incluir Then
                    ' lCodigo moves to the new code only when the insert succeeds; on failure the
                    ' earlier record is reloaded below.
                    lCodigo = Val(txt_codigo.Text)
                Else
                    MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
                End If
            ElseIf lOpcao = 2 Then
                AtualTabe()
                If Not Vencimento.Alterar(txt_codigo.Text) Then
                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
                End If
            End If
            ' The grid is rebuilt only when the record can be found again.
            If Vencimento.LocalizarCodigo(lCodigo) Then
                AtualTela()
                AtualizaMSFlexGrid()
            End If

            lOpcao = 0
            cmd_novo.Focus()

        End If
        Exit Sub

Trata_Erro:

        MsgBox(Err.Description)

    End Sub

    ''' <summary>
    ''' Returns a Short, so False becomes 0 and True becomes -1. It checks the code and the first
    ''' two groups in order, each for a value above 0, and focuses the first box that fails; there
    ''' is no upper limit, so 45 passes.
    ''' </summary>
    Public Function ValidaCampos() As Short

        ValidaCampos = False

        If Not (Val(txt_codigo.Text) > 0) Then
            MsgBox("Informe o código da tabela.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_codigo.Focus()
            Exit Function
        End If
        If Not (Val(txt_dia_1_i.Text) > 0) Then
            MsgBox("Informe o dia inicial (1).", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_dia_1_i.Focus()
            Exit Function
        End If
        If Not (Val(txt_dia_1_f.Text) > 0) Then
            MsgBox("Informe o dia final (1).", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_dia_1_f.Focus()
            Exit Function
        End If
        If Not (Val(txt_dia_1_v.Text) > 0) Then
            MsgBox("Informe o dia do vencimento (1).", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_dia_1_v.Focus()
            Exit Function
        End If
        If Not (Val(txt_dia_2_i.Text) > 0) Then
            MsgBox("Informe o dia inicial (2).", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_dia_2_i.Focus()
            Exit Function
        End If
        If Not (Val(txt_dia_2_f.Text) > 0) Then
            MsgBox("Informe o dia final (2).", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_dia_2_f.Focus()
            Exit Function
        End If
        If Not (Val(txt_dia_2_v.Text) > 0) Then
            MsgBox("Informe o dia do vencimento (2).", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_dia_2_v.Focus()
            Exit Function
        End If

        ValidaCampos = True

        Exit Function

    End Function

    ''' <summary>
    ''' On success focus goes to Next, since Previous has nothing to show.
    ''' </summary>
    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        If Vencimento.LocalizarPrimeiro() = True Then

            AtualTela()

            cmd_proximo.Focus()

        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
        End If
    End Sub

    ''' <summary>
    ''' At the end of the table, focus moves to Previous.
    ''' </summary>
    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        If Vencimento.LocalizarProximo() = True Then
            AtualTela()

        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Close()
    End Sub

    ''' <summary>
    ''' On success focus goes to Previous, since Next has nothing to show.
    ''' </summary>
    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        If Vencimento.LocalizarUltimo = True Then

            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
        End If
    End Sub

    ''' <summary>
    ''' Marks the form as deactivated for the check in New.
    ''' </summary>
    Private Sub cadastro_tabela_vencimento_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        lFlagCadastro = 1

    End Sub

    Private Sub cadastro_tabela_vencimento_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

    ''' <summary>
    ''' Enter is swallowed and moves focus along the chain code, 1 initial, 1 final, 1 due, 2
    ''' initial, 2 final, 2 due, 3 initial, 3 final, 3 due, OK; any key that is 0 after
    ''' ValidaInteiro is marked handled so it is not typed.
    ''' </summary>
    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_1_i.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only in insert mode: a code that already exists triggers a warning and focus returns to the
    ''' box, but the text is kept; the lookup also moves the object to the existing record.
    ''' </summary>
    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave

        If (lOpcao = 1) And Not (txt_codigo.Text = "") Then
            If Vencimento.LocalizarCodigo(Val(txt_codigo.Text)) = True Then
                MsgBox("Já existe vencimento cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Duplicidade de Registro!")
                txt_codigo.Focus()
            End If
        End If
    End Sub

    Private Sub txt_dia_1_f_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_1_f.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_1_v.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dia_1_i_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_1_i.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_1_f.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dia_1_v_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_1_v.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_2_i.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dia_2_f_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_2_f.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_2_v.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dia_2_i_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_2_i.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_2_f.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dia_2_v_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_2_v.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_3_i.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dia_3_f_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_3_f.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_3_v.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dia_3_i_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_3_i.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_dia_3_f.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The last box sends Enter to the OK button instead of another field.
    ''' </summary>
    Private Sub txt_dia_3_v_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dia_3_v.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' The grid is bound before any navigation, and the starting record is the last one; on an
    ''' empty table only Novo and Sair are enabled.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Esta chamada é exigida pelo Windows Form Designer.
        InitializeComponent()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        Call CentraForm((Me))

        Call AtualizaMSFlexGrid()

        If lFlagCadastro = 0 Then

            DesativaBotoes()

            If Vencimento.LocalizarUltimo = True Then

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

        ' The KeyDown handler is attached here rather than through a Handles clause.
        AddHandler MyBase.KeyDown, AddressOf cadastro_tabela_vencimento_KeyDown
    End Sub

    ''' <summary>
    ''' Grid selection loads a record only while browsing, so clicks during insert or edit do not
    ''' overwrite typed values; lCodigo takes the clicked code even when the lookup fails.
    ''' </summary>
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        If lOpcao = 0 Then
            lCodigo = dgDados(dgDados.CurrentRowIndex, 0)
            If Vencimento.LocalizarCodigo(lCodigo) = True Then
                AtualTela()
            End If
        End If

    End Sub

    ''' <summary>
    ''' OK and Sair are passed to TeclaFuncao together with the pressed key.
    ''' </summary>
    Private Sub cadastro_tabela_vencimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
