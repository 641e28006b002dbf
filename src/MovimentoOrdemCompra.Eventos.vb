' Drives the purchase-order form: button handlers move the screen between browsing, inserting and
' editing, field handlers steer keyboard entry and resolve supplier and product codes against
' names, and a PrintPage handler draws the paper form. Records go through the object i: navigation
' and lookups load it and AtualTela copies it to the controls, while saves call AtualTabe first
' and then Incluir or Alterar. The mode lives in lOpcao (2 for editing, 1 for the insert branch, 0
' after Ok or Cancel). The current key lives in lNumero, which Ok, Cancel and the search reuse to
' reload the record shown. Enter in each field moves focus along a fixed chain from the order
' number down to the unit value.
Imports System.Drawing.Printing

Partial Public Class MovimentoOrdemCompra
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page in three passes: the frame and rules, then every fixed caption, then
    ''' ImprimeDados fills in the values, so the data lands on top of an already complete form.
    ''' HasMorePages is never set, so the document is a single page.
    ''' </summary>
    Private Sub mDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles mDoc.PrintPage
        ' Kept in lE before the first ImprimeTexto call, which is given no Graphics of its own.
        lE = e
        Dim espaco As Single
        Dim xPos As Single = e.MarginBounds.Left
        espaco = FontTitulo.GetHeight(e.Graphics)
        Dim yLinha As Single

        With e.Graphics
            ' Once this unit is set, every offset below and the 0.3 pen width are read in
            ' millimetres.
            .PageUnit = GraphicsUnit.Millimeter
            lPenaDesenho.Width = 0.3
            yLinha = lMargemS + 3
            xPos = lMargemE + 3

            ' The title sits in the band between the top border and the rule at +9. Each
            ' ImprimeTexto call gets a left and right bound plus the y of the rule that closes its
            ' row. "C" is used for the full-width titles and signature captions, and "E" for field
            ' captions.
            ImprimeTexto("ORDEM DE COMPRA", FontTitulo, lMargemE, lMargemE + lLargura, lMargemS + 9, "C")

            ' Horizontal rules sit at fixed millimetre offsets from the top margin. The order
            ' section runs down to +104 and the payment-release section from +114, each with its
            ' own signature row. Changing a row height means shifting every later rule, caption y
            ' and divider that uses the same offsets.
            .DrawRectangle(lPenaDesenho, lMargemE, lMargemS, lLargura, lAltura)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 9, lMargemE + lLargura, lMargemS + 9)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 15, lMargemE + lLargura, lMargemS + 15)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 21, lMargemE + lLargura, lMargemS + 21)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 27, lMargemE + lLargura, lMargemS + 27)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 34, lMargemE + lLargura, lMargemS + 34)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 40, lMargemE + lLargura, lMargemS + 40)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 46, lMargemE + lLargura, lMargemS + 46)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 52, lMargemE + lLargura, lMargemS + 52)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 58, lMargemE + lLargura, lMargemS + 58)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 64, lMargemE + lLargura, lMargemS + 64)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 69, lMargemE + lLargura, lMargemS + 69)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 74, lMargemE + lLargura, lMargemS + 74)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 79, lMargemE + lLargura, lMargemS + 79)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 84, lMargemE + lLargura, lMargemS + 84)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 104, lMargemE + lLargura, lMargemS + 104)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 114, lMargemE + lLargura, lMargemS + 114)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 122, lMargemE + lLargura, lMargemS + 122)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 130, lMargemE + lLargura, lMargemS + 130)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 138, lMargemE + lLargura, lMargemS + 138)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 146, lMargemE + lLargura, lMargemS + 146)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 151, lMargemE + lLargura, lMargemS + 151)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 156, lMargemE + lLargura, lMargemS + 156)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 161, lMargemE + lLargura, lMargemS + 161)
            .DrawLine(lPenaDesenho, lMargemE, lMargemS + 166, lMargemE + lLargura, lMargemS + 166)

            .DrawLine(lPenaDesenho, lMargemE, lMargemS + lAltura, lMargemE + lLargura, lMargemS + lAltura)
            ' Signature lines at +99 belong to the order section, and their captions use +104, the
            ' next rule, as their row base.
            .DrawLine(lPenaDesenho, lMargemE + 10, lMargemS + 99, lMargemE + 50, lMargemS + 99)
            ImprimeTexto("Autorização - 1", FontNormal, lMargemE + 10, lMargemE + 50, lMargemS + 104, "C")

            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + 99, lMargemE + 143, lMargemS + 99)
            ImprimeTexto("Autorização - 2", FontNormal, lMargemE + 103, lMargemE + 143, lMargemS + 104, "C")

            ' A second pair of signature lines at +181 serves the payment-release section. Their
            ' captions are passed lMargemS + lAltura, the bottom border.
            .DrawLine(lPenaDesenho, lMargemE + 10, lMargemS + 181, lMargemE + 50, lMargemS + 181)
            ImprimeTexto("Autorização - 1", FontNormal, lMargemE + 10, lMargemE + 50, lMargemS + lAltura, "C")
            .DrawLine(lPenaDesenho, lMargemE + 103, lMargemS + 181, lMargemE + 143, lMargemS + 181)
            ImprimeTexto("Autorização - 2", FontNormal, lMargemE + 103, lMargemE + 143, lMargemS + lAltura, "C")

            ' The divider at +35 splits captions from values between +9 and +64, matching the
            ' right bound +35 given to most captions below. The shorter dividers cut single rows
            ' where a second field shares the line. For example, the ones at +55 and +110 between
            ' +34 and +40 separate UNIDADE:, QUANTIDADE: and VALOR:.
            .DrawLine(lPenaDesenho, lMargemE + 35, lMargemS + 9, lMargemE + 35, lMargemS + 64)
            .DrawLine(lPenaDesenho, lMargemE + 65, lMargemS + 9, lMargemE + 65, lMargemS + 15)
            .DrawLine(lPenaDesenho, lMargemE + 123, lMargemS + 9, lMargemE + 123, lMargemS + 15)

            .DrawLine(lPenaDesenho, lMargemE + 55, lMargemS + 34, lMargemE + 55, lMargemS + 40)
            .DrawLine(lPenaDesenho, lMargemE + 110, lMargemS + 34, lMargemE + 110, lMargemS + 40)

            .DrawLine(lPenaDesenho, lMargemE + 77, lMargemS + 40, lMargemE + 77, lMargemS + 46)
            .DrawLine(lPenaDesenho, lMargemE + 112, lMargemS + 40, lMargemE + 112, lMargemS + 46)

            .DrawLine(lPenaDesenho, lMargemE + 55, lMargemS + 46, lMargemE + 55, lMargemS + 52)
            .DrawLine(lPenaDesenho, lMargemE + 65, lMargemS + 52, lMargemE + 65, lMargemS + 58)
            .DrawLine(lPenaDesenho, lMargemE + 95, lMargemS + 52, lMargemE + 95, lMargemS + 58)
            .DrawLine(lPenaDesenho, lMargemE + 125, lMargemS + 52, lMargemE + 125, lMargemS + 58)

            .DrawLine(lPenaDesenho, lMargemE + 35, lMargemS + 79, lMargemE + 35, lMargemS + 84)

            ' These dividers form the payment-release grid between +114 and +146 and line up with
            ' the left bounds of the Nº, BCO:, AG:, C/C:, JUROS: and TAXAS: captions.
            .DrawLine(lPenaDesenho, lMargemE + 35, lMargemS + 114, lMargemE + 35, lMargemS + 146)
            .DrawLine(lPenaDesenho, lMargemE + 60, lMargemS + 114, lMargemE + 60, lMargemS + 146)
            .DrawLine(lPenaDesenho, lMargemE + 86, lMargemS + 114, lMargemE + 86, lMargemS + 122)
            .DrawLine(lPenaDesenho, lMargemE + 108, lMargemS + 114, lMargemE + 108, lMargemS + 122)
            .DrawLine(lPenaDesenho, lMargemE + 130, lMargemS + 114, lMargemE + 130, lMargemS + 122)
            .DrawLine(lPenaDesenho, lMargemE + 86, lMargemS + 130, lMargemE + 86, lMargemS + 138)
            .DrawLine(lPenaDesenho, lMargemE + 108, lMargemS + 138, lMargemE + 108, lMargemS + 146)

            ImprimeTexto("LIBERAÇÃO DE PAGAMENTO", FontTitulo, lMargemE, lMargemE + lLargura, lMargemS + 114, "C")

            ' Example: DATA: occupies the row between the rules at +9 and +15 and is passed +15.
            ' Nº on the same row starts at the +123 divider.
            ImprimeTexto("DATA:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 15, "E")
            ImprimeTexto("Nº", FontNormal, lMargemE + 123, lMargemE + 133, lMargemS + 15, "E")
            ImprimeTexto("CLIENTE:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 21, "E")
            ImprimeTexto("PRODUTO:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 27, "E")
            ImprimeTexto("FORNECEDOR:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 34, "E")
            ImprimeTexto("UNIDADE:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 40, "E")
            ImprimeTexto("QUANTIDADE:", FontNormal, lMargemE + 55, lMargemE + 90, lMargemS + 40, "E")
            ImprimeTexto("VALOR:", FontNormal, lMargemE + 110, lMargemE + 130, lMargemS + 40, "E")
            ImprimeTexto("FRETE UNITÁRIO:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 46, "E")
            ImprimeTexto("FRETE TOTAL:", FontNormal, lMargemE + 77, lMargemE + 116, lMargemS + 46, "E")
            ImprimeTexto("NOTA FISCAL Nº:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 52, "E")
            ImprimeTexto("EMBALAGEM:", FontNormal, lMargemE + 55, lMargemE + 95, lMargemS + 52, "E")
            ImprimeTexto("VENCIMENTOS:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 58, "E")
            ImprimeTexto("COMPRADOR:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 64, "E")
            ImprimeTexto("OBS:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 69, "E")
            ImprimeTexto("COTAÇÃO ANEXA:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 84, "E")

            ImprimeTexto("CHEQUE:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 122, "E")
            ImprimeTexto("Nº", FontNormal, lMargemE + 60, lMargemE + 71, lMargemS + 122, "E")
            ImprimeTexto("BCO:", FontNormal, lMargemE + 86, lMargemE + 100, lMargemS + 122, "E")
            ImprimeTexto("AG:", FontNormal, lMargemE + 108, lMargemE + 118, lMargemS + 122, "E")
            ImprimeTexto("C/C:", FontNormal, lMargemE + 130, lMargemE + 141, lMargemS + 122, "E")

            ImprimeTexto("CARTEIRA:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 130, "E")
            ImprimeTexto("DUPLICATA:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 138, "E")
            ImprimeTexto("Nº", FontNormal, lMargemE + 60, lMargemE + 71, lMargemS + 138, "E")
            ImprimeTexto("DIAS DE ATRAZO:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 146, "E")
            ImprimeTexto("JUROS:", FontNormal, lMargemE + 60, lMargemE + 80, lMargemS + 146, "E")
            ImprimeTexto("TAXAS:", FontNormal, lMargemE + 108, lMargemE + 128, lMargemS + 146, "E")
            ImprimeTexto("OBS:", FontNormal, lMargemE, lMargemE + 35, lMargemS + 151, "E")

            ' Values are drawn last, over the finished frame, with the same page args.
            ImprimeDados(e)
            lE = e
        End With

    End Sub

    ''' <summary>
    ''' Showing the preview runs mDoc through mDoc_PrintPage. The dialog is disposed once its modal
    ''' window closes.
    ''' </summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Dim PViewer As New PrintPreviewDialog
        PViewer.Document = mDoc

        'Retira o tamanho reduzido da tela do PrintPreview
        PViewer.WindowState = FormWindowState.Maximized
        PViewer.ShowDialog()
        PViewer.Dispose()
    End Sub

    ''' <summary>
    ''' Starts an insert: the screen is cleared before Inclui runs, then both data groups are
    ''' unlocked with the cursor on the date.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        LimpaTela()
        Inclui()

        grbDados.Enabled = True
        grbDados2.Enabled = True
        txtData.Focus()
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        ' Edit mode; btnOk reads this to call Alterar with the key still held in lNumero.
        lOpcao = 2

        ' All buttons go off first, then only the ones the edit needs come back. Alterar stays
        ' visible but disabled so it cannot be clicked again, and Ok and Cancel appear.
        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False

        btnOk.Visible = True
        btnCancelar.Visible = True

        grbDados.Enabled = True
        grbDados2.Enabled = True
        txtData.Focus()
    End Sub

    ''' <summary>
    ''' Saves according to lOpcao. When ValidaCampos fails nothing is saved and the mode is kept;
    ''' only focus moves to btnNovo.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() Then
            AtivaBotoes()

            If lOpcao = 1 Then
                ' AtualTabe runs before both Incluir and Alterar, so what it loads into i is what
                ' gets written.
                AtualTabe()

                If i.Incluir Then
                    ' Only a successful insert moves lNumero to the new number. On failure the
                    ' previous key stays, and the reload below shows the old record.
                    lNumero = CInt(txtNumeroOrdem.Text)
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf lOpcao = 2 Then
                AtualTabe()

                ' Alterar is keyed by the old lNumero, and lNumero then follows the number on
                ' screen, so a changed order number is reloaded under its new value. Example:
                ' editing order 10 into 12 updates record 10 and then reloads 12.
                If i.Alterar(gEmpresa, lNumero) Then
                    lNumero = CInt(txtNumeroOrdem.Text)
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            ' The form returns to browsing before the reload, whether or not the save succeeded.
            lOpcao = 0

            ' Reloading from storage makes the screen show what was stored rather than what was
            ' typed.
            If i.LocalizarCodigo(gEmpresa, lNumero) Then
                AtualTela()
            End If
        End If

        btnNovo.Focus()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Drops the typed values and reloads the record held in lNumero. If it cannot be found,
        ' for instance when no record was shown before, only Novo and Sair are left usable.
        LimpaTela()

        lOpcao = 0

        If i.LocalizarCodigo(gEmpresa, lNumero) Then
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

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        ' Only a positive order number is deleted, and the confirmation defaults to No (Button2).
        If CInt(txtNumeroOrdem.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                If i.Excluir(gEmpresa, CInt(txtNumeroOrdem.Text)) Then
                    LimpaTela()

                    ' After a delete the last record is shown. With none left, the form falls back
                    ' to Novo and Sair only.
                    If i.LocalizarUltimo(gEmpresa) Then
                        AtualTela()
                    Else
                        DesativaBotoes()

                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    Private Sub btnPesquisa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesquisa.Click
        Dim lLocalizar As New localizar
        lLocalizar.ShowDialog()
        ' The order number typed comes back as the first field of gString. An empty gString (the
        ' search closed without Enter) leaves the current record on screen.
        If Len(gString) > 0 Then
            lNumero = CInt(RetiraGString(1))
            ' Cleared so that a later search closed without Enter is not mistaken for a new
            ' result.
            gString = ""

            If i.LocalizarCodigo(gEmpresa, lNumero) Then
                AtualTela()
            End If
        End If
    End Sub

    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click

        ' A false result means there is no record at all. On success focus goes to Proximo, the
        ' only direction left to walk.
        If i.LocalizarPrimeiro Then
            AtualTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        ' At the start of the file the shown record stays as it is, and focus moves to Proximo.
        If i.LocalizarAnterior Then
            AtualTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        ' At the end of the file the shown record stays as it is, and focus moves to Anterior.
        If i.LocalizarProximo Then
            AtualTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        ' Loads the last record of gEmpresa; focus goes to Anterior for walking back.
        If i.LocalizarUltimo(gEmpresa) Then
            AtualTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selecting everything on entry lets a new value overtype the old one. The same is done in the
    ''' other Enter handlers.
    ''' </summary>
    Private Sub txtNumeroOrdem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroOrdem.Enter
        txtNumeroOrdem.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter is turned into a move to txtData. Whatever ValidaInteiro leaves in KeyAscii then
    ''' decides whether the key is swallowed. Every KeyPress handler in this form follows this
    ''' pattern.
    ''' </summary>
    Private Sub txtNumeroOrdem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroOrdem.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtData.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The duplicate check runs only in insert mode (lOpcao = 1) and only for a non-blank number.
    ''' On a clash, focus goes back to the number.
    ''' </summary>
    Private Sub txtNumeroOrdem_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumeroOrdem.Leave
        If lOpcao = 1 And txtNumeroOrdem.Text.Trim <> "" Then
            If i.LocalizarCodigo(gEmpresa, CLng(txtNumeroOrdem.Text)) Then
                MessageBox.Show("Já existe ordem de compra com este número!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNumeroOrdem.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter and Leave form a pair: while editing, the text is passed through fDesmascaraData, and
    ''' once focus leaves, through fMascaraData. The first four characters are pre-selected so they
    ''' can be typed over.
    ''' </summary>
    Private Sub txtData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Enter
        txtData.Text = fDesmascaraData(txtData.Text)

        txtData.SelectionStart = 0
        txtData.SelectionLength = 4
    End Sub

    ''' <summary>
    ''' Enter jumps to the supplier code; other keys are filtered through ValidaInteiro.
    ''' </summary>
    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoFornecedor.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtData_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Leave
        txtData.Text = fMascaraData(txtData.Text)
    End Sub

    Private Sub txtCodigoFornecedor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoFornecedor.Enter
        txtCodigoFornecedor.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to the supplier combo; keys are filtered through ValidaInteiro as in the date.
    ''' </summary>
    Private Sub txtCodigoFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoFornecedor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFornecedor.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Resolves a typed supplier code. A blank code does nothing, and "0" clears the combo to stand
    ''' for no registered supplier. A known code is selected in the combo, its name is copied, and
    ''' focus skips straight to the product code. An unknown code warns and keeps focus here.
    ''' </summary>
    Private Sub txtCodigoFornecedor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoFornecedor.Leave
        If txtCodigoFornecedor.Text.Trim <> "" Then
            If txtCodigoFornecedor.Text = "0" Then
                cboFornecedor.SelectedIndex = -1
                cboFornecedor.Text = ""
            Else
                If Fornecedor.LocalizarCodigo(gEmpresa, CInt(txtCodigoFornecedor.Text)) Then
                    cboFornecedor.SelectedValue = CInt(txtCodigoFornecedor.Text)
                    txtNomeFornecedor.Text = Fornecedor.Nome
                    txtCodigoProduto.Focus()
                Else
                    MessageBox.Show("Fornecedor não Cadastrado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCodigoFornecedor.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' cboFornecedor and txtNomeFornecedor are brought to front in turn. The combo shows while it
    ''' has focus, and the name box shows afterwards.
    ''' </summary>
    Private Sub cboFornecedor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFornecedor.Enter
        cboFornecedor.BringToFront()
    End Sub

    ''' <summary>
    ''' No ValidaInteiro here, so any character goes through; Enter only moves on.
    ''' </summary>
    Private Sub cboFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFornecedor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoProduto.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A name typed but not picked from the list is looked up with Fornecedor.LocalizarNome and
    ''' selected if found. The code box is then refilled from SelectedValue, and the name box takes
    ''' over the display and focus.
    ''' </summary>
    Private Sub cboFornecedor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFornecedor.Leave
        If cboFornecedor.SelectedIndex = -1 And cboFornecedor.Text <> "" Then
            If Fornecedor.LocalizarNome(gEmpresa, cboFornecedor.Text) Then
                cboFornecedor.SelectedValue = Fornecedor.Codigo
            End If
        End If

        If cboFornecedor.SelectedIndex <> -1 Then
            ' SelectedValue is turned into text, parsed and turned back, so the code box holds a
            ' plain integer; a value of 7 gives "7".
            txtCodigoFornecedor.Text = CStr(Integer.Parse(CStr(cboFornecedor.SelectedValue)))
        End If

        txtNomeFornecedor.Text = cboFornecedor.Text

        txtNomeFornecedor.BringToFront()
        txtNomeFornecedor.Focus()
    End Sub

    Private Sub txtNomeFornecedor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeFornecedor.Enter
        txtNomeFornecedor.SelectAll()
        txtNomeFornecedor.BringToFront()
    End Sub

    Private Sub txtNomeFornecedor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeFornecedor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoProduto.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A name edited away from the combo's text is treated as a supplier outside the register: the
    ''' code becomes 0 and the combo is cleared, keeping the typed name. Example: picking code 7 and
    ''' then altering its name leaves code 0 with the new name.
    ''' </summary>
    Private Sub txtNomeFornecedor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeFornecedor.Leave
        If txtNomeFornecedor.Text <> "" Then
            If txtNomeFornecedor.Text <> cboFornecedor.Text Then
                txtCodigoFornecedor.Text = CStr(0)
                cboFornecedor.SelectedIndex = -1
                cboFornecedor.Text = ""
            End If
        End If
    End Sub

    Private Sub txtCodigoProduto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoProduto.Enter
        txtCodigoProduto.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to the product combo; keys are filtered through ValidaInteiro.
    ''' </summary>
    Private Sub txtCodigoProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoProduto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboProduto.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same resolution as the supplier code, except that Produto lookups take no company argument.
    ''' A known code jumps to txtUnidade.
    ''' </summary>
    Private Sub txtCodigoProduto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoProduto.Leave
        If txtCodigoProduto.Text.Trim <> "" Then
            If txtCodigoProduto.Text = "0" Then
                cboProduto.SelectedIndex = -1
                cboProduto.Text = ""
            Else
                If Produto.LocalizarCodigo(CInt(txtCodigoProduto.Text)) Then
                    cboProduto.SelectedValue = CInt(txtCodigoProduto.Text)
                    txtNomeProduto.Text = Produto.Nome
                    txtUnidade.Focus()
                Else
                    MessageBox.Show("Produto não Cadastrado.", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCodigoProduto.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub cboProduto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProduto.Enter
        cboProduto.BringToFront()
    End Sub

    Private Sub cboProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboProduto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtUnidade.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cboFornecedor_Leave, applied to the product combo and txtNomeProduto.
    ''' </summary>
    Private Sub cboProduto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProduto.Leave
        If cboProduto.SelectedIndex = -1 And cboProduto.Text <> "" Then
            If Produto.LocalizarNome(cboProduto.Text) Then
                cboProduto.SelectedValue = Produto.Codigo
            End If
        End If

        If cboProduto.SelectedIndex <> -1 Then
            txtCodigoProduto.Text = CStr(Integer.Parse(CStr(cboProduto.SelectedValue)))
        End If

        txtNomeProduto.Text = cboProduto.Text

        txtNomeProduto.BringToFront()
        txtNomeProduto.Focus()
    End Sub

    Private Sub txtNomeProduto_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeProduto.Enter
        txtNomeProduto.SelectAll()
    End Sub

    Private Sub txtNomeProduto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNomeProduto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtUnidade.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' As with the supplier name, a product name that no longer matches the combo resets the
    ''' product code to 0 and clears the combo.
    ''' </summary>
    Private Sub txtNomeProduto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNomeProduto.Leave
        If txtNomeProduto.Text <> "" Then
            If txtNomeProduto.Text <> cboProduto.Text Then
                txtCodigoProduto.Text = CStr(0)
                cboProduto.SelectedIndex = -1
                cboProduto.Text = ""
            End If
        End If
    End Sub

    Private Sub txtUnidade_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnidade.Enter
        txtUnidade.SelectAll()
    End Sub

    ''' <summary>
    ''' Unit and packaging are free text; Enter just moves on to the next field.
    ''' </summary>
    Private Sub txtUnidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnidade.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtEmbalagem.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtEmbalagem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmbalagem.Enter
        txtEmbalagem.SelectAll()
    End Sub

    Private Sub txtEmbalagem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmbalagem.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtQuantidade.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtQuantidade_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantidade.Enter
        txtQuantidade.SelectAll()
    End Sub

    ''' <summary>
    ''' Quantity keys go through ValidaValor instead of ValidaInteiro, and Enter moves on to
    ''' txtValorUnitario.
    ''' </summary>
    Private Sub txtQuantidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidade.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorUnitario.Focus()
        End If

        ValidaValor(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

End Class
