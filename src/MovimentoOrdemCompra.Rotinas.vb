' Drives a purchase-order form: on load it binds supplier and product lookups, then either shows
' the last saved order for the current company or leaves only New and Exit available. AtualTela
' copies the values held in i onto the text boxes and combos, and AtualTabe copies them back.
' ValidaCampos checks the required fields, several of which AtualTabe converts with casts that
' throw on bad text. Button helpers switch between browse mode, where the data groups are locked,
' and edit mode with OK and Cancel shown. ImprimeDados lays every field out on a printed page
' through ImprimeTexto, and Finaliza drops the shared references when the form closes.
Imports CadastroDLL

Partial Public Class MovimentoOrdemCompra
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every load. The company test comes before the flag test, so a change of gEmpresa
    ''' forces a full reset even when lFlagMovimento was left non-zero. Otherwise a non-zero flag
    ''' skips the reset and only clears the flag, leaving the screen and lOpcao as they were.
    ''' </summary>
    Private Sub MovimentoOrdemCompra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lDs As DataSet

        System.Windows.Forms.Cursor.Current = Cursors.Arrow

        CentraForm(Me)

        'Carrega Fornecedores
        lDs = Fornecedor.MontaDS("SELECT Codigo, Nome FROM Fornecedor WHERE Empresa = " & gEmpresa & " ORDER BY Nome")
        ' Only suppliers of the current company are listed, sorted by name. DisplayMember shows
        ' Nome while ValueMember keeps Codigo, so SelectedValue is the supplier code, which
        ' AtualTela relies on when it assigns i.CodigoFornecedor.
        cboFornecedor.DataSource = lDs.Tables("Fornecedor").DefaultView
        cboFornecedor.DisplayMember = "Nome"
        cboFornecedor.ValueMember = "Codigo"

        'Carrega Produto 
        lDs = Produto.MontaDS("SELECT Codigo, Nome FROM Produto WHERE Inativo = False ORDER BY Nome")
        ' Products are filtered by the Inativo flag rather than by company. The same Nome/Codigo
        ' binding lets AtualTela select a product by its code.
        cboProduto.DataSource = lDs.Tables("Produto").DefaultView
        cboProduto.DisplayMember = "Nome"
        cboProduto.ValueMember = "Codigo"

        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If

        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa

            DesativaBotoes()
            ' When LocalizarUltimo returns False for the company, only New and Exit are re-enabled
            ' and every other button stays disabled from DesativaBotoes. On True the found order
            ' is displayed and browse mode is switched on.
            If Not i.LocalizarUltimo(gEmpresa) Then
                btnNovo.Enabled = True
                btnSair.Enabled = True
            Else
                AtualTela()
                AtivaBotoes()
            End If
            btnNovo.Focus()
        Else
            'Zerar a Flag
            lFlagMovimento = 0
        End If

    End Sub

    'FINALIZAÇÃO
    Private Sub MovimentoOrdemCompra_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Browse mode: both data groups are locked, all five action buttons are enabled, OK and Cancel
    ''' are hidden and grbMove is shown.
    ''' </summary>
    Private Sub AtivaBotoes()
        grbDados.Enabled = False 'N
        grbDados2.Enabled = False 'N
        btnNovo.Enabled = True 'S
        btnAlterar.Enabled = True 'S
        btnPesquisa.Enabled = True 'S
        btnExcluir.Enabled = True 'S
        btnSair.Enabled = True 'S
        btnOk.Visible = False
        btnCancelar.Visible = False
        grbMove.Visible = True
    End Sub

    'TRANSPORTA AS VARIÁVEIS DE TELA PARA A TABELA
    Private Sub AtualTabe()
        ' CDate and CLng throw on text that is not a date or a whole number, and ValidaCampos
        ' checks only that the order number is non-empty and that the date passes IsDate. The
        ' codes use Val instead, so blank text yields 0 and Val("12x") gives 12.
        i.Empresa = gEmpresa
        i.Data = CDate(txtData.Text)
        i.Numero = CLng(txtNumeroOrdem.Text)
        i.CodigoFornecedor = Val(txtCodigoFornecedor.Text)
        i.NomeFornecedor = txtNomeFornecedor.Text
        i.CodigoProduto = Val(txtCodigoProduto.Text)
        i.NomeProduto = txtNomeProduto.Text
        i.Unidade = txtUnidade.Text
        i.Quantidade = fValidaValor(txtQuantidade.Text)
        i.ValorUnitario = fValidaValor(txtValorUnitario.Text)
        i.ValorCompra = fValidaValor(txtValorTotal.Text)
        i.ValorFreteUnitario = fValidaValor(txtValorFreteUnitario.Text)
        i.ValorFreteTotal = fValidaValor(txtValorFreteTotal.Text)
        i.NumeroNota = txtNumeroNota.Text
        ' A blank or invalid due date is stored as CDate("00:00:00"), the same value AtualTela
        ' tests for to show an empty box, so the six due dates round-trip between blank text and
        ' this marker.
        If IsDate(txtDataVencimento1.Text) Then
            i.DataVencimento1 = CDate(txtDataVencimento1.Text)
        Else
            i.DataVencimento1 = CDate("00:00:00")
        End If
        If IsDate(txtDataVencimento2.Text) Then
            i.DataVencimento2 = CDate(txtDataVencimento2.Text)
        Else
            i.DataVencimento2 = CDate("00:00:00")
        End If
        If IsDate(txtDataVencimento3.Text) Then
            i.DataVencimento3 = CDate(txtDataVencimento3.Text)
        Else
            i.DataVencimento3 = CDate("00:00:00")
        End If
        If IsDate(txtDataVencimento4.Text) Then
            i.DataVencimento4 = CDate(txtDataVencimento4.Text)
        Else
            i.DataVencimento4 = CDate("00:00:00")
        End If
        If IsDate(txtDataVencimento5.Text) Then
            i.DataVencimento5 = CDate(txtDataVencimento5.Text)
        Else
            i.DataVencimento5 = CDate("00:00:00")
        End If
        If IsDate(txtDataVencimento6.Text) Then
            i.DataVencimento6 = CDate(txtDataVencimento6.Text)
        Else
            i.DataVencimento6 = CDate("00:00:00")
        End If
        i.Embalagem = txtEmbalagem.Text
        i.Comprador = txtNomeComprador.Text
        i.Observacao = txtObservacao.Text
        ' Optional money fields are set to 0 when blank rather than being passed through
        ' fValidaValor.
        If txtValorCheque.Text <> "" Then
            i.ValorCheque = fValidaValor(txtValorCheque.Text)
        Else
            i.ValorCheque = 0
        End If
        i.NumeroCheque = txtNumeroCheque.Text
        ' CShort throws on a non-numeric bank code or on one outside the Short range of -32768 to
        ' 32767.
        If txtCodigoBanco.Text <> "" Then
            i.BancoCheque = CShort(txtCodigoBanco.Text)
        Else
            i.BancoCheque = 0
        End If
        i.AgenciaCheque = txtCodigoAgencia.Text
        i.ContaCheque = txtContaCorrente.Text
        If txtValorCarteira.Text <> "" Then
            i.ValoremDinheiro = fValidaValor(txtValorCarteira.Text)
        Else
            i.ValoremDinheiro = 0
        End If
        If txtValorDuplicata.Text <> "" Then
            i.ValorDuplicata = fValidaValor(txtValorDuplicata.Text)
        Else
            i.ValorDuplicata = 0
        End If
        i.NumeroDuplicata = txtNumeroDuplicata.Text
        ' CShort(Val(...)) turns blank or non-numeric text into 0, and Val("15 dias") gives 15.
        If txtDiasAtrazo.Text <> "" Then
            i.DiasAtrazo = CShort(Val(txtDiasAtrazo.Text))
        Else
            i.DiasAtrazo = CShort(Val(txtDiasAtrazo.Text))
        End If
        If txtJuros.Text <> "" Then
            i.Juros = fValidaValor(txtJuros.Text)
        Else
            i.Juros = 0
        End If
        If txtTaxas.Text <> "" Then
            i.Taxas = fValidaValor(txtTaxas.Text)
        Else
            i.Taxas = 0
        End If
        i.ObservacaoLiberacaoPagamento = txtObservacaoPagamento.Text
    End Sub

    'TRANSPORTA AS VARIÁVEIS DA TABELA PARA A TELA
    Private Sub AtualTela()
        ' Fills every field from i and ends by locking both data groups, so displaying a record
        ' leaves the screen read-only. lNumero is set to the order number now on screen.
        lNumero = i.Numero
        txtNumeroOrdem.Text = CStr(i.Numero)
        txtData.Text = fMascaraData(CStr(i.Data))
        txtCodigoFornecedor.Text = CStr(i.CodigoFornecedor)
        ' When the supplier code is greater than 0 the combo is brought to the front of the
        ' z-order; otherwise the free-text name box is, so a supplier stored with code 0 is shown
        ' by its typed name. The product below follows the same rule.
        cboFornecedor.SelectedValue = i.CodigoFornecedor
        If i.CodigoFornecedor > 0 Then
            cboFornecedor.BringToFront()
        Else
            txtNomeFornecedor.BringToFront()
        End If
        txtNomeFornecedor.Text = i.NomeFornecedor
        txtCodigoProduto.Text = CStr(i.CodigoProduto)
        cboProduto.SelectedValue = i.CodigoProduto
        If i.CodigoProduto > 0 Then
            cboProduto.BringToFront()
        Else
            txtNomeProduto.BringToFront()
        End If
        txtNomeProduto.Text = i.NomeProduto
        txtUnidade.Text = i.Unidade
        txtEmbalagem.Text = i.Embalagem
        ' FormatNumber with 2 decimals follows the current culture, e.g. a quantity of 12.5 shows
        ' as 12.50 where the decimal separator is a dot.
        txtQuantidade.Text = FormatNumber(i.Quantidade, 2)
        txtValorUnitario.Text = FormatNumber(i.ValorUnitario, 2)
        txtValorTotal.Text = FormatNumber(i.ValorCompra, 2)
        txtValorFreteUnitario.Text = FormatNumber(i.ValorFreteUnitario, 2)
        txtValorFreteTotal.Text = FormatNumber(i.ValorFreteTotal, 2)
        txtNumeroNota.Text = i.NumeroNota
        ' The CDate("00:00:00") marker written by AtualTabe for a missing date is shown as an
        ' empty box instead of being formatted.
        If i.DataVencimento1 = CDate("00:00:00") Then
            txtDataVencimento1.Text = ""
        Else
            txtDataVencimento1.Text = fMascaraData(CStr(i.DataVencimento1))
        End If
        If i.DataVencimento2 = CDate("00:00:00") Then
            txtDataVencimento2.Text = ""
        Else
            txtDataVencimento2.Text = fMascaraData(CStr(i.DataVencimento2))
        End If
        If i.DataVencimento3 = CDate("00:00:00") Then
            txtDataVencimento3.Text = ""
        Else
            txtDataVencimento3.Text = fMascaraData(CStr(i.DataVencimento3))
        End If
        If i.DataVencimento4 = CDate("00:00:00") Then
            txtDataVencimento4.Text = ""
        Else
            txtDataVencimento4.Text = fMascaraData(CStr(i.DataVencimento4))
        End If
        If i.DataVencimento5 = CDate("00:00:00") Then
            txtDataVencimento5.Text = ""
        Else
            txtDataVencimento5.Text = fMascaraData(CStr(i.DataVencimento5))
        End If
        If i.DataVencimento6 = CDate("00:00:00") Then
            txtDataVencimento6.Text = ""
        Else
            txtDataVencimento6.Text = fMascaraData(CStr(i.DataVencimento6))
        End If
        txtNomeComprador.Text = i.Comprador
        txtObservacao.Text = i.Observacao
        txtValorCheque.Text = FormatNumber(i.ValorCheque, 2)
        txtNumeroCheque.Text = i.NumeroCheque
        txtContaCorrente.Text = i.ContaCheque
        txtCodigoBanco.Text = CStr(i.BancoCheque)
        txtCodigoAgencia.Text = i.AgenciaCheque
        txtValorCarteira.Text = FormatNumber(i.ValoremDinheiro, 2)
        txtValorDuplicata.Text = FormatNumber(i.ValorDuplicata, 2)
        txtNumeroDuplicata.Text = i.NumeroDuplicata
        txtDiasAtrazo.Text = CStr(i.DiasAtrazo)
        txtJuros.Text = FormatNumber(i.Juros, 2)
        txtTaxas.Text = FormatNumber(i.Taxas, 2)
        txtObservacaoPagamento.Text = i.ObservacaoLiberacaoPagamento
        grbDados.Enabled = False
        grbDados2.Enabled = False
    End Sub

    'DESATIVA OS BOTOES
    Private Sub DesativaBotoes()
        ' Disables all five action buttons and hides grbMove, OK and Cancel. A caller that needs
        ' OK and Cancel must show them after this call, as Inclui does.
        btnNovo.Enabled = False 'N
        btnAlterar.Enabled = False 'N
        btnPesquisa.Enabled = False 'N
        btnExcluir.Enabled = False 'N
        btnSair.Enabled = False 'N
        grbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub

    ''' <summary>
    ''' Called from the Closed handler. It releases Fornecedor, i and Produto and clears
    ''' gFormAberto, so code that touches i after closing would find Nothing.
    ''' </summary>
    Private Sub Finaliza()
        Fornecedor = Nothing
        i = Nothing
        Produto = Nothing

        gFormAberto = False
    End Sub

    Private Sub Inclui()
        ' lOpcao is set to 1 here and to 0 on Load. OK and Cancel are made visible only after
        ' DesativaBotoes has hidden them, and the suggested order number comes from
        ' i.ProximoNumero.
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        txtNumeroOrdem.Text = CStr(i.ProximoNumero)
    End Sub

    'LIMPA AS VARIÁVEIS DE TELA
    Private Sub LimpaTela()
        Dim X As Integer

        ' Both combos are reset to no selection first. Then only direct children of the two group
        ' boxes whose runtime type name is exactly TextBox or AutoCompletarComboBox are blanked;
        ' controls in nested containers, or of any other type, keep their values.
        cboFornecedor.SelectedIndex = -1
        cboProduto.SelectedIndex = -1

        For X = 0 To grbDados.Controls.Count - 1
            If grbDados.Controls(X).GetType().Name = "TextBox" Then
                grbDados.Controls(X).Text = ""
            ElseIf grbDados.Controls(X).GetType().Name = "AutoCompletarComboBox" Then
                grbDados.Controls(X).Text = ""
            End If
        Next

        For X = 0 To grbDados2.Controls.Count - 1
            If grbDados2.Controls(X).GetType().Name = "TextBox" Then
                grbDados2.Controls(X).Text = ""
            ElseIf grbDados2.Controls(X).GetType().Name = "AutoCompletarComboBox" Then
                grbDados2.Controls(X).Text = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns -1 (True in VB) when every check passes and 0 otherwise. Checks run in a fixed order
    ''' and stop at the first failure, showing one message and moving focus to that field. Quantity,
    ''' unit value and total must each be greater than 0 as returned by fValidaValor; payment and
    ''' due-date fields are not checked.
    ''' </summary>
    Public Function ValidaCampos() As Int16
        ValidaCampos = 0
        If txtNumeroOrdem.Text = "" Then
            MessageBox.Show("Informe o número da ordem de compra.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroOrdem.Focus()
            Exit Function
        End If
        If Not IsDate(txtData.Text) Then
            MessageBox.Show("Informe uma data válida.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtData.Focus()
            Exit Function
        End If
        If txtNomeFornecedor.Text = "" Then
            MessageBox.Show("Informe o nome do fornecedor.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeFornecedor.Focus()
            Exit Function
        End If
        If txtNomeProduto.Text = "" Then
            MessageBox.Show("Informe o nome do produto.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeProduto.Focus()
            Exit Function
        End If
        If txtUnidade.Text = "" Then
            MessageBox.Show("Informe a unidade.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtUnidade.Focus()
            Exit Function
        End If
        If fValidaValor(txtQuantidade.Text) <= 0 Then
            MessageBox.Show("Informe a quantidade.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQuantidade.Focus()
            Exit Function
        End If
        If fValidaValor(txtValorUnitario.Text) <= 0 Then
            MessageBox.Show("Informe o valor unitário.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValorUnitario.Focus()
            Exit Function
        End If
        If fValidaValor(txtValorTotal.Text) <= 0 Then
            MessageBox.Show("Informe o valor total da compra.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValorTotal.Focus()
            Exit Function
        End If
        If txtNomeComprador.Text = "" Then
            MessageBox.Show("Informe o nome do comprador.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeComprador.Focus()
            Exit Function
        End If
        ValidaCampos = -1
    End Function

    Private Sub ImprimeDados(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Any existing FontNormal is disposed and replaced by a bold one for the page, and it is
        ' swapped back to a regular Verdana 10 at the end.
        If FontNormal IsNot Nothing Then FontNormal.Dispose()
        FontNormal = New Font("Verdana", 10, FontStyle.Bold)

        ' lMargemE is added to every x and lMargemS to every y. Each call passes a left and a
        ' right x bound plus a bottom y, and C, E or D selects centred, near or far alignment in
        ' ImprimeTexto. lMargemE + lLargura is the right bound for fields that run to the edge.
        ImprimeTexto(txtData.Text, FontNormal, lMargemE + 35, lMargemE + 65, lMargemS + 15, "C")
        ImprimeTexto(txtNumeroOrdem.Text, FontNormal, lMargemE + 123, lMargemE + lLargura, lMargemS + 15, "D")

        ImprimeTexto(gNomeEmpresa, FontNormal, lMargemE + 35, lMargemE + 123, lMargemS + 21, "E")

        ImprimeTexto(txtNomeProduto.Text, FontNormal, lMargemE + 35, lMargemE + lLargura, lMargemS + 27, "E")
        ImprimeTexto(txtNomeFornecedor.Text, FontNormal, lMargemE + 35, lMargemE + lLargura, lMargemS + 34, "E")
        ImprimeTexto(txtUnidade.Text, FontNormal, lMargemE + 35, lMargemE + 55, lMargemS + 40, "E")
        ImprimeTexto(txtQuantidade.Text, FontNormal, lMargemE + 80, lMargemE + 110, lMargemS + 40, "D")
        ImprimeTexto(txtValorTotal.Text, FontNormal, lMargemE + 100, lMargemE + lLargura, lMargemS + 40, "D")
        ImprimeTexto(txtValorFreteUnitario.Text, FontNormal, lMargemE + 35, lMargemE + 77, lMargemS + 46, "D")
        ImprimeTexto(txtValorFreteTotal.Text, FontNormal, lMargemE + 116, lMargemE + lLargura, lMargemS + 46, "D")
        ImprimeTexto(txtNumeroNota.Text, FontNormal, lMargemE + 35, lMargemE + 55, lMargemS + 52, "E")
        ImprimeTexto(txtEmbalagem.Text, FontNormal, lMargemE + 79, lMargemE + lLargura, lMargemS + 52, "E")
        ' The first four due dates share the row at y offset 58, in 30-unit columns (35–65, 65–95,
        ' 95–125), with the fourth running to the right edge.
        ImprimeTexto(txtDataVencimento1.Text, FontNormal, lMargemE + 35, lMargemE + 65, lMargemS + 58, "C")
        ImprimeTexto(txtDataVencimento2.Text, FontNormal, lMargemE + 65, lMargemE + 95, lMargemS + 58, "C")
        ImprimeTexto(txtDataVencimento3.Text, FontNormal, lMargemE + 95, lMargemE + 125, lMargemS + 58, "C")
        ImprimeTexto(txtDataVencimento4.Text, FontNormal, lMargemE + 125, lMargemE + lLargura, lMargemS + 58, "C")
        ImprimeTexto(txtNomeComprador.Text, FontNormal, lMargemE + 35, lMargemE + lLargura, lMargemS + 64, "E")
        ImprimeTexto(txtObservacao.Text, FontNormal, lMargemE + 10, lMargemE + lLargura, lMargemS + 69, "E")
        ' The fifth and sixth due dates, with their label, print on an extra row at 74 only when
        ' at least one of them has text.
        If txtDataVencimento5.Text <> "" Or txtDataVencimento6.Text <> "" Then
            ImprimeTexto("+ VENCIMENTOS:", FontNormal, lMargemE + 0, lMargemE + 40, lMargemS + 74, "E")
            ImprimeTexto(txtDataVencimento5.Text, FontNormal, lMargemE + 35, lMargemE + 65, lMargemS + 74, "C")
            ImprimeTexto(txtDataVencimento6.Text, FontNormal, lMargemE + 65, lMargemE + 95, lMargemS + 74, "C")
        End If
        ' Payment details: the cheque row is at 122, cash at 130, duplicata at 138, late days,
        ' interest and fees at 146, and the payment note at 151.
        ImprimeTexto(txtValorCheque.Text, FontNormal, lMargemE + 35, lMargemE + 60, lMargemS + 122, "D")
        ImprimeTexto(txtNumeroCheque.Text, FontNormal, lMargemE + 65, lMargemE + 86, lMargemS + 122, "D")
        ImprimeTexto(txtCodigoBanco.Text, FontNormal, lMargemE + 95, lMargemE + 108, lMargemS + 122, "D")
        ImprimeTexto(txtCodigoAgencia.Text, FontNormal, lMargemE + 115, lMargemE + 130, lMargemS + 122, "D")
        ImprimeTexto(txtContaCorrente.Text, FontNormal, lMargemE + 138, lMargemE + lLargura, lMargemS + 122, "D")
        ImprimeTexto(txtValorCarteira.Text, FontNormal, lMargemE + 35, lMargemE + 60, lMargemS + 130, "D")
        ImprimeTexto(txtValorDuplicata.Text, FontNormal, lMargemE + 35, lMargemE + 60, lMargemS + 138, "D")
        ImprimeTexto(txtNumeroDuplicata.Text, FontNormal, lMargemE + 65, lMargemE + 86, lMargemS + 138, "D")
        ImprimeTexto(txtDiasAtrazo.Text, FontNormal, lMargemE + 35, lMargemE + 60, lMargemS + 146, "D")
        ImprimeTexto(txtJuros.Text, FontNormal, lMargemE + 73, lMargemE + 108, lMargemS + 146, "D")
        ImprimeTexto(txtTaxas.Text, FontNormal, lMargemE + 121, lMargemE + lLargura, lMargemS + 146, "D")
        ImprimeTexto(txtObservacaoPagamento.Text, FontNormal, lMargemE + 10, lMargemE + lLargura, lMargemS + 151, "E")

        FontNormal.Dispose()
        FontNormal = New Font("Verdana", 10, FontStyle.Regular)
    End Sub

    ''' <summary>
    ''' Builds a box whose bottom edge sits 0.2 below pYF: Y = pYF - height - 0.3, and Height
    ''' simplifies to font height + 0.5. With a font height of 4 and pYF 15, the box spans 10.7 to
    ''' 15.2. Width is pXF - pXI, so 35 to 65 gives 30.
    ''' </summary>
    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)

        Dim strFormat As New StringFormat()
        Dim lTR As New RectangleF()

        lTR.X = pXI
        ' The height is measured on lE.Graphics, the same object passed to DesenhaTexto, so
        ' measuring and drawing share one set of units.
        lTR.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        lTR.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        lTR.Width = pXF - pXI

        ' Any other pPosicao value leaves Alignment at the StringFormat default of Near, which
        ' aligns the text the same way as E.
        Select Case pPosicao
            Case "C"
                strFormat.Alignment = StringAlignment.Center
            Case "E"
                strFormat.Alignment = StringAlignment.Near
            Case "D"
                strFormat.Alignment = StringAlignment.Far
        End Select

        ' Centres the text vertically in a box that is only half a unit taller than one line of
        ' the font.
        strFormat.LineAlignment = StringAlignment.Center


        DesenhaTexto(lE.Graphics, pString, pFont, System.Drawing.Brushes.Black, lTR, strFormat)

    End Sub


    ''' <summary>
    ''' The mDoc start and end hooks run no code; the font switch happens on each page inside
    ''' ImprimeDados.
    ''' </summary>
    Private Sub mDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mDoc.BeginPrint
    End Sub

    Private Sub mDoc_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles mDoc.EndPrint
    End Sub


End Class 'MovimentoOrdemCompra
