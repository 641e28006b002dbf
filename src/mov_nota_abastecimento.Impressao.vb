' Prints a customer note as fixed-width text lines through BioImprime, and handles the form's
' edit, navigation, delete, print and new-record buttons. Relatorio sets the shared report fields
' to zero, prints the header, detail and footer in that order, closes the print and records the
' job with GravaImpressaoIni. ImprimeDetalhe adds to lTotalRelatorio, lTotalDesconto and
' lTotalAcrescimo and stores the first vehicle plate and KM, and ImprimeRodape reads all of these
' afterwards. The button handlers log with GravaAuditoria, set the lOpcao mode and reload the
' screen through MovNotaAbastecimento lookups.
Imports System.Runtime.InteropServices
Imports CadastroDLL

Partial Friend Class mov_nota_abastecimento
	Inherits System.Windows.Forms.Form

    Public WithEvents btnProximo As System.Windows.Forms.Button

    ''' <summary>
    ''' Prints one 57-column line per item of the note and adds each line's amounts to the shared
    ''' totals. If lLinha is still below 5 afterwards, it pads with blank lines.
    ''' </summary>
    Private Sub ImprimeDetalhe()

        Dim lDV As New DataView
        Dim i, j, k As Short
        Dim lNota2 As String
        Dim lSQL, lString As String
        Dim lValor1, lValor2 As Decimal
        Dim lQuantidade As Decimal

        lSQL = ""
        lValor2 = 0

        ' For origin "CF", a note whose 7th digit (of 8) is "0" stands for ten notes that end in
        ' 01 to 10. For example, 12300 becomes "12301, 12302, …, 12310". The test gives the same
        ' result on every pass, so the first pass decides between the list and a single number.
        If MovNotaAbastecimento.Origem = "CF" Then
            lNota2 = ""
            For i = 1 To 10
                If Mid(Format(lNota, "00000000"), 7, 1) = "0" Then
                    lString = Format(lNota, "00000000")
                    lString = Mid(lString, 1, 6) & Format(i, "00")
                    If i > 1 Then lNota2 = lNota2 & ", "
                    lNota2 = lNota2 & CStr(CLng(lString))
                Else
                    lNota2 = CStr(lNota)
                    Exit For
                End If
            Next i
        Else
            lNota2 = CStr(lNota)
        End If

        lSQL &= "SELECT [Codigo do Produto2], Quantidade, [Valor Unitario], [Valor Total], [Valor Desconto Unitario], Produto.Unidade, Produto.Nome, [Placa Letra], [Placa Numero], KM"
        lSQL &= "  FROM Movimento_Nota_Abastecimento, Produto"
        lSQL &= " WHERE Empresa = " & gEmpresa
        lSQL &= "  AND [Data do Abastecimento] = " & preparaData(lDataAbastecimento)
        lSQL &= "  AND [Codigo do Cliente] = " & lCliente
        ' lNota2 is either one number or the comma-separated list built above.
        lSQL &= "  AND [Numero da Nota] IN (" & lNota2 & ")"
        lSQL &= "  AND Periodo = " & preparaTexto(lPeriodo)
        lSQL &= "  AND [Codigo do Produto2] = Produto.Codigo"
        lDV = MovNotaAbastecimento.MontaDS(lSQL).Tables(0).DefaultView

        For k = 0 To lDV.Count - 1

            ' Column layout: product code ends at column 4, name starts at 6 (21 wide), unit at
            ' 28, unit price ends at 37, quantity at 45, total at 55. Each Mid(…, N - j, j)
            ' right-aligns a value of length j so that it ends at column N - 1.
            lString = "                                                         "
            j = Len(Format(lDV(k)("Codigo do Produto2"), "###0"))
            Mid(lString, 5 - j, j) = Format(lDV(k)("Codigo do Produto2"), "###0")
            Mid(lString, 6, 21) = lDV(k)("Nome")
            Mid(lString, 28, 2) = lDV(k)("Unidade")
            ' lQuantidade holds the unit price here, not the quantity.
            lQuantidade = lDV(k)("Valor Unitario")
            lValor2 = lDV(k)("Valor Total")
            ' When surcharges are not printed on their own line, a negative Valor Desconto
            ' Unitario is added into the unit price and the line total. Example: price 5.00,
            ' discount -0.10, quantity 20 gives a printed price of 5.10 and a total raised by
            ' 2.00. Formatting with "00000000.00" rounds to two decimals before the addition.
            If Not lDestacarAcrescimo Then
                If lDV(k)("Valor Desconto Unitario") < 0 Then
                    lQuantidade = lQuantidade + (lDV(k)("Valor Desconto Unitario") * -1)
                    lValor2 = lValor2 + CDbl(Format((lDV(k)("Valor Desconto Unitario") * lDV(k)("Quantidade")) * -1, "00000000.00"))
                End If
            End If
            j = Len(Format(lQuantidade, "###0.00"))
            Mid(lString, 38 - j, j) = Format(lQuantidade, "###0.00")
            j = Len(Format(lDV(k)("Quantidade"), "###0.00"))
            Mid(lString, 46 - j, j) = Format(lDV(k)("Quantidade"), "###0.00")
            j = Len(Format(lValor2, "##,##0.00"))
            Mid(lString, 56 - j, j) = Format(lValor2, "##,##0.00")
            BioImprime("@Printer.Print " & lString)
            lLinha = lLinha + 1
            ' A positive discount does not lower the printed line total. Its amount (discount ×
            ' quantity, for example 0.05 × 40 = 2.00) goes into lTotalDesconto, which the footer
            ' subtracts.
            If lDV(k)("Valor Desconto Unitario") > 0 Then
                lValor1 = CStr(Format(lDV(k)("Valor Desconto Unitario") * lDV(k)("Quantidade"), "00000000.00"))
                lTotalDesconto += lValor1
            End If
            ' When surcharges are printed on their own line, the item keeps its stored Valor Total
            ' and the surcharge amount goes into lTotalAcrescimo, which the footer adds.
            If lDestacarAcrescimo Then
                If lDV(k)("Valor Desconto Unitario") < 0 Then
                    lValor1 = CStr(Format((lDV(k)("Valor Desconto Unitario") * lDV(k)("Quantidade")) * -1, "00000000.00"))
                    lTotalAcrescimo += lValor1
                End If
            End If
            lTotalRelatorio += lValor2
            ' Only the first item that has a plate sets the plate and KM. Later items are ignored
            ' because lPlacaLetra is no longer empty, so ZeraVariaveisRelatorio must clear it
            ' before each copy.
            If lDV(k)("Placa Letra") <> "" Then
                If lPlacaLetra = "" Then
                    lPlacaLetra = lDV(k)("Placa Letra")
                    lPlacaNumero = lDV(k)("Placa Numero")
                    lKmVeiculo = lDV(k)("KM")
                End If
            End If

        Next k

        ' Example: with lLinha = 2, j runs from 2 to 5, so four blank lines are printed and lLinha
        ' ends at 6.
        If lLinha < 5 Then
            For j = lLinha To 5
                lString = "                                                         "
                BioImprime("@Printer.Print " & lString)
                lLinha = lLinha + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Prints the surcharge and discount lines only when they are positive, adjusting
    ''' lTotalRelatorio before the TOTAL line. It then prints the customer block, the plate line,
    ''' the signature area and the closing blank lines.
    ''' </summary>
    Private Sub ImprimeRodape()

        Dim j As Short
        Dim lString As String

        ' Example: an item total of 100.00 with a surcharge of 2.00 and a discount of 3.00 prints
        ' TOTAL 99.00.
        If lTotalAcrescimo > 0 Then
            lString = "                               ACRESCIMO...:           "
            j = Len(Format(lTotalAcrescimo, "##,##0.00"))
            Mid(lString, 56 - j, j) = Format(lTotalAcrescimo, "##,##0.00")
            BioImprime("@Printer.Print " & lString)
            lLinha = lLinha + 1
            lTotalRelatorio += lTotalAcrescimo
        End If
        If lTotalDesconto > 0 Then
            lString = "                               DESCONTO....:           "
            j = Len(Format(lTotalDesconto, "##,##0.00"))
            Mid(lString, 56 - j, j) = Format(lTotalDesconto, "##,##0.00")
            BioImprime("@Printer.Print " & lString)
            lLinha = lLinha + 1
            lTotalRelatorio -= lTotalDesconto
        End If

        lString = "                               TOTAL.......:           "
        j = Len(Format(lTotalRelatorio, "##,##0.00"))
        Mid(lString, 56 - j, j) = Format(lTotalRelatorio, "##,##0.00")
        BioImprime("@Printer.Print " & lString)
        lLinha = lLinha + 1

        lString = "                                                       "
        j = Len(Format(lCliente, "###0"))
        Mid(lString, 7 - j, j) = Format(lCliente, "###0")
        ' LocalizarCodigo loads lCliente into Cliente, and the name, documents and address lines
        ' below read from it.
        Cliente.LocalizarCodigo(lCliente)
        Mid(lString, 8, 40) = Cliente.RazaoSocial
        BioImprime("@Printer.Print " & lString)

        lString = "                                                       "
        ' CNPJ takes priority over CPF. The identity document is used only when both are blank.
        If Cliente.CGC.Trim.Length > 0 Then
            Mid(lString, 4, 30) = "CNPJ:" & fMascaraCNPJ(Cliente.CGC)
        ElseIf Cliente.CPF.Trim.Length > 0 Then
            Mid(lString, 4, 30) = "CPF:" & fMascaraCPF(Cliente.CPF)
        Else
            Mid(lString, 4, 30) = "IDENTDADE:" & Cliente.Identidade
        End If
        BioImprime("@Printer.Print " & lString)

        lString = "                                                       "
        Mid(lString, 4, 50) = Cliente.Endereco.Trim & " - " & Cliente.Bairro.Trim
        BioImprime("@Printer.Print " & lString)

        If lPlacaLetra <> "" Then
            ' The template already holds the labels. The letters go at column 11, the number at 15
            ' and the KM, with no decimals, at 26.
            lString = "   PLACA:    -       KM:                               "
            Mid(lString, 11, 3) = lPlacaLetra
            Mid(lString, 15, 4) = lPlacaNumero
            Mid(lString, 26, 10) = FormatNumber(lKmVeiculo, 0, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        Else
            lString = "                                                       "
        End If
        BioImprime("@Printer.Print " & lString)

        lString = "                                                       "
        BioImprime("@Printer.Print " & lString)
        BioImprime("@Printer.Print " & lString)
        lString = "                   ______________________________      "
        BioImprime("@Printer.Print " & lString)
        lString = "                             ASSINATURA                "
        BioImprime("@Printer.Print " & lString)
        lString = "    OBRIGADO! VOLTE SEMPRE!                            "
        BioImprime("@Printer.Print " & lString)
        lString = "                                                       "
        BioImprime("@Printer.Print " & lString)
        lString = "                                                       "
        BioImprime("@Printer.Print " & lString)
        BioImprime("@Printer.Print " & lString)
        BioImprime("@Printer.Print " & lString)
        BioImprime("@Printer.Print " & lString)

    End Sub

    ''' <summary>
    ''' The order matters. The totals are reset first, the detail fills the totals the footer reads,
    ''' and the print is closed before the job is recorded. pViaNumero is passed only to the header.
    ''' </summary>
    Private Sub Relatorio(ByVal pViaNumero As Integer)

        ZeraVariaveisRelatorio()
        ImprimeCabecalho(pViaNumero)
        ImprimeDetalhe()
        ImprimeRodape()
        BioFechaImprime()

        ' The fields are joined with "|@|" and passed through gStringChamada. That field is
        ' cleared right after GravaImpressaoIni reads it.
        gString = lLocal & lNomeArquivo & "|@|" & lPortaImpressora & "|@|" & "Relatório da Nota de Abastecimento" & "|@|"
        gStringChamada = gString
        GravaImpressaoIni()
        gStringChamada = ""

    End Sub

    Private Sub ZeraVariaveisRelatorio()

        lPagina = 0
        ' Resets lNomeArquivo to "0" before each copy.
        lNomeArquivo = CStr(0)
        lLinha = 0
        lTotalRelatorio = 0
        lTotalAcrescimo = 0
        lTotalDesconto = 0
        lPlacaLetra = ""
        lPlacaNumero = ""
        lKmVeiculo = 0

    End Sub

    ''' <summary>
    ''' Switches to edit mode (lOpcao = 2) and zeroes the note's value fields. All buttons are then
    ''' turned off except OK and Cancel, and Alterar stays visible but disabled.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnAlterar.Click

        GravaAuditoria(1, Name, 3, "")
        lOpcao = 2
        lValorNota = 0
        lValorDesconto = 0
        lValorAcrescimo = 0
        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        txt_quantidade.Focus()

    End Sub

    ''' <summary>
    ''' At the first record, shows a message and moves focus to the Next button.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Name, 13, "")
        If MovNotaAbastecimento.LocalizarAnterior Then
            AtualizaTela()
            AtualizaDataGrid()
        Else
            System.Windows.Forms.MessageBox.Show("Início de Arquivo.", "Atenção!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnCancelar.Click

        GravaAuditoria(1, Name, 9, "")
        ' When a cash period is set, the exit handler is called first, and the rest of this method
        ' still runs after it.
        If CDbl(lCxPeriodo) > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

        lOpcao = 0

        LimpaTela()
        ' Reloads the current record by its full key. If it no longer exists, only New and Exit
        ' are enabled.
        If MovNotaAbastecimento.LocalizarCodigo(gEmpresa, lCliente, lDataAbastecimento, lNota, lOrdem, lCodigoProduto, lPeriodo) Then
            AtivaBotoes()
            AtualizaTela()
            AtualizaDataGrid()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If

    End Sub

    Private Sub btnExcluir_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnExcluir.Click

        GravaAuditoria(1, Name, 4, "")

        ' Acts only for a note number above zero and after the user confirms. The dialog's default
        ' button is No.
        If Val(txt_numero_nota.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

                GravaAuditoria(1, Name, 10, "Cli:" & lCliente & " Dt:" & lDataAbastecimento & " Nt:" & lNota & " Prod:" & lCodigoProduto & " Per:" & lPeriodo & " Vlr:" & txt_valor_total.Text)
                lOpcao = 3

                ' After a successful delete, the related cash movements are removed, and
                ' BaixaAbastecimento(False) runs when the record had a Historico.
                If MovNotaAbastecimento.Excluir(gEmpresa, lCliente, lDataAbastecimento, lNota, lOrdem, lCodigoProduto, lPeriodo) Then

                    LoopExcluiMovimentoCaixa()

                    If MovNotaAbastecimento.Historico <> "" Then BaixaAbastecimento(False)
                Else
                    MessageBox.Show("Registro não excluído!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                LimpaTela()

                ' After the delete, shows the company's last record, or the empty state if none is
                ' left.
                If MovNotaAbastecimento.LocalizarUltimo(gEmpresa) Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    AtivaBotoes()
                Else
                    DesativaBotoes()
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                    btnNovo.Focus()
                End If

                lOpcao = 0
            End If
        End If

        If CDbl(lCxPeriodo) > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        ' Only the second assignment takes effect, so lLocal is 1 when Relatorio builds the job
        ' string.
        lLocal = 0
        lLocal = 1

        Relatorio(1)

        ' The dialog's default answer for the second copy is Yes.
        If MessageBox.Show("Deseja imprimir a segunda via?", "Impressão da Segunda Via", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            Relatorio(2)
        End If

    End Sub

    Private Sub btnNovo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnNovo.Click

        ' These correction routines run only when gNomeEmpresa matches this name pattern.
        If gNomeEmpresa Like "*ALVORADA*" Then
            CorrigeNotaZerado()
            CorrigeBaixaNotaZerado()
        End If

        GravaAuditoria(1, Name, 2, "")
        LimpaTela()
        Inclui()
        grbDados.Enabled = True
        ' With no records saved yet, focus goes to the customer field when BuscaProximoCaixa
        ' succeeds, otherwise to the date field. Later entries start at the product field, or the
        ' customer combo for one name pattern.
        If lGravados = 0 Then
            If BuscaProximoCaixa() Then
                txt_cliente.Focus()
            Else
                txtDataAbastecimento.Focus()
            End If
        Else
            If UCase(gNomeEmpresa) Like "*PRIMAVERA*" Then
                cboCliente.Focus()
            Else
                txt_produto.Focus()
            End If
        End If

        ' When a cash period is set, the fields are filled from the cash context. Period and
        ' island are stored starting at 1 and converted to indexes starting at 0, so period 2
        ' selects index 1.
        If CDbl(lCxPeriodo) > 0 Then
            Me.txtDataAbastecimento.Text = Format(lCxData, "dd/MM/yyyy")
            Me.cbo_periodo.SelectedIndex = CInt(CDbl(lCxPeriodo) - 1)
            Me.cboIlha.SelectedIndex = lCxIlha - 1
            Me.cbo_tipo_movimento.SelectedValue = lCxTipoMovimento
            Me.txt_cliente.Focus()
        End If

    End Sub

End Class
