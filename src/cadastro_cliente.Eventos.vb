' Client registration form logic that lists cities by state, checks the form's fields and runs the
' insert, edit, delete, cancel and browse buttons over the Cliente record and its Credito entry.
' The shared field lOpcao picks the mode: 1 inserts, 2 edits, 0 browses. btnOk reads it to choose
' between Cliente.Incluir and Cliente.Alterar, then resets it to 0. lCodigo holds the client code
' used to reload the record after save or cancel. Most KeyPress handlers turn Enter into a move to
' the next field in a fixed chain, and each button click first writes an audit entry through
' GravaAuditoria.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class cadastro_cliente
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills cboCidade with the cities of one state and can preselect a city by name. The city
    ''' query runs only when the state differs from lUltimoUfPreenchido, so repeated calls for the
    ''' same state keep the current list. If the city name is not found, the combo is cleared and
    ''' the free-text txt_cidade is shown instead.
    ''' </summary>
    Private Sub PreencheCboCidade(ByVal pUF As String, ByVal pCidadeSelecionada As String)

        Dim Sql As String

        ' An empty state means none was chosen: the state of the company gEmpresa is used, and
        ' "GO" if that company cannot be found.
        If pUF = "" Then
            If Empresa.LocalizarCodigo(gEmpresa) Then
                pUF = Empresa.Estado
            Else
                pUF = "GO"
            End If
        End If

        If lUltimoUfPreenchido <> pUF Then

            lUltimoUfPreenchido = pUF

            ' The combo value is the five characters of the IBGE code starting at position 3, and
            ' the display text is the city name. For example, a seven-character code ABCDEFG gives
            ' the value CDEFG.
            Sql = "SELECT SUBSTRING(Codigo, 3, 5) AS Codigo, Nome"
            Sql = Sql & " FROM CidadeIBGE"
            Sql = Sql & " WHERE UF = " & preparaTexto(pUF)

            Sql = Sql & " ORDER BY Nome"

            cboCidade.DataSource = Conectar.MontaDS(Sql).tables(0).DefaultView
            cboCidade.DisplayMember = "Nome"
            cboCidade.ValueMember = "Codigo"

        End If

        If pCidadeSelecionada <> "" And pUF <> "" Then

            If CidadeIBGE.LocalizarNome(pUF, pCidadeSelecionada) = True Then

                txt_cidade.Visible = False
                ' Mid takes up to six characters from position 3, so with a seven-character code
                ' only five remain, and ABCDEFG gives CDEFG, matching the value loaded by the
                ' query.
                cboCidade.SelectedValue = Mid(CidadeIBGE.Codigo, 3, 6)

            Else

                ' SelectedValue is set to -1 before and after Text is cleared, so no earlier city
                ' stays selected when the name is not found.
                cboCidade.SelectedValue = -1
                cboCidade.Text = ""
                cboCidade.SelectedValue = -1

                txt_cidade.Visible = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the four credit condition choices with item data 1 to 4, from best to worst. Existing
    ''' items are cleared first, so calling it again does not duplicate them.
    ''' </summary>
    Private Sub PreencheCboCondicao()

        cboCondicao.Items.Clear()
        cboCondicao.Items.Add(New VB6.ListBoxItem("Ótima", 1))
        cboCondicao.Items.Add(New VB6.ListBoxItem("Boa", 2))
        cboCondicao.Items.Add(New VB6.ListBoxItem("Ruim", 3))
        cboCondicao.Items.Add(New VB6.ListBoxItem("Péssima", 4))

    End Sub

    ''' <summary>
    ''' Loads the approved-credit choices, with item data 1 for yes and 2 for no, after clearing any
    ''' existing items.
    ''' </summary>
    Private Sub PreencheCboCreditoAprovado()

        cboAprovado.Items.Clear()
        cboAprovado.Items.Add(New VB6.ListBoxItem("Sim", 1))
        cboAprovado.Items.Add(New VB6.ListBoxItem("Não", 2))

    End Sub

    ''' <summary>
    ''' Checks the required fields in a fixed order and stops at the first one that fails. On
    ''' failure it shows a message, switches tadDados to the page that holds the field (0 for the
    ''' main data, 1 for credit, 2 for the phone length checks) and focuses that field. It returns 0
    ''' on failure and -1 when every check passes. With Option Strict Off, btnOk tests this Short
    ''' directly in an If, where -1 counts as True and 0 as False.
    ''' </summary>
    Public Function ValidaCampos() As Short

        ValidaCampos = 0

        ' Val returns 0 for empty or non-numeric text, so a blank code fails here together with
        ' zero and negative codes.
        If Val(txt_codigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do cliente.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_codigo.Focus()
            Exit Function
        End If

        If txt_razao_social.Text = "" Then
            MessageBox.Show("Informe a razão social do cliente.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_razao_social.Focus()
            Exit Function
        End If

        If txt_endereco.Text = "" Then
            MessageBox.Show("Informe o endereço.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_endereco.Focus()
            Exit Function
        End If

        If txt_bairro.Text = "" Then
            MessageBox.Show("Informe o bairro.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_bairro.Focus()
            Exit Function
        End If

        If cboUnidadeFederacao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um Estado.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            cboUnidadeFederacao.Focus()
            Exit Function
        End If

        If cboCidade.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma Cidade.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            cboCidade.Focus()
            Exit Function
        End If

        ' The CEP passes only if Val of the box's defaultText is at least 1, so an empty or
        ' all-zero entry is rejected.
        If Val(msk_cep.defaultText) < 1 Then
            MessageBox.Show("Informe o cep.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            msk_cep.Focus()
            Exit Function
        End If

        ' The phone is compared after fDesmascaraTelefone strips its mask. Taken together, this
        ' check and the next accept exactly 11 characters; for example, 12 fails here and 10 fails
        ' below.
        If fDesmascaraTelefone(Me.txt_telefone.Text).Length > 11 Then
            MessageBox.Show("O telefone informado está passando de 11 números.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.tadDados.SelectedIndex = 2
            Me.txt_telefone.Focus()
            Exit Function
        End If

        If fDesmascaraTelefone(Me.txt_telefone.Text).Length < 11 Then
            MessageBox.Show("O telefone informado está com menos de 11 números.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.tadDados.SelectedIndex = 2
            Me.txt_telefone.Focus()
            Exit Function
        End If

        If cbo_vencimento.SelectedIndex = -1 Then
            MessageBox.Show("Informe o vencimento.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            cbo_vencimento.Focus()
            Exit Function
        End If

        If cbo_convenio.SelectedIndex = -1 Then
            MessageBox.Show("Informe o convênio.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            cbo_convenio.Focus()
            Exit Function
        End If

        If cbo_empresa.SelectedIndex = -1 Then
            MessageBox.Show("Informe a empresa.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            cbo_empresa.Focus()
            Exit Function
        End If

        If Trim(txtLimiteCredito.Text) = "" Then
            MessageBox.Show("Informe o limite de crédito.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 1
            txtLimiteCredito.Focus()
            Exit Function
        End If

        If cboAprovado.SelectedIndex = -1 Then
            MessageBox.Show("Selecione se o crédito está aprovado ou não.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 1
            cboAprovado.Focus()
            Exit Function
        End If

        If cboCondicao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma condição do crédito.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 1
            cboCondicao.Focus()
            Exit Function
        End If

        If Trim(txtPrazo.Text) = "" Then
            MessageBox.Show("Informe o prazo de abastecimento.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 1
            txtPrazo.Focus()
            Exit Function
        End If

        If Trim(txtDiasAtrazo.Text) = "" Then
            MessageBox.Show("Informe a tolerância de dias de atrazo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 1
            txtDiasAtrazo.Focus()
            Exit Function
        End If

        ' This empty-phone check runs after the two length checks, so it is reached only when the
        ' unmasked phone has exactly 11 characters.
        If txt_telefone.Text = "" Then
            MessageBox.Show("Informe o telefone.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            tadDados.SelectedIndex = 0
            txt_telefone.Focus()
            Exit Function
        End If

        ' The state inscription is checked against the selected state's value. On failure the tab
        ' page is not changed, so the field gets focus only if its page is already showing.
        If Not ValidaIE.ChecaInscrE(cboUnidadeFederacao.SelectedValue, Me.txtInscricaoEstadual.Text.Trim) Then
            MessageBox.Show("Inscrição Estadual Inválida.", "Dados Inconsistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtInscricaoEstadual.Focus()
            Exit Function
        End If

        ValidaCampos = -1

    End Function

    ''' <summary>
    ''' Enters edit mode (lOpcao = 2). It unlocks the three data groups and shows OK and Cancel,
    ''' while the code box stays disabled so the key of the record being edited cannot change.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        GravaAuditoria(1, Name, 3)

        lOpcao = 2

        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        grpbDados.Enabled = True
        grpbCredito.Enabled = True
        grpbComplementar.Enabled = True

        txt_codigo.Enabled = False

        txt_razao_social.Focus()

    End Sub

    ''' <summary>
    ''' Moves Cliente to the previous record and refreshes the screen. At the first record it shows
    ''' a message and moves focus to the next-record button.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        GravaAuditoria(1, Name, 13)

        If Cliente.LocalizarAnterior Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Discards the edit or insert by clearing the screen, setting browse mode and reloading the
    ''' record stored in lCodigo. If that record cannot be found, only New and Exit stay enabled.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        GravaAuditoria(1, Name, 9)

        LimpaTela()

        lOpcao = 0

        If Cliente.LocalizarCodigo(lCodigo) Then

            AtualizaTela()

            AtivaBotoes()

            btnAlterar.Focus()

        Else

            DesativaBotoes()

            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Deletes the shown client after confirmation, unless invoices were issued for it under
    ''' gEmpresa. The client is deleted by the code in the text box, while its credit entry (first
    ''' argument 3) is deleted by lCodigo, so both must refer to the same client. A failed credit
    ''' deletion is only reported and does not undo the client deletion. After deleting, the screen
    ''' moves to the last client, or leaves only New and Exit enabled when none remain.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        Dim ex As Exception

        Try

            GravaAuditoria(1, Name, 4)

            If Val(txt_codigo.Text) > 0 Then

                'Não será permitido excluir o cliente que tem NfEmitida.
                If MovimentoNotaFiscalSaidaCabecalho.ExisteNfCliente(gEmpresa, CInt(txt_codigo.Text)) > 0 Then

                    ' ExisteNfCliente is called a second time here to put the invoice count into
                    ' the message.
                    MessageBox.Show("Este cliente tem " & MovimentoNotaFiscalSaidaCabecalho.ExisteNfCliente(gEmpresa, CInt(txt_codigo.Text)).ToString & " NFe(s) emitida(s)." & vbNewLine & _
                                    "Para evitar problemas FISCAIS, não será permitido a exclusão.", "Exclusão de Cliente Não Permitida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    ' Button2 is the default, so pressing Enter in this dialog answers No.
                    If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then

                        GravaAuditoria(1, Name, 10, "Cod:" & txt_codigo.Text & " Nome:" & txt_razao_social.Text)

                        If Cliente.Excluir(CInt(txt_codigo.Text)) Then

                            If Not Credito.Excluir(3, lCodigo) Then
                                MessageBox.Show("Não foi possível excluir o crédito!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If

                            LimpaTela()

                            If Cliente.LocalizarUltimo Then

                                AtualizaTela()

                            Else

                                DesativaBotoes()

                                btnNovo.Enabled = True
                                btnSair.Enabled = True
                                btnNovo.Focus()

                            End If

                        Else

                            MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End If

                    End If

                End If
            End If

        Catch ex

            ' ErrorToString with no argument returns the message of the current Err state, which
            ' the failing statement in the Try block has just set.
            MessageBox.Show(ErrorToString(), "Erro ao Excluir Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub btnExporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExporta.Click
        ExportaDadosBancoBrasil()
    End Sub

    ''' <summary>
    ''' Starts an insert: the screen is cleared before Inclui runs, and then the three data groups
    ''' are unlocked for input.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

        GravaAuditoria(1, Name, 2)

        LimpaTela()

        Inclui()

        grpbDados.Enabled = True
        grpbCredito.Enabled = True
        grpbComplementar.Enabled = True

        txt_razao_social.Focus()

    End Sub

    ''' <summary>
    ''' Saves the form when ValidaCampos passes, and leaves the form unchanged when it fails. The
    ''' mode in lOpcao picks insert or edit. lOpcao is then reset to 0 whether or not the save
    ''' worked, and the record in lCodigo is reloaded so the screen shows what was stored.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Try

            If ValidaCampos() Then

                AtivaBotoes()

                If lOpcao = 1 Then

                    ' AtualizaTabela runs before Cliente.Incluir, and the audit entry is written
                    ' from the text boxes in between.
                    AtualizaTabela()

                    GravaAuditoria(1, Name, 10, "Cod:" & txt_codigo.Text & " Nome:" & txt_razao_social.Text)

                    If Cliente.Incluir() Then

                        ' lCodigo takes the new code only when the insert works, so after a failed
                        ' insert the reload below returns to the record held before.
                        lCodigo = Val(txt_codigo.Text)

                        ' A failed credit insert is only reported, and the client row already
                        ' added stays in place.
                        If Not Credito.Incluir Then
                            MessageBox.Show("Não foi possível incluir o crédito!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                    Else

                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If

                ElseIf lOpcao = 2 Then

                    ' The "De" entry reads Cliente.RazaoSocial before AtualizaTabela is called,
                    ' while the "Para" entry reads the text box.
                    GravaAuditoria(1, Name, 10, "De: Cod:" & txt_codigo.Text & " Nome:" & Cliente.RazaoSocial)
                    GravaAuditoria(2, Name, 10, "Para: Cod:" & txt_codigo.Text & " Nome:" & txt_razao_social.Text)

                    AtualizaTabela()

                    ' Alterar uses the lCodigo loaded before the edit. lCodigo is then refreshed
                    ' from the code box, which stays disabled in edit mode.
                    If Cliente.Alterar(lCodigo) Then

                        If Not Credito.Alterar(3, lCodigo) Then
                            MessageBox.Show("Não foi possível alterar o crédito!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If

                        lCodigo = Val(txt_codigo.Text)

                    Else

                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If

                End If

                lOpcao = 0

                If Cliente.LocalizarCodigo(lCodigo) Then

                    AtualizaTela()

                Else

                    LimpaTela()

                    MessageBox.Show("Não foi possível localizar este registro!", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

                btnNovo.Focus()

            End If

        Catch ex As Exception

            MessageBox.Show(ErrorToString(), "Erro ao Gravar Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the client search dialog modally and loads the client it returns. The dialog passes
    ''' its result back through gString, and RetiraGString(1) provides the code, which CInt converts
    ''' to an Integer.
    ''' </summary>
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click

        Dim frmCliente As New consulta_cliente

        GravaAuditoria(1, Name, 5)

        frmCliente.ShowDialog()

        ' The search dialog returns its selection through gString, and an empty value means
        ' nothing was chosen. The code is read as an Integer.
        If Len(gString) > 0 Then

            lCodigo = CInt(RetiraGString(1))

            ' The result of LocalizarCodigo is not checked, so AtualizaTela runs even if no client
            ' has that code.
            Cliente.LocalizarCodigo(lCodigo)

            AtualizaTela()

        End If

    End Sub

    ''' <summary>
    ''' Jumps to the first client and moves focus to the next-record button. With no records it
    ''' shows an error message.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click

        GravaAuditoria(1, Name, 12)

        If Cliente.LocalizarPrimeiro Then

            AtualizaTela()

            btnProximo.Focus()

        Else

            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    ''' <summary>
    ''' Moves to the next client. At the end it shows a message and moves focus to the
    ''' previous-record button.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click

        GravaAuditoria(1, Name, 14)

        If Cliente.LocalizarProximo Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Jumps to the last client and moves focus to the previous-record button. With no records it
    ''' shows an error message.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click

        GravaAuditoria(1, Name, 15)

        If Cliente.LocalizarUltimo Then

            AtualizaTela()

            btnAnterior.Focus()

        Else

            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the condition combo. Setting KeyAscii to 0 and then Handled keeps the
    ''' Enter key from reaching the control, a pattern the KeyPress handlers below repeat.
    ''' </summary>
    Private Sub cboAprovado_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboAprovado.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboCondicao.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' Enter moves focus to the CEP field, continuing the address chain street, district, state,
    ''' city, CEP, CPF.
    ''' </summary>
    Private Sub cboCidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCidade.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_cep.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub cboCondicao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboCondicao.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtPrazo.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub


    ''' <summary>
    ''' Enter moves focus along the chain due date, agreement, company, e-mail.
    ''' </summary>
    Private Sub cbo_convenio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_convenio.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cbo_empresa.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub cbo_empresa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_empresa.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtEmail.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' Enter moves focus to the phone field.
    ''' </summary>
    Private Sub cboGrupoCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboGrupoCliente.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_telefone.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Enter moves focus to the city combo. The city list itself is refreshed by the Leave handler
    ''' below.
    ''' </summary>
    Private Sub cboUnidadeFederacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUnidadeFederacao.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboCidade.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Reloads the city list for the chosen state when focus leaves the state combo. With no state
    ''' selected, the empty string makes PreencheCboCidade use the company's state or its fallback.
    ''' No city name is passed, so only the list is refreshed and no city is selected.
    ''' </summary>
    Private Sub cboUnidadeFederacao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUnidadeFederacao.Leave

        If cboUnidadeFederacao.SelectedIndex <> -1 Then
            PreencheCboCidade(cboUnidadeFederacao.SelectedValue, "")
        Else
            PreencheCboCidade("", "")
        End If

    End Sub

    Private Sub cbo_vencimento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_vencimento.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cbo_convenio.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' For the masked ActiveX boxes, setting keyAscii to 0 in the event args discards the Enter
    ''' key. From the CEP, Enter moves on to the CPF.
    ''' </summary>
    Private Sub msk_cep_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cep.KeyPressEvent

        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            msk_cpf.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter in the CNPJ box moves focus to the print-duplicate checkbox.
    ''' </summary>
    Private Sub msk_cgc_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cgc.KeyPressEvent

        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            chk_imprime_duplicata.Focus()
        End If

    End Sub

    ''' <summary>
    ''' The check digits are verified only when the unmasked CNPJ has all 14 digits. If they fail,
    ''' focus returns to the box. Shorter or empty entries pass without a check.
    ''' </summary>
    Private Sub msk_cgc_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_cgc.Leave

        If Len(msk_cgc.defaultText) = 14 Then

            If Not CalculaDigitoCNPJ(msk_cgc.defaultText) Then
                msk_cgc.Focus()
                Exit Sub
            End If

        End If

    End Sub

    Private Sub msk_cpf_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_cpf.KeyPressEvent

        If eventArgs.keyAscii = 13 Then
            eventArgs.keyAscii = 0
            txt_identidade.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the CNPJ: the digits are checked only at 11 characters, and focus returns to
    ''' the box if they fail.
    ''' </summary>
    Private Sub msk_cpf_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_cpf.Leave

        If Len(msk_cpf.defaultText) = 11 Then

            If Not CalculaDigitoCPF(msk_cpf.defaultText) Then
                msk_cpf.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter in the state inscription box moves focus to the inactive checkbox.
    ''' </summary>
    Private Sub txtInscricaoEstadual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInscricaoEstadual.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            chk_inativo.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub
    Private Sub txt_bairro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_bairro.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboUnidadeFederacao.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' Strips the phone mask when the cell phone box gets focus, so only digits are edited there.
    ''' Leave puts the mask back.
    ''' </summary>
    Private Sub txtCelular_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCelular.Enter
        txtCelular.Text = fDesmascaraTelefone(txtCelular.Text)
    End Sub

    ''' <summary>
    ''' Enter in the cell phone box moves focus straight to the OK button. The key code then goes to
    ''' ValidaInteiro, and the Handled test reads KeyAscii after that call, so the key is discarded
    ''' if the call leaves it at 0.
    ''' </summary>
    Private Sub txtCelular_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCelular.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub txtCelular_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCelular.Leave
        txtCelular.Text = fMascaraTelefone(txtCelular.Text)
    End Sub

    ''' <summary>
    ''' Enter in the free-text city box moves focus back to the state combo.
    ''' </summary>
    Private Sub txt_cidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cidade.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboUnidadeFederacao.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' Enter moves focus to the company name. ValidaInteiro is applied to each typed key the same
    ''' way as in the cell phone box.
    ''' </summary>
    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_razao_social.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' Duplicate check that runs only in insert mode (lOpcao = 1) with a non-empty code. If a
    ''' client with that code exists, the user is warned and focus returns to the code box. In other
    ''' modes the code is not checked.
    ''' </summary>
    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave


        If lOpcao = 1 And txt_codigo.Text <> "" Then

            If Cliente.LocalizarCodigo(txt_codigo.Text) Then
                MessageBox.Show("Já existe cliente cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_codigo.Focus()
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enter moves focus to the district, the next field in the address chain.
    ''' </summary>
    Private Sub txt_endereco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_endereco.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_bairro.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

End Class
