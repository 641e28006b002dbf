' Maintains credit card records and their per-company cost rate for the current company
' (gEmpresa), using a form with a grid, a data frame and navigation buttons. A cCartaoCredito
' object holds the card shown on screen and a cTaxaAdmCartaoCredito object holds its rate.
' AtualizaTela copies both objects into the text boxes, and AtualizaTabela copies the text boxes
' back before a save. lOpcao sets the mode: 0 while browsing, 1 after Novo, 2 after Alterar, and
' back to 0 after OK or Cancelar. Most button handlers first log an audit entry, then set up the
' buttons with AtivaBotoes or DesativaBotoes, and the grid is rebuilt after each save or delete.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL
Friend Class cadastro_cartao
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 on Deactivate; Load skips its initial setup while this is nonzero and resets it to
    ''' 0.
    ''' </summary>
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Mode flag: 0 browsing, 1 inserting, 2 editing; the Leave handlers, the grid selection and
    ''' cmd_ok all branch on it.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Code of the card last put on screen; Cancelar and OK use it to reload that card.
    ''' </summary>
    Dim lCodigo As Short
    Dim lSQl As String
    ''' <summary>
    ''' Lives as long as the form; the Localizar calls move its current record, and AtualizaTela
    ''' reads from it.
    ''' </summary>
    Dim CartaoCredito As New cCartaoCredito
    Dim TaxaAdmCartaoCredito As New cTaxaAdmCartaoCredito

    Private Sub cadastro_cartao_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub

    Private Sub cadastro_cartao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        Call CentraForm(Me)
        Call AtualizaDataGrid()
        ' On a normal open, the form shows the last card, or enables only Novo and Sair when none
        ' exists.
        If lFlagCadastro = 0 Then
            Call DesativaBotoes()
            If CartaoCredito.LocalizarUltimo() Then
                Call AtualizaTela()
                Call AtivaBotoes()
            Else
                Me.cmd_novo.Enabled = True
                Me.cmd_sair.Enabled = True
            End If
            Me.cmd_novo.Focus()
        Else
            lFlagCadastro = 0
        End If
    End Sub

    Private Sub cadastro_cartao_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    ''' <summary>
    ''' Browse state: hides OK/Cancelar, shows the navigation frame and re-enables the code box that
    ''' Alterar locks.
    ''' </summary>
    Private Sub AtivaBotoes()
        Me.cmd_novo.Enabled = True
        Me.cmd_excluir.Enabled = True
        Me.cmd_alterar.Enabled = True
        Me.cmd_sair.Enabled = True
        Me.dgDados.Enabled = True
        Me.cmd_ok.Visible = False
        Me.cmd_cancelar.Visible = False
        Me.frm_move.Visible = True
        Me.txt_codigo.Enabled = True
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns and data; the style's MappingName must match the table name taken
    ''' from MontaDS so the column widths and headers apply.
    ''' </summary>
    Private Sub AtualizaDataGrid()
        Dim cl_cols As Short
        Dim ts As New DataGridTableStyle
        ts.MappingName = "Cartao_Credito"
        Dim tb As New DataGridTextBoxColumn
        tb.MappingName = "Codigo"
        tb.HeaderText = "Código"
        tb.Width = 50
        ts.GridColumnStyles.Add(tb)
        tb = New DataGridTextBoxColumn
        tb.MappingName = "Nome"
        tb.HeaderText = "Nome"
        tb.Width = 200
        ts.GridColumnStyles.Add(tb)
        tb = New DataGridTextBoxColumn
        tb.MappingName = "Taxa de Custo"
        tb.HeaderText = "Taxa de Custo"
        tb.Width = 80
        ts.GridColumnStyles.Add(tb)
        tb = New DataGridTextBoxColumn
        tb.MappingName = "Dias de Prazo"
        tb.HeaderText = "Dias de Prazo"
        tb.Width = 80
        ts.GridColumnStyles.Add(tb)
        ' The WHERE join keeps only cards that have a rate row for gEmpresa, ordered by name; this
        ' local lSQl hides the form field of the same name.
        Dim lSQl As String = "SELECT Cartao_Credito.Codigo, Cartao_Credito.Nome, TaxaAdmCartaoCredito.[Taxa de Custo], Cartao_Credito.[Dias de Prazo]"
        lSQl += "  FROM Cartao_Credito, TaxaAdmCartaoCredito"
        lSQl += " WHERE TaxaAdmCartaoCredito.Codigo = Cartao_Credito.Codigo"
        lSQl += "   AND TaxaAdmCartaoCredito.Empresa = " & gEmpresa
        lSQl += " ORDER BY Cartao_Credito.Nome"
        ' Styles are cleared first so that repeated refreshes leave the grid with a single style.
        Me.dgDados.TableStyles.Clear()
        Me.dgDados.TableStyles.Add(ts)
        Me.dgDados.DataSource = CartaoCredito.MontaDS(lSQl).Tables("Cartao_Credito").DefaultView
    End Sub

    Private Sub AtualizaTabela()

        ' The code comes from the screen only on insert; when editing, the object keeps the code
        ' of the record it located.
        If lOpcao = 1 Then
            CartaoCredito.Codigo = Val(txt_codigo.Text)
        End If
        CartaoCredito.Nome = Me.txt_nome.Text
        CartaoCredito.TaxaCusto = fValidaValor2(txt_taxa_custo.Text)
        CartaoCredito.DiasPrazo = Val(txt_dias_prazo.Text)
        ' The rate object copies code and rate from CartaoCredito, so the card fields must be set
        ' first.
        TaxaAdmCartaoCredito.Empresa = gEmpresa
        TaxaAdmCartaoCredito.Codigo = CartaoCredito.Codigo
        TaxaAdmCartaoCredito.TaxaCusto = CartaoCredito.TaxaCusto
    End Sub

    Private Sub AtualizaTela()

        lCodigo = CartaoCredito.Codigo
        ' "00" pads to two digits, e.g. 7 shows as "07", while 123 stays "123".
        Me.txt_codigo.Text = VB6.Format(CartaoCredito.Codigo, "00")
        Me.txt_nome.Text = CartaoCredito.Nome
        ' The rate is looked up for the current company; "0" is shown when that company has no
        ' rate row.
        If TaxaAdmCartaoCredito.LocalizarCodigo(gEmpresa, lCodigo) Then
            Me.txt_taxa_custo.Text = VB6.Format(TaxaAdmCartaoCredito.TaxaCusto, "##0.00")
        Else
            Me.txt_taxa_custo.Text = "0"
        End If
        Me.txt_dias_prazo.Text = VB6.Format(CartaoCredito.DiasPrazo, "#0")
        ' Disabling the frame makes the fields read-only while browsing; Novo and Alterar enable
        ' it again.
        Me.frm_dados.Enabled = False
    End Sub

    ''' <summary>
    ''' Locks every action; callers then enable only what the next mode needs. The code box is left
    ''' as it is.
    ''' </summary>
    Private Sub DesativaBotoes()
        Me.cmd_novo.Enabled = False
        Me.cmd_alterar.Enabled = False
        Me.cmd_excluir.Enabled = False
        Me.cmd_sair.Enabled = False
        Me.dgDados.Enabled = False
        Me.frm_move.Visible = False
        Me.cmd_ok.Visible = False
        Me.cmd_cancelar.Visible = False
    End Sub

    Private Sub Finaliza()
        ' Clears the global open-form flag when the form closes.
        gFormAberto = False
    End Sub

    ''' <summary>
    ''' Starts insert mode and proposes the next code.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        Call DesativaBotoes()
        Me.cmd_novo.Enabled = False
        Me.cmd_ok.Visible = True
        Me.cmd_cancelar.Visible = True
        Me.txt_codigo.Text = 0
        If CartaoCredito.LocalizarUltimo() Then
            Me.txt_codigo.Text = CartaoCredito.Codigo
        End If
        ' Proposed code is the last card's code plus one, e.g. last 12 gives "13", and with no
        ' cards 0 + 1 gives "01"; txt_codigo_Leave still checks it for duplicates.
        Me.txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "00")
    End Sub

    Private Sub LimpaTela()
        Me.txt_codigo.Text = ""
        Me.txt_nome.Text = ""
        Me.txt_taxa_custo.Text = ""
        Me.txt_dias_prazo.Text = ""
    End Sub

    ''' <summary>
    ''' Checks the fields in order, stops at the first failure with a message and focus on that box,
    ''' and returns True only when every check passes; zero or negative code, rate and days are
    ''' rejected.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = False
        If Val(Me.txt_codigo.Text) <= 0 Then
            Call MsgBox("Informe o código do grupo.", 64, "Atenção!")
            Me.txt_codigo.Focus()
        ElseIf Me.txt_nome.Text <= "" Then
            Call MsgBox("Informe o nome do grupo.", 64, "Atenção!")
            Me.txt_nome.Focus()
        ElseIf fValidaValor2(txt_taxa_custo.Text) <= 0 Then
            Call MsgBox("Informe o taxa de custo.", 64, "Atenção!")
            Me.txt_taxa_custo.Focus()
        ElseIf Val(txt_dias_prazo.Text) <= 0 Then
            Call MsgBox("Informe a quantidade de dias de prazo.", 64, "Atenção!")
            Me.txt_dias_prazo.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        Call GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        Call DesativaBotoes()
        Me.cmd_alterar.Visible = True
        Me.cmd_alterar.Enabled = False
        Me.cmd_ok.Visible = True
        Me.cmd_cancelar.Visible = True
        Me.frm_dados.Enabled = True
        ' The code is locked so that Alterar updates the same record; AtivaBotoes unlocks it
        ' again.
        Me.txt_codigo.Enabled = False
        Me.txt_nome.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        Call GravaAuditoria(1, Me.Name, 13, "")
        ' At the first card the screen stays unchanged and focus moves to Próximo.
        If CartaoCredito.LocalizarAnterior() Then
            Call AtualizaTela()
        Else
            Call MsgBox("Início de Arquivo.", 64, "Atenção!")
            Me.cmd_proximo.Focus()
        End If
    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        Call GravaAuditoria(1, Me.Name, 9, "")
        Call LimpaTela()
        lOpcao = 0
        ' Edits are discarded by reloading lCodigo; if it can't be found, only Novo and Sair
        ' remain enabled.
        If CartaoCredito.LocalizarCodigo(lCodigo) Then
            Call AtualizaTela()
            Call AtivaBotoes()
            Me.cmd_alterar.Focus()
        Else
            Call DesativaBotoes()
            Me.cmd_novo.Enabled = True
            Me.cmd_sair.Enabled = True
            Me.cmd_novo.Focus()
        End If
    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        Call GravaAuditoria(1, Me.Name, 4, "")
        If Val(txt_codigo.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Atenção!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If CartaoCredito.Excluir(CShort(Val(txt_codigo.Text))) Then
                    ' A failed rate deletion only warns; the card is already deleted and the flow
                    ' goes on.
                    If TaxaAdmCartaoCredito.Excluir(gEmpresa, CShort(Val(txt_codigo.Text))) Then
                    Else
                        MessageBox.Show("Não foi possível excluir o registro Taxa Adm!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Call LimpaTela()
                    ' After a delete the grid is refreshed and the screen moves to the last
                    ' record.
                    Call AtualizaDataGrid()
                    ' After the delete the last card is shown, or only Novo and Sair are enabled
                    ' when no card is left.
                    If CartaoCredito.LocalizarUltimo() Then
                        Call AtualizaTela()
                    Else
                        Call DesativaBotoes()
                        Me.cmd_novo.Enabled = True
                        Me.cmd_sair.Enabled = True
                        Me.cmd_novo.Focus()
                    End If
                Else
                    Call MsgBox("Não foi possivel excluir este registro!", 64, "Erro de Verificação!")
                End If
            End If
        End If
    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
        Call GravaAuditoria(1, Me.Name, 2, "")
        Call LimpaTela()
        Call Inclui()
        ' The data frame is enabled here because AtualizaTela disables it while browsing.
        Me.frm_dados.Enabled = True
        Me.txt_nome.Focus()
    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' Any runtime error ends the handler with a message and returns lOpcao to browsing.
        On Error GoTo Erro_Processamento
        If ValidaCampos() Then
            ' Buttons return to browse state before saving, so they are back even when a save
            ' fails with a message.
            Call AtivaBotoes()
            If lOpcao = 1 Then
                Call AtualizaTabela()
                If CartaoCredito.Incluir() Then
                    ' lCodigo takes the new code only after the card insert succeeds; otherwise
                    ' the earlier card is redisplayed below.
                    lCodigo = Val(txt_codigo.Text)
                    If TaxaAdmCartaoCredito.Incluir() Then
                    Else
                        Call MsgBox("Não foi possível incluir o registro Taxa Adm!", 64, "Erro de Verificação!")
                    End If
                Else
                    Call MsgBox("Não foi possível incluir este registro!", 64, "Erro de Verificação!")
                End If
            Else
                If lOpcao = 2 Then
                    Call AtualizaTabela()
                    ' Both updates use the code box, which stays locked in edit mode, together
                    ' with gEmpresa for the rate.
                    If CartaoCredito.Alterar(CShort(Val(txt_codigo.Text))) Then
                        If TaxaAdmCartaoCredito.Alterar(gEmpresa, CShort(Val(txt_codigo.Text))) Then
                        Else
                            Call MsgBox("Não foi possível alterar o registro Taxa Adm!", 64, "Erro de Verificação!")
                        End If
                    Else
                        Call MsgBox("Não foi possível alterar este registro!", 64, "Erro de Verificação!")
                    End If
                End If
            End If
            ' The screen and grid are refreshed only when lCodigo is found again.
            If CartaoCredito.LocalizarCodigo(lCodigo) Then
                Call AtualizaTela()
                Call AtualizaDataGrid()
            End If
            lOpcao = 0
            Me.cmd_novo.Focus()
        End If

        Exit Sub
Erro_Processamento:
        ' The handler returns to browse mode; the buttons stay as they were when the error was
        ' raised.
        lOpcao = 0
        Call MsgBox("Não foi possível gravar este registro!" & Chr(10) & Chr(10) & Err.Description, 64, "Erro de Verificação!")
    End Sub

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        Call GravaAuditoria(1, Me.Name, 12, "")
        ' With no cards nothing happens and no message is shown.
        If CartaoCredito.LocalizarPrimeiro() Then
            Call AtualizaTela()
            Me.cmd_proximo.Focus()
        End If
    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        Call GravaAuditoria(1, Me.Name, 14, "")
        ' At the last card a message is shown and focus moves to Anterior.
        If CartaoCredito.LocalizarProximo() Then
            Call AtualizaTela()
        Else
            Call MsgBox("Fim de Arquivo.", 64, "Atenção!")
            Me.cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        Call GravaAuditoria(1, Me.Name, 15, "")
        If CartaoCredito.LocalizarUltimo() Then
            Call AtualizaTela()
            Me.cmd_anterior.Focus()
        End If
    End Sub

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves on to the name and is swallowed; ValidaInteiro is given the key, and any key
        ' that ends up as 0 is discarded through Handled.
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txt_nome.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        ' Duplicate code check runs only in insert mode; on a match, focus goes back to the code
        ' box.
        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If CartaoCredito.LocalizarCodigo(Val(txt_codigo.Text)) Then
                Call MsgBox("Já existe cartão cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", 64, "Duplicidade de Registro!")
                Me.txt_codigo.Focus()
            Else
            End If
        Else
        End If
    End Sub

    Private Sub txt_dias_prazo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_dias_prazo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter jumps to OK; other keys pass through unchanged.
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_dias_prazo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_dias_prazo.Leave
        ' Reformats the days as a whole number when the box loses focus, e.g. "30" stays "30".
        Me.txt_dias_prazo.Text = VB6.Format(Me.txt_dias_prazo.Text, "#0")
    End Sub

    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter moves on to the rate box.
            Me.txt_taxa_custo.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave
        If lOpcao = 1 And txt_nome.Text <> "" Then
            If CartaoCredito.LocalizarNome(Me.txt_nome.Text) Then
                ' Style 292 is Yes/No with a question icon and the second button as default; No
                ' returns focus to the name, Yes accepts the duplicate.
                If MsgBox("Existe outro cartão cadastrado com o mesmo nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", 292, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    Me.txt_nome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txt_taxa_custo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_taxa_custo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter moves on to the days box.
            Me.txt_dias_prazo.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_taxa_custo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_taxa_custo.Leave
        ' Reformats to two decimals, e.g. "2.5" becomes "2.50" where the decimal separator is a
        ' point.
        Me.txt_taxa_custo.Text = VB6.Format(Me.txt_taxa_custo.Text, "##0.00")
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' Grid selection loads a card only while browsing; column 0 is Codigo in the grid's query.
        If lOpcao = 0 Then
            lCodigo = CShort(Val(Me.dgDados.Item(dgDados.CurrentRowIndex, 0)))
            If CartaoCredito.LocalizarCodigo(lCodigo) Then
                Call AtualizaTela()
            End If
        End If
    End Sub

    Private Sub cadastro_cartao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes the key event to TeclaFuncao together with the OK and Sair buttons.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
