' Event handlers for a daily-movement form with three tabs (pump readings, internal stock transfer
' and cash supply) run its toolbar, field-to-field keyboard flow and grid arithmetic. The caption
' of the selected tab is kept in lTipoMovimento and compared with the lNomeGuia* names to pick
' which tab's routine each button calls. lOpcao holds the edit state: btnNovo sets it to 1,
' btnAlterar to 2, and cancelling or a confirmed OK returns it to 0. Tab changes and the
' entry-stock Leave handler read lOpcao, so it must be set before the include routines run. Most
' KeyPress handlers turn Enter into a focus jump to the next control and pass other keys through
' ValidaInteiro or ValidaValor, discarding any key left at 0.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class MovimentoDiario
	Inherits System.Windows.Forms.Form

    '----------------------SUPRIMENTO DE CAIXA
    Private Function SuprimentoCaixaValidaCampos2() As Boolean
        Dim i As Short
        Dim lTotalLinhas As Integer
        Dim lLinhaValida As Boolean
        Dim lLinhaJaPreenchida As Boolean

        ' The row count comes from the binding manager for the grid's DataSource/DataMember pair,
        ' not from the grid control, so it follows the bound list.
        lTotalLinhas = CType(dtgSuprimentoCaixa.BindingContext(dtgSuprimentoCaixa.DataSource, dtgSuprimentoCaixa.DataMember), BindingManagerBase).Count


        lLinhaValida = False
        lLinhaJaPreenchida = False

        If lTotalLinhas > 0 Then
            ' Each row is made current in turn, so the grid's selection moves as a side effect.
            ' The first failing row stops the loop after focusing the offending cell and showing a
            ' message.
            For i = 0 To lTotalLinhas - 1
                dtgSuprimentoCaixa.CurrentRowIndex = i
                lLinhaValida = False

                If IsDBNull(dtgSuprimentoCaixa.Item(dtgSuprimentoCaixa.CurrentRowIndex, 0)) Then
                    dtgSuprimentoCaixa.CurrentCell = New DataGridCell(i, 0)
                    MessageBox.Show("Selecione uma composição para suprimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lLinhaJaPreenchida = False
                    Exit For
                End If

                ' Column 1 must give a positive value through fValidaValor. For example, if row 0
                ' is complete and row 1 has quantity 0, row 1 clears both flags, so the result is
                ' False even though row 0 passed.
                If fValidaValor(dtgSuprimentoCaixa.Item(dtgSuprimentoCaixa.CurrentRowIndex, 1)) <= 0 Then
                    dtgSuprimentoCaixa.CurrentCell = New DataGridCell(i, 1)
                    MessageBox.Show("Informe a quantidade de transferência.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lLinhaJaPreenchida = False
                    Exit For
                End If

                lLinhaJaPreenchida = True
                lLinhaValida = True

            Next

        End If

        If lLinhaJaPreenchida Then
            lLinhaValida = True
        End If

        ' True only when every row passed both checks. With zero rows neither flag is ever set, so
        ' an empty grid returns False.
        SuprimentoCaixaValidaCampos2 = lLinhaValida
    End Function

    Private Sub PreencheCboSuprimentoCaixaPeriodo()

        ' The list is cleared first, so calling this again does not duplicate the entries.
        cboSuprimentoCaixaPeriodo.Items.Clear()

        ' Periods 1 to 4 are added, each as a VB6.ListBoxItem whose text and item data are the
        ' same number.
        cboSuprimentoCaixaPeriodo.Items.Add(New VB6.ListBoxItem(1, 1))
        cboSuprimentoCaixaPeriodo.Items.Add(New VB6.ListBoxItem(2, 2))
        cboSuprimentoCaixaPeriodo.Items.Add(New VB6.ListBoxItem(3, 3))
        cboSuprimentoCaixaPeriodo.Items.Add(New VB6.ListBoxItem(4, 4))


    End Sub

    Private Sub TabControl_SelectedIndexChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged

        ' The tab caption is stored on every change. The tab is re-initialised through IniciarGuia
        ' only while lOpcao is 0, so switching tabs during an insert or edit keeps the entered
        ' state.
        lTipoMovimento = TabControl.SelectedTab.Text

        If lOpcao = 0 Then
            IniciarGuia()
        End If

    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Dim lResultado As Boolean

        ' Leaving edit mode first, then reloading the record whose key fields were remembered for
        ' the active tab, discards whatever was typed.
        lOpcao = 0

        If lTipoMovimento = lNomeGuiaBomba Then
            lResultado = MovBomba.LocalizarDataPeriodo(gEmpresa, lBombaData, lBombaPeriodo, lBombaNumeroSubCaixa)
        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            lResultado = TransferenciaInternaEstoque.LocalizarCodigo(gEmpresa, lTransferenciaData, lTransferenciaPeriodo, lTransferenciaIlha, lTransferenciaSubEstoqueEntrada, lTransferenciaCodigoProduto, lTransferenciaCodigoFuncionario)
        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
            lResultado = SuprimentoCaixa.LocalizarCodigo(gEmpresa, lSuprimentoCaixaData, lSuprimentoCaixaPeriodo, lSuprimentoCaixaIlha, lSuprimentoCaixaCodigo)

        End If

        ' If the tab matched none of the three names, lResultado stays False and this falls to the
        ' branch where only Novo and Sair stay enabled.
        If lResultado Then
            AtualTela()
            AtivaBotoes()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If

    End Sub


    Private Sub TabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Stores the same caption as the handler above, read through the page at SelectedIndex. It
        ' has no Handles clause, so it runs only if attached elsewhere.
        lTipoMovimento = TabControl.TabPages.Item(TabControl.SelectedIndex).Text
    End Sub

    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click

        ' Record navigation is delegated to the Localizar* routines, which act on whichever tab
        ' lTipoMovimento names.
        LocalizarAnterior()

    End Sub

    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        ' Mode 2 marks an edit. The toolbar is disabled except for Ok and Cancelar. Alterar stays
        ' visible but greyed so the user can see which operation is in progress.
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        If lTipoMovimento = lNomeGuiaBomba Then


        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            ' Only the transfer and cash-supply group boxes are unlocked here, each with focus on
            ' its date field.
            grbTransferenciaEstoque.Enabled = True
            txtTransferenciaData.Focus()
        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
            grbSuprimentoCaixa.Enabled = True
            txtSuprimentoCaixaData.Focus()

        End If

    End Sub

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click

        ' lOpcao must be 1 before the include routine runs, because
        ' cboTransferenciaSubEstoqueEntrada_Leave only prepares a transfer in mode 1.
        lOpcao = 1
        If lTipoMovimento = lNomeGuiaBomba Then
            BombaInclui()
        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            TransferenciaInclui()
        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then


            SuprimentoCaixaInclui()
        End If

    End Sub

    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click

        LocalizarProximo()

    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click

        LocalizarPrimeiro()

    End Sub

    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click

        LocalizarUltimo()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' Both checks must pass before the table is written through AtualTabe and the mode returns
        ' to 0. Otherwise the form stays in its current mode so the user can correct the fields.
        If ValidaCampos() Then
            If VerificaLiberacaoDigitacao2() Then
                AtivaBotoes()
                AtualTabe()
                lOpcao = 0

            End If
        End If

    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click

        ' Deletion is dispatched by tab. The pump branch has no action.
        If lTipoMovimento = lNomeGuiaBomba Then
        ElseIf lTipoMovimento = lNomeGuiaTransferencia Then
            TransferenciaExcluir()

        ElseIf lTipoMovimento = lNomeGuiaSuprimentoCaixa Then
            SuprimentoCaixaExcluir()
        End If

    End Sub

    Private Sub txtBombaData_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBombaData.Enter
        ' The mask is removed while the field has focus and restored on Leave, so Enter/Leave must
        ' stay paired. The first four characters are selected for overtyping.
        txtBombaData.Text = fDesmascaraData(txtBombaData.Text)

        txtBombaData.SelectionStart = 0
        txtBombaData.SelectionLength = 4

    End Sub

    Private Sub txtBombaData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBombaData.KeyPress
        ' Shared key pattern: Enter (13) is set to 0 before filtering so it moves focus instead of
        ' reaching the text box. Any key that is 0 after ValidaInteiro is cancelled through
        ' e.Handled.
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            chkBombaSubCaixa.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtBombaDataLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBombaData.Leave
        txtBombaData.Text = fMascaraData(txtBombaData.Text)
    End Sub

    Private Sub txtBombaNumeroSubCaixa_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBombaNumeroSubCaixa.Enter
        txtBombaNumeroSubCaixa.SelectAll()
    End Sub


    Private Sub txtBombaNumeroSubCaixa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBombaNumeroSubCaixa.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            cboBombaPeriodo.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If


    End Sub


    Private Sub chkBombaSubCaixa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkBombaSubCaixa.KeyPress
        ' Enter here goes straight to the period combo and skips txtBombaNumeroSubCaixa, whose
        ' value is filled in by this checkbox's Leave handler.
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            cboBombaPeriodo.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub chkBombaSubCaixa_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBombaSubCaixa.Leave

        ' Whenever focus leaves the checkbox, the sub-box number is overwritten with "001" when
        ' checked or "999" when not, replacing anything typed earlier.
        If chkBombaSubCaixa.Checked Then
            txtBombaNumeroSubCaixa.Text = "001"
        Else
            txtBombaNumeroSubCaixa.Text = "999"
        End If


    End Sub


    Private Sub cboBombaPeriodo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBombaPeriodo.Enter
        cboBombaPeriodo.SelectAll()
    End Sub

    Private Sub cboBombaPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBombaPeriodo.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            ' Enter on the pump period moves focus into the dtgBomba grid.
            dtgBomba.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If

    End Sub


    '****************grid

    Private Sub dtgBomba_Preco_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Same filter as the other grid handlers, but with ValidaValor instead of ValidaInteiro.
        ' It has no Handles clause.
        Dim keyAscii As Short = Asc(e.KeyChar)


        If keyAscii = 13 Then
            keyAscii = 0
            dtgBomba.Focus()
        End If

        Call ValidaValor(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub


    Private Sub dtgBomba_Abertura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtgBomba.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        Dim linha As Short

        If keyAscii = 13 Then
            keyAscii = 0

            ' The row is read before any arithmetic, because the end of this block may move
            ' CurrentRowIndex to the next row.
            linha = dtgBomba.CurrentCell.RowNumber

            ' On Enter in column 2, column 6 is recomputed as column 5 times column 2, or set to
            ' "0,00" when column 5 is zero.
            If dtgBomba.CurrentCell.ColumnNumber = 2 Then
                'caso encerrante ainda não tenha sido faturado, pega o valor de preço.
                If dtgBomba(linha, 5) = 0 Then
                    dtgBomba(linha, 6) = "0,00"
                Else
                    dtgBomba(linha, 6) = dtgBomba(linha, 5) * dtgBomba(linha, 2)
                End If
            End If

            If dtgBomba.CurrentCell.ColumnNumber = 4 Then

                ' On Enter in column 4, column 5 becomes column 4 minus column 3 and column 6
                ' becomes that difference times column 2. For example 1250 - 1000 = 250, and 250 ×
                ' 5,00 = 1250,00. With Option Strict Off these cell values are combined by late
                ' binding.
                dtgBomba(linha, 5) = dtgBomba(linha, 4) - dtgBomba(linha, 3)
                dtgBomba(linha, 6) = dtgBomba(linha, 5) * dtgBomba(linha, 2)

            End If


            ' A row whose column 0 holds 12 sends focus to Ok instead of advancing to the next
            ' row.
            If dtgBomba(linha, 0) = 12 Then
                btnOk.Focus()
                Exit Sub
            Else
                dtgBomba.CurrentRowIndex = dtgBomba.CurrentRowIndex + 1
            End If
        End If

        ' Focus is returned to the grid on every key, not only after Enter.
        dtgBomba.Focus()

        ' Enter was already set to 0 above, so after filtering it is always marked handled and
        ' never typed into the cell.
        Call ValidaValor(keyAscii)

        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub dtgBomba_Encerrante_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Same Enter-to-grid and ValidaValor filtering as the other grid handlers. It has no
        ' Handles clause.
        Dim keyAscii As Short = Asc(e.KeyChar)


        If keyAscii = 13 Then
            keyAscii = 0
            dtgBomba.Focus()
        End If

        Call ValidaValor(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub


    Private Sub dtgBomba_Encerrante_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim currentCell As DataGridCell


        ' WParam carries the raw virtual-key code, so Enter also matches when a modifier is held.
        If msg.WParam.ToInt32() = System.Windows.Forms.Keys.Enter Then
            If dtgBomba.ContainsFocus Then
                currentCell = dtgBomba.CurrentCell
                ' Only for Enter in column 4 of dtgBomba is the key passed to the base processing
                ' as NumPad8. Every other key, and Enter elsewhere, goes through unchanged.
                If currentCell.ColumnNumber = 4 Then
                    Return MyBase.ProcessCmdKey(msg, Keys.NumPad8)
                End If

            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    '================ TRANSFERÊNCIA INTERNA DE ESTOQUE

    Private Sub txtTransferenciaData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransferenciaData.Enter
        ' Same unmask-on-enter and select-four-characters step as the pump date.
        txtTransferenciaData.Text = fDesmascaraData(txtTransferenciaData.Text)

        txtTransferenciaData.SelectionStart = 0
        txtTransferenciaData.SelectionLength = 4

    End Sub

    Private Sub txtTransferenciaData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferenciaData.KeyPress

        Dim keyAscii As Short = Asc(e.KeyChar)


        If keyAscii = 13 Then
            keyAscii = 0
            ' Transfer fields chain on Enter: date, period, island, employee code, employee combo,
            ' exit stock, entry stock, transferred checkbox, then the grid.
            cboTransferenciaPeriodo.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub


    Private Sub txtTransferenciaDataLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransferenciaData.Leave
        txtTransferenciaData.Text = fMascaraData(txtTransferenciaData.Text)

    End Sub


    Private Sub cboTransferenciaPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTransferenciaPeriodo.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            txtTransferenciaNumeroIlha.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub


    Private Sub txtTransferenciaNumeroIlha_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransferenciaNumeroIlha.Enter
        txtTransferenciaNumeroIlha.SelectAll()

    End Sub


    Private Sub txtTransferenciaNumeroIlha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferenciaNumeroIlha.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            txtTransferenciaCodigoFuncionario.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If


    End Sub


    Private Sub txtTransferenciaCodigoFuncionario_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTransferenciaCodigoFuncionario.Enter
        txtTransferenciaCodigoFuncionario.SelectAll()
    End Sub


    Private Sub txtTransferenciaCodigoFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransferenciaCodigoFuncionario.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            cboTransferenciaFuncionario.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If

    End Sub


    Private Sub cboTransferenciaFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTransferenciaFuncionario.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            ' From the employee combo onward no ValidaInteiro filter is applied, so every key
            ' except Enter reaches the combo.
            cboTransferenciaSubEstoqueSaida.Focus()
        End If

        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If

    End Sub


    Private Sub cboTransferenciaSubEstoqueSaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTransferenciaSubEstoqueSaida.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            cboTransferenciaSubEstoqueEntrada.Focus()
        End If

        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If

    End Sub


    Private Sub cboTransferenciaSubEstoqueEntrada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTransferenciaSubEstoqueEntrada.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        If keyAscii = 13 Then
            keyAscii = 0
            chkTransferenciaTransferido.Focus()
        End If

        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If

    End Sub


    Private Sub cboTransferenciaSubEstoqueEntrada_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTransferenciaSubEstoqueEntrada.Leave


        ' Acts only while inserting (lOpcao = 1). With exit stock value 1 and entry value 2 it
        ' calls TransferenciaPreparaTransferencia(2). With entry value 3 it only shows a message.
        ' Val turns each SelectedValue into a number before comparing.
        If lOpcao = 1 Then
            If Val(cboTransferenciaSubEstoqueSaida.SelectedValue) = 1 Then
                If Val(cboTransferenciaSubEstoqueEntrada.SelectedValue) = 2 Then
                    TransferenciaPreparaTransferencia(2)
                ElseIf Val(cboTransferenciaSubEstoqueEntrada.SelectedValue) = 3 Then
                    MessageBox.Show("deposito para troca de oleo")
                End If
            End If
        End If

    End Sub


    Private Sub chkTransferenciaTransferido_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkTransferenciaTransferido.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            dtgTransferencia.Focus()
        End If

        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Protected Sub dtgTransferencia_CurCellChange(ByVal sender As Object, ByVal e As System.EventArgs)


        With dtgTransferencia.CurrentCell
            If .ColumnNumber = 1 Then

                ' When the cell moves into column 1, the product code in column 0 is looked up.
                ' Val then CInt takes the leading number, so "12abc" searches code 12.
                If Not IsDBNull(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 0)) Then
                    If Produto.LocalizarCodigo(CInt(Val(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 0)))) Then
                        dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 1) = Produto.Nome


                        ' Setting CurrentCell moves the cursor to column 2. When this routine is
                        ' attached to the grid's cell-change event, that move runs it again in the
                        ' column-2 branch with the name just written.
                        dtgTransferencia.CurrentCell = New DataGridCell(dtgTransferencia.CurrentRowIndex, 2)


                    Else
                        MessageBox.Show("Produto não Cadastrado!", "Produto Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            Else

                With dtgTransferencia.CurrentCell
                    If .ColumnNumber = 2 Then

                        ' When the cell moves into column 2, the name in column 1 is looked up and
                        ' the matching code is written back into column 0. A null name skips the
                        ' lookup, and an unknown name leaves column 0 unchanged.
                        If Not IsDBNull(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 1)) Then
                            If Produto.LocalizarNome(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 1)) Then
                                dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 0) = Produto.Codigo

                            Else

                                MessageBox.Show("Produto não Cadastrado!", "Produto Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            End If
                        End If
                    End If
                End With
            End If


        End With


    End Sub

    '==========================  SUPRIMENTO CAIXA


    Private Sub txtSuprimentoCaixaData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuprimentoCaixaData.Enter
        ' Same unmask-on-enter and four-character selection as the other date fields.
        txtSuprimentoCaixaData.Text = fDesmascaraData(txtSuprimentoCaixaData.Text)

        txtSuprimentoCaixaData.SelectionStart = 0
        txtSuprimentoCaixaData.SelectionLength = 4
    End Sub

    Private Sub txtSuprimentoCaixaData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSuprimentoCaixaData.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)


        If keyAscii = 13 Then
            keyAscii = 0
            ' Cash-supply fields chain on Enter: date, period, island, then the dtgSuprimentoCaixa
            ' grid that SuprimentoCaixaValidaCampos2 checks.
            cboSuprimentoCaixaPeriodo.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtSuprimentoCaixaData_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuprimentoCaixaData.Leave
        txtSuprimentoCaixaData.Text = fMascaraData(txtSuprimentoCaixaData.Text)
    End Sub


    Private Sub cboSuprimentoCaixaPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSuprimentoCaixaPeriodo.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            txtSuprimentoCaixaNumeroIlha.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If


    End Sub


    Private Sub txtSuprimentoCaixaNumeroIlha_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSuprimentoCaixaNumeroIlha.Enter
        txtSuprimentoCaixaNumeroIlha.SelectAll()
    End Sub

    Private Sub txtSuprimentoCaixaNumeroIlha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSuprimentoCaixaNumeroIlha.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)

        If keyAscii = 13 Then
            keyAscii = 0
            ' Enter on the island number hands focus to the supply grid, where each row needs a
            ' composition in column 0 and a positive quantity in column 1.
            dtgSuprimentoCaixa.Focus()
        End If

        Call ValidaInteiro(keyAscii)
        'keyascii = 0 - encerra evento
        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Protected Sub dtgSuprimentoCaixa_CurCellChange(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class
