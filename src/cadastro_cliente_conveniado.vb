' Maintains client records tied to a convênio, each keyed by a convênio code plus a conveniado
' code, with first/previous/next/last navigation, insert, edit, delete and lookup through a search
' dialog. The mode field lOpcao (0 browse, 1 insert, 2 edit) decides what the focus handlers and
' btnOk do, while lCodigoConvenio and lCodigoConveniado hold the key of the record last shown or
' saved so that Cancel and Ok can locate it again. Novo or Alterar switches mode and buttons, and
' Ok validates, copies the screen into ClienteConveniado through AtualizaTabela, calls Incluir or
' Alterar, then reloads by key. Most handlers write an audit entry with GravaAuditoria and a
' numeric action code.
Option Strict Off
Option Explicit On
Imports System.Math
Friend Class cadastro_cliente_conveniado
	Inherits System.Windows.Forms.Form
    '==================================================================================================
    '   Observações : Variáveis Privadas
    '   Data        : 16/12/2004
    '==================================================================================================
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Current mode: 0 while browsing, 1 after Novo (set in Inclui), 2 after Alterar. The Enter and
    ''' Leave handlers only act in mode 1, and btnOk chooses Incluir or Alterar from it.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Together with lCodigoConveniado this is the key of the record on screen, set by AtualizaTela
    ''' and updated after a successful save. Alterar receives it as the old key, so the record is
    ''' found even when the combo now shows a different convênio.
    ''' </summary>
    Dim lCodigoConvenio As Short
    Dim lCodigoConveniado As Integer
    '==================================================================================================
    '   Observações : Declarações de variáveis de: 
    '       Convênio -> responsável pela combo de seleção de convênio com Cliente Conveniado.
    '   Data        : 20/12/2004
    '==================================================================================================
    Dim ClienteConveniado As New CadastroDLL.cClienteConveniado
    ''' <summary>
    ''' Used only to fill the convênio combo in Load.
    ''' </summary>
    Dim Convenio As New CadastroDLL.cConvenio
    '==================================================================================================
    '   Observações : Sub Rotinas que podem ser chamadas de outros programas
    '   Data        : 16/12/2004
    '==================================================================================================
Private Sub cadastro_cliente_conveniado_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    ' Finaliza writes the closing audit entry and clears gFormAberto.
    Finaliza()
End Sub
Private Sub cadastro_cliente_conveniado_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        ' Load only does the initial positioning while this flag is 0. Once the form has been
        ' deactivated the next Load skips that step and just resets the flag.
        lFlagCadastro = 1
    End Sub
Private Sub cadastro_cliente_conveniado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    Call CentraForm(Me)
        Call GravaAuditoria(1, Me.Name, 1, "")
        ' ValueMember is Codigo, so SelectedValue gives the convênio code that forms the first
        ' part of every key passed to ClienteConveniado.
        cboConvenio.DataSource = Convenio.MontaDS("SELECT Codigo, Nome FROM Convenio ORDER BY Nome").Tables("Convenio").DefaultView
        cboConvenio.DisplayMember = "Nome"
        cboConvenio.ValueMember = "Codigo"
        If lFlagCadastro = 0 Then
            Call DesativaBotoes()
            ' When the table has records the last one is shown in browse mode. Otherwise the
            ' buttons stay disabled except Novo and Sair, so the only way forward is an insert.
            If ClienteConveniado.LocalizarUltimo Then
                Call AtualizaTela()
                Call AtivaBotoes()
            Else
                btnNovo.Enabled = True
            btnSair.Enabled = True
        End If
        btnNovo.Focus()
    Else
        lFlagCadastro = 0
    End If
End Sub
    ''' <summary>
    ''' Browse-mode layout: navigation visible, Ok and Cancel hidden.
    ''' </summary>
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
    ''' <summary>
    ''' Copies the screen fields into ClienteConveniado before Incluir or Alterar. Val turns
    ''' non-numeric text into 0, which ValidaCampos has already rejected for the code field.
    ''' </summary>
    Private Sub AtualizaTabela()

        ' Errors here are reported and then rethrown, so the caller does not go on to Incluir or
        ' Alterar with whatever was set.
        Try
            If (lOpcao = 1) Then
                ClienteConveniado.CodigoConveniado = txtCodigo.Text
            End If
            ClienteConveniado.CodigoConvenio = Val(cboConvenio.SelectedValue)
            ClienteConveniado.CodigoConveniado = Val(txtCodigo.Text)
            ClienteConveniado.Nome = txtNome.Text
        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro na atualizaçao da tabela!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Besides showing the record, this remembers its key for later Cancel or Ok reloads. It also
    ''' disables grbDados so the fields are read-only while browsing.
    ''' </summary>
    Private Sub AtualizaTela()

        lCodigoConvenio = ClienteConveniado.CodigoConvenio
        lCodigoConveniado = ClienteConveniado.CodigoConveniado
        cboConvenio.SelectedValue = ClienteConveniado.CodigoConvenio
        txtCodigo.Text = ClienteConveniado.CodigoConveniado
        txtNome.Text = ClienteConveniado.Nome
        grbDados.Enabled = False

    End Sub
    Private Sub CriaNovoCodigo()

        ' The proposed code depends on the selected convênio, so it has to be recomputed whenever
        ' the convênio changes during an insert.
        txtCodigo.Text = ClienteConveniado.LocalizarProximoCodigo(Val(cboConvenio.SelectedValue))

    End Sub
    ''' <summary>
    ''' Disables every action. Callers then turn on only the buttons their state allows.
    ''' </summary>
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
    Private Sub Finaliza()

        Call GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False

    End Sub
    Private Sub Inclui()

        ' The mode must be 1 before focus reaches the combo and the code field, because their
        ' Leave and Enter handlers generate codes and check for duplicates only in that mode.
        lOpcao = 1
        Call DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
    End Sub
    Private Sub LimpaTela()

        ' Index -1 clears the selection, which is exactly what ValidaCampos checks to detect a
        ' missing convênio.
        cboConvenio.SelectedIndex = -1
        txtCodigo.Text = ""
        txtNome.Text = ""

    End Sub
    ''' <summary>
    ''' Returns -1 (VB True) when all three checks pass and 0 otherwise, focusing the first field
    ''' that failed. For example, code "abc" gives Val = 0, so it fails the second check even when a
    ''' convênio is chosen.
    ''' </summary>
    Function ValidaCampos() As Short
        Dim lResp As Short = 0
        If cboConvenio.SelectedIndex = -1 Then
            MessageBox.Show("Informe o convênio.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboConvenio.Focus()
        ElseIf Val(txtCodigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do conveniado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf txtNome.Text = "" Then
            MessageBox.Show("Informe a nome do conveniado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        Else
            lResp = -1
        End If
        ValidaCampos = lResp
    End Function
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        Call GravaAuditoria(1, Me.Name, 3, "")
        ' Edit mode keeps the code field disabled but enables grbDados, so the convênio and name
        ' can change. The unchanged old key in lCodigoConvenio/lCodigoConveniado is what Alterar
        ' uses to find the row.
        lOpcao = 2
        Call DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        txtCodigo.Enabled = False
        txtNome.Focus()

    End Sub
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        Call GravaAuditoria(1, Me.Name, 13, "")
        ' Returns False when already at the first record, and the user is pointed to the Next
        ' button.
        If ClienteConveniado.LocalizarAnterior Then
            Call AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        Call GravaAuditoria(1, Me.Name, 9, "")
        Call LimpaTela()
        lOpcao = 0
        ' Cancel goes back to the last remembered record. If that key is not found, for example
        ' when nothing had been shown before Novo, only Novo and Sair are left enabled.
        If ClienteConveniado.LocalizarCodigo(lCodigoConvenio, lCodigoConveniado) Then
            Call AtualizaTela()
            Call AtivaBotoes()
            btnAlterar.Focus()
        Else
            Call DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If

    End Sub
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        Call GravaAuditoria(1, Me.Name, 4, "")
        ' Delete needs a code on screen. The Button2 default makes No the answer to a stray Enter.
        If txtCodigo.Text <> "" Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                ' The deleted values go into the audit before Excluir runs, while the screen still
                ' shows them.
                Call GravaAuditoria(1, Me.Name, 10, "Convênio:" & Val(cboConvenio.SelectedValue) & " Conveniado:" & txtCodigo.Text & " Nome:" & txtNome.Text)
                If ClienteConveniado.Excluir(Val(cboConvenio.SelectedValue), txtCodigo.Text) Then
                    Call LimpaTela()
                    ' After a delete the view moves to the last record, or to the Novo/Sair-only
                    ' state when the table is now empty.
                    If ClienteConveniado.LocalizarUltimo Then
                        Call AtualizaTela()
                    Else
                        Call DesativaBotoes()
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
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

        Call GravaAuditoria(1, Me.Name, 2, "")
        Call LimpaTela()
        Call Inclui()
        grbDados.Enabled = True
        cboConvenio.Focus()

    End Sub
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Try
            ' When validation fails, lOpcao keeps its value, so the Finally block skips the reload
            ' and the user stays in the same mode to correct the fields.
            If ValidaCampos() <> 0 Then
                Call AtivaBotoes()
                If lOpcao = 1 Then
                    ' If AtualizaTabela throws, Incluir is skipped and lOpcao is not reset. The
                    ' Catch shows the message and Finally then does nothing.
                    Call AtualizaTabela()
                    If ClienteConveniado.Incluir Then
                        Call GravaAuditoria(1, Me.Name, 10, "Convênio:" & Val(cboConvenio.SelectedValue) & " Conveniado:" & txtCodigo.Text & " Nome:" & txtNome.Text)
                        ' The remembered key moves to the new record only on success. On failure
                        ' Finally relocates the previously remembered record instead.
                        lCodigoConvenio = Val(cboConvenio.SelectedValue)
                        lCodigoConveniado = Val(txtCodigo.Text)
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lOpcao = 2 Then
                    ' This "De" entry must come before AtualizaTabela, because it reads
                    ' ClienteConveniado.Nome while that still holds the stored name. The call
                    ' afterwards would replace it with the edited text.
                    Call GravaAuditoria(1, Me.Name, 10, "De: Convênio:" & lCodigoConvenio & " Conveniado:" & lCodigoConveniado & " Nome:" & ClienteConveniado.Nome)
                    Call GravaAuditoria(2, Me.Name, 10, "Para: Convênio:" & Val(cboConvenio.SelectedValue) & " Conveniado:" & txtCodigo.Text & " Nome:" & txtNome.Text)
                    Call AtualizaTabela()
                    ' The old key identifies the row, and the new values come from the object just
                    ' filled.
                    If ClienteConveniado.Alterar(lCodigoConvenio, lCodigoConveniado) Then
                        lCodigoConvenio = Val(cboConvenio.SelectedValue)
                        lCodigoConveniado = Val(txtCodigo.Text)
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                lOpcao = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Reaching mode 0 means validation passed and the save branch ran without an exception
            ' before its end. The record for the remembered key is then reloaded, which also
            ' disables the data fields again.
            If lOpcao = 0 Then
                If ClienteConveniado.LocalizarCodigo(lCodigoConvenio, lCodigoConveniado) Then
                    Call AtualizaTela()
                Else
                    Call LimpaTela()
                    MessageBox.Show("Não foi possível encontrar o registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                btnNovo.Focus()
            End If
        End Try
    End Sub
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        Call GravaAuditoria(1, Me.Name, 5, "")
        Dim cForm As New consulta_cliente_conveniado()
        cForm.ShowDialog()
        ' The search dialog reports a choice through the shared gString. When it is non-empty, its
        ' first and second parts are read as the convênio and conveniado codes. When it is empty,
        ' the screen is left unchanged.
        If Len(gString) > 0 Then
            lCodigoConvenio = RetiraGString(1)
            lCodigoConveniado = RetiraGString(2)
            If ClienteConveniado.LocalizarCodigo(lCodigoConvenio, lCodigoConveniado) Then
                Call AtualizaTela()
            End If
        End If
    End Sub
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click

        Call GravaAuditoria(1, Me.Name, 12, "")
        If ClienteConveniado.LocalizarPrimeiro Then
            Call AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click

        Call GravaAuditoria(1, Me.Name, 14, "")
        If ClienteConveniado.LocalizarProximo Then
            Call AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click

        Call GravaAuditoria(1, Me.Name, 15, "")
        If ClienteConveniado.LocalizarUltimo Then
            Call AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    Private Sub cboConvenio_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboConvenio.KeyPress
        Dim lChar As Short
        ' Enter moves focus on to the code field, and the key is swallowed so the combo does not
        ' act on it.
        lChar = Asc(e.KeyChar)
        If lChar = System.Windows.Forms.Keys.Return Then
            lChar = 0
            txtCodigo.Focus()
        End If
        If lChar = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cboConvenio_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConvenio.Leave
        ' Leaving the combo during an insert with a convênio chosen proposes a fresh code. Picking
        ' another convênio therefore overwrites the code with that convênio's next one.
        If lOpcao = 1 And cboConvenio.SelectedIndex <> -1 Then
            Call CriaNovoCodigo()
        End If
    End Sub
    Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
        ' The code is generated on entry only when empty, so a code typed by the user or already
        ' proposed is kept.
        If lOpcao = 1 And txtCodigo.Text = "" Then Call CriaNovoCodigo()
        txtCodigo.SelectAll()
    End Sub
    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim lChar As Short
        lChar = Asc(eventArgs.KeyChar)
        If lChar = System.Windows.Forms.Keys.Return Then
            lChar = 0
            txtNome.Focus()
        End If
        ' lChar is tested again after ValidaInteiro, so a zero at that point also blocks the key
        ' from reaching the text box.
        Call ValidaInteiro(lChar)
        If lChar = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        '-------------------------------------------------------------------------------------------
        '   Observações : Verifica a duplicidade do código do Cliente Conveniado
        '   Alteração   : 16/12/2004
        '-------------------------------------------------------------------------------------------
        If lOpcao = 1 And txtCodigo.Text <> "" Then
            ' The duplicate check is scoped to the selected convênio, so the same conveniado code
            ' may exist under another convênio. On a clash, focus returns to the code field.
            If ClienteConveniado.LocalizarCodigo(Val(cboConvenio.SelectedValue), txtCodigo.Text) Then
                MessageBox.Show("Já existe cliente conveniado cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            End If
        End If

    End Sub
    Private Sub txtNome_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()
    End Sub
    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim lChar As Short
        lChar = Asc(eventArgs.KeyChar)
        If lChar = System.Windows.Forms.Keys.Return Then
            lChar = 0
            btnOk.Focus()
        End If
        If lChar = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        '-------------------------------------------------------------------------------------------
        '   Observações : Verifica a duplicidade do nome do Cliente Conveniado
        '   Alteração   : 16/12/2004
        '-------------------------------------------------------------------------------------------
        If lOpcao = 1 And txtNome.Text <> "" Then
            ' A duplicate name within the convênio is only a warning. Answering Yes keeps the
            ' name, and No, the default, sends focus back to it.
            If ClienteConveniado.LocalizarNome(Val(cboConvenio.SelectedValue), txtNome.Text) Then
                If MessageBox.Show("Já existe cliente conveniado cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub cadastro_cliente_conveniado_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The key event goes to the shared TeclaFuncao together with the Ok and Sair buttons of
        ' this form.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
