' Windows form that lists, browses, adds, edits and deletes the Historico records of the company
' in sgp_variaveis_globais.gEmpresa, each with a code, a nature of C or D and a name. Every read
' and write goes through one CadastroDLL.cHistorico object: navigation moves its current record,
' AtualTela copies that record into the text boxes, and AtualTabe copies the boxes back before a
' save. lOpcao holds the mode: 0 for browsing, 1 for including after Novo, 2 for altering after
' Alterar. OK saves according to that mode, and both OK and Cancel return to browsing by looking
' up lCodigo again. AtivaBotoes and DesativaBotoes switch the buttons between the browse and edit
' states.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class cadastro_historico
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 when the form is deactivated; the constructor tests it to choose whether to run the
    ''' start-up loading.
    ''' </summary>
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Edit mode: 0 browsing, 1 including a new record, 2 altering the shown record; the key and
    ''' grid handlers act only in the matching mode.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Company the form was loaded for. On a new instance it starts at 0 until the constructor
    ''' copies gEmpresa into it.
    ''' </summary>
    Dim lEmpresa As Short
    ''' <summary>
    ''' Code of the record last shown or saved. Cancel and OK look it up again to return to that
    ''' record, so it must not change while a record is being typed.
    ''' </summary>
    Dim lCodigo As Short
    Dim lSQl As String
    ''' <summary>
    ''' Data object for the table; its properties hold the current record between lookups and saves.
    ''' </summary>
    Dim Historico As CadastroDLL.cHistorico
    '########################################################################################

    Public Sub New()
        ' Historico is created right after the base constructor because the grid load and
        ' LocalizarUltimo below both use it.
        MyBase.New()

        Historico = New CadastroDLL.cHistorico

        'Carrega as informacoes referentes ao form.
        Call InitializeComponent()

        'Altera o cursor do mouse para o estado padrao.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        'Centraliza o form na tela.
        sgp_variaveis_globais.CentraForm(Me)

        'Atualizando a grade do form
        AtualizaMSFlexGrid()

        'Verificando se mudou a empresa.
        If sgp_variaveis_globais.gEmpresa <> lEmpresa Then
            ' On a fresh instance lEmpresa is still 0, so any nonzero company forces the full
            ' start-up path.
            lFlagCadastro = 0
        End If

        'Se estiver inicianda a tela de cadastro.
        If lFlagCadastro = 0 Then

            'Inicializando as variaveis.
            lOpcao = 0
            ' Remembers which company this form was opened for.
            lEmpresa = sgp_variaveis_globais.gEmpresa

            'Desativando os botoes de comando.
            DesativaBotoes()

            'Se encontrar um registro.
            If Historico.LocalizarUltimo(sgp_variaveis_globais.gEmpresa) = True Then

                'Carrega os botoes de comando.
                AtivaBotoes()

                'Carrega as informacoes valores encontrados para os campos do form.
                AtualTela()

                'Se nao encontrar nenhum registro.
            Else

                'Deixa ativo o botao de novo e sair.
                cmd_novo.Enabled = True
                ' With no records only Novo and Sair are usable, since every other button needs a
                ' current record.
                cmd_sair.Enabled = True
            End If

            'Coloca o foco no botao de novo.
            cmd_novo.Focus()

        Else

            'Altera a variavel para indicar que o form esta funcionando.
            lFlagCadastro = 0
        End If

        ' The key handler is attached only after loading finishes, so keys pressed during
        ' construction are not routed to TeclaFuncao.
        AddHandler Me.KeyDown, AddressOf cadastro_historico_KeyDown
    End Sub
    '########################################################################################
    Private Sub AtivaBotoes()
        ' Browse state: all record actions and the grid are usable, OK and Cancel are hidden, and
        ' the navigation frame is shown.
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
    '########################################################################################
    Private Sub AtualizaMSFlexGrid()
        ' DataMember must name the table inside the returned set. The grid columns follow the
        ' SELECT order. Only the current company's histories are listed, since a click on a row
        ' looks it up under that company.
        dgDados.DataSource = Historico.MontaDS("SELECT Codigo, Natureza, Nome FROM Historico WHERE Empresa = ? ORDER BY Nome", sgp_variaveis_globais.gEmpresa)
        dgDados.DataMember = "Historico"
    End Sub
    '########################################################################################
    Private Sub AtualTabe()

        'Carrega o banco com todos os dados.
        Historico.Empresa = sgp_variaveis_globais.gEmpresa
        ' Option Strict Off lets the text be converted implicitly to the type of Codigo; a
        ' non-numeric code would fail at run time, which cmd_ok_Click's handler reports.
        Historico.Codigo = txt_codigo.Text
        ' Must run before Incluir or Alterar, which save the values held in these properties.
        Historico.Natureza = txt_natureza.Text
        Historico.Nome = txt_nome.Text
    End Sub
    '########################################################################################

    Private Sub AtualTela()

        'Apresenta as informacoes do historico nos respectivos campos do form.
        lCodigo = Historico.Codigo
        ' lCodigo is set from the record actually shown, so Cancel and OK return to it.
        txt_codigo.Text = CStr(Historico.Codigo)
        txt_natureza.Text = Historico.Natureza
        txt_nome.Text = Historico.Nome
        ' Locks the data fields so a displayed record cannot be edited until Alterar or Novo
        ' enables them again.
        frm_dados.Enabled = False
    End Sub
    '########################################################################################
    Private Sub DesativaBotoes()
        ' Edit state: every action, including Sair, and the grid are disabled. Callers then show
        ' OK and Cancel or re-enable only Novo and Sair.
        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        dgDados.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
    End Sub
    '########################################################################################

    Private Sub Finaliza()

        'Sinaliza que o form esta fechado.
        sgp_variaveis_globais.gFormAberto = False
    End Sub
    '########################################################################################
    Private Sub Inclui()
        ' Proposes the next code as the last code plus one, or 1 when the company has no records.
        ' For example, if the last code is 41 the box shows "42". lCodigo is not touched, so
        ' Cancel can still return to the record shown before.
        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txt_codigo.Text = CStr(0)

        'Localiza o ultimo registro.
        If Historico.LocalizarUltimo(sgp_variaveis_globais.gEmpresa) = True Then
            txt_codigo.Text = CStr(Historico.Codigo)
        End If
        ' Val of "0" (no records) gives 0 + 1 = 1. The "###0" format prints the number without
        ' leading zeros.
        txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "###0")
    End Sub
    '########################################################################################
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        ' Alterar uses the shown code as the key, so the code box is locked. The name box gets
        ' focus because the code cannot change.
        lOpcao = 2
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub
    '########################################################################################

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

        If Historico.LocalizarAnterior() = True Then
            AtualTela()
        Else
            ' At the first record the message appears and focus goes to Proximo, the only
            ' direction still possible.
            MsgBox("Início de Arquivo.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_proximo.Focus()
        End If
    End Sub
    '########################################################################################

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        ' Cancel discards the typed values and goes back to browsing.
        LimpaTela()
        lOpcao = 0

        ' lCodigo still holds the record shown before Novo or Alterar. If that lookup fails (for
        ' example, no records exist and lCodigo is 0), only Novo and Sair are left enabled.
        If Historico.LocalizarCodigo(sgp_variaveis_globais.gEmpresa, lCodigo) = True Then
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
    '########################################################################################
    Private Sub LimpaMSFlexGrid()

    End Sub
    '########################################################################################
    Private Sub LimpaTela()
        txt_codigo.Text = ""
        txt_natureza.Text = ""
        txt_nome.Text = ""
    End Sub
    '########################################################################################
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        ' A code of 0 or an empty box means no record is shown, so nothing is deleted.
        If Val(txt_codigo.Text) > 0 Then

            ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Exclusão de Registro!") = MsgBoxResult.Yes Then

                If Historico.Excluir(sgp_variaveis_globais.gEmpresa, Val(txt_codigo.Text)) = True Then
                    LimpaTela()

                    ' After a delete the last record of the company is shown. The grid is
                    ' refreshed only when records remain.
                    If Historico.LocalizarUltimo(sgp_variaveis_globais.gEmpresa) = True Then
                        AtualTela()
                        AtualizaMSFlexGrid()
                    Else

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
    '########################################################################################

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
        ' Clears the boxes before Inclui writes the proposed code into them.
        LimpaTela()
        Inclui()
        frm_dados.Enabled = True
        txt_natureza.Focus()
    End Sub
    '########################################################################################

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click

        ' A run-time error from here on, such as a failed conversion in AtualTabe, shows its
        ' description and ends the handler without resetting lOpcao.
        On Error GoTo Erro_

        'Valida os campos.
        If ValidaCampos() = 0 Then Exit Sub

        'Ativando os botoes de comando.
        AtivaBotoes()

        ' For an inclusion, lCodigo takes the new code only if Incluir succeeds. If it fails, the
        ' lookup below shows the previous record again.
        If lOpcao = 1 Then
            AtualTabe()
            If Historico.Incluir() = True Then
                lCodigo = Val(txt_codigo.Text)
            Else
                MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Erro de Verificação!")
            End If
        Else
            If lOpcao = 2 Then
                AtualTabe()
                ' The record to change is identified by company and the locked code box, not by
                ' lCodigo.
                If Historico.Alterar(sgp_variaveis_globais.gEmpresa, Val(txt_codigo.Text)) = False Then
                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Erro de Verificação!")
                End If
            End If
        End If

        ' Reloading by lCodigo shows the saved record with its fields locked. The grid is
        ' refreshed only when the lookup succeeds.
        If Historico.LocalizarCodigo(sgp_variaveis_globais.gEmpresa, lCodigo) = True Then
            AtualTela()
            AtualizaMSFlexGrid()
        End If
        lOpcao = 0
        cmd_novo.Focus()

        Exit Sub

Erro_:
        MsgBox(Err.Description)
    End Sub
    '########################################################################################
    Function ValidaCampos() As Short

        ' Returns 0 at the first invalid field, after moving focus to it, and -1 when all three
        ' checks pass. cmd_ok_Click only tests for 0.
        ValidaCampos = 0

        If txt_codigo.Text = "" Then
            MsgBox("Informe o Código.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            txt_codigo.Focus()
            Exit Function
        End If

        ' The nature must be exactly the single letter C or D. Any other text, including an empty
        ' box, is rejected.
        If (txt_natureza.Text <> "C") And (txt_natureza.Text <> "D") Then
            MsgBox("Informe C para Crédito ou D para Débito.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            txt_natureza.Focus()
            Exit Function
        End If

        If txt_nome.Text = "" Then
            MsgBox("Informe o Nome.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            txt_nome.Focus()
            Exit Function
        End If

        ValidaCampos = -1
    End Function
    '########################################################################################

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

        ' On success focus moves to Proximo, since from the first record only forward navigation
        ' is possible.
        If Historico.LocalizarPrimeiro() = True Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
        End If
    End Sub
    '########################################################################################

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

        ' At the last record the message appears and focus goes to Anterior.
        If Historico.LocalizarProximo() = True Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            cmd_anterior.Focus()
        End If
    End Sub
    '#######################################################################################

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub
    '########################################################################################

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        ' Unlike the other navigation calls, this lookup receives the company.
        If Historico.LocalizarUltimo(sgp_variaveis_globais.gEmpresa) = True Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
        End If
    End Sub
    '########################################################################################

    Private Sub cadastro_historico_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        'Sinaliza que este form esta desativado.
        lFlagCadastro = 1
    End Sub
    '########################################################################################

    Private Sub cadastro_historico_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        ' Clears the shared gFormAberto flag when the form closes.
        Finaliza()
    End Sub
    '########################################################################################

    Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter

        With txt_codigo
            ' Selecting the whole code when the box gets focus lets typing replace it.
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With

    End Sub
    '########################################################################################

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter moves focus to the nature box. Zeroing KeyAscii makes the check below mark the key
        ' as handled, so it is not processed further.
        If KeyAscii = 13 Then
            'Para nao pitar o beep.
            KeyAscii = 0
            txt_natureza.Focus()
        End If

        ' If KeyAscii is 0 after this call, the check below swallows the keystroke.
        Call sgp_variaveis_globais.ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    '########################################################################################

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave

        'Se estiver incluindo um novo registro.
        If lOpcao = 1 And Val(txt_codigo.Text) > 0 Then

            ' Only during inclusion, and only for a positive code, is the typed code checked
            ' against the company's records. A duplicate sends focus back to the code box.
            If Historico.LocalizarCodigo(sgp_variaveis_globais.gEmpresa, Val(txt_codigo.Text)) = True Then
                MsgBox("Já existe histórico cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Duplicidade de Registro!")
                txt_codigo.Focus()
                Exit Sub
            Else
            End If

        Else
        End If
    End Sub
    '########################################################################################
    Private Sub txt_natureza_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_natureza.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter moves on to the name box and is swallowed. Other keys pass through unchanged.
        If KeyAscii = 13 Then
            'Para nao pitar o beep.
            KeyAscii = 0
            txt_nome.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    '########################################################################################
    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter in the name box moves focus to OK instead of saving directly.
        If KeyAscii = 13 Then
            'Para nao pitar o beep.
            KeyAscii = 0
            cmd_ok.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    '########################################################################################

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        'Se estiver incluindo um novo registro.
        If lOpcao = 1 And txt_nome.Text <> "" Then

            ' A repeated name is only a warning: Yes keeps it, and No returns focus to the name
            ' box.
            If Historico.LocalizarNome(sgp_variaveis_globais.gEmpresa, txt_nome.Text) = True Then
                If MsgBox("Já existe histórico cadastrado com este nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                    Exit Sub
                End If
            Else
            End If

        Else
        End If
    End Sub
    '########################################################################################

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        'Se estiver navegando com o teclado os dados ja estao escritos.
        If lOpcao = 0 Then
            ' Column 0 is Codigo because it is first in the grid's SELECT. Its value is converted
            ' to Short and used to load that record under the current company.
            lCodigo = CShort(dgDados.Item(dgDados.CurrentRowIndex, 0))
            If Historico.LocalizarCodigo(sgp_variaveis_globais.gEmpresa, lCodigo) = True Then
                AtualTela()
            End If
        End If
    End Sub

    Private Sub cadastro_historico_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes the key event to TeclaFuncao together with the OK and Sair buttons.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
