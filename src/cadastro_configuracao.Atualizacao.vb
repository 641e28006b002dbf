' Moves configuration between this form's controls and the shared Configuracao, Setup and
' ConfiguracaoCheque objects. On load the form is centred and audited, then the form-type combo is
' filled before BuscaDados runs and the first tab is shown. AtualTabe reads the controls into
' Configuracao. It packs several flags and codes into the fixed-position string
' OutrasConfiguracoes. AtualTela through AtualTela4 do the reverse and read back the same
' character positions, so both sides must keep one layout. AtualizaMargem writes the two margin
' boxes into the cheque field pair chosen by the shared lCampo, and BuscaConfiguracaoCheque warns
' when the current company has no cheque setup.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class cadastro_configuracao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The combo is filled before the data is read because AtualTela positions it by searching the
    ''' combo's existing items; with an empty combo nothing would be selected.
    ''' </summary>
    Private Sub cadastro_configuracao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.Arrow
        Call sgp_variaveis_globais.CentraForm(Me)
        ' Records an audit entry tagged with this form's name as soon as the form opens.
        Call sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")

        Call PreencheCboFormulario()
        BuscaDados()

        ' Always opens on the first tab, whatever tab was selected while the data was being
        ' loaded.
        tab_dados.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Copies the two shared margin text boxes into the ConfiguracaoCheque coordinate pair picked
    ''' by lCampo (1 to 8). Company and cheque type are set first on every call. With lCampo outside
    ''' 1..8, only those two are updated and no coordinates change.
    ''' </summary>
    Private Sub AtualizaMargem()

        ConfiguracaoCheque.Empresa = gEmpresa
        ' If neither radio button is checked, TipoCheque keeps whatever value it already had.
        If rbtnFolhaAvulsa.Checked = True Then
            ConfiguracaoCheque.TipoCheque = 1
        ElseIf rbtnFormularioContinuo.Checked = True Then
            ConfiguracaoCheque.TipoCheque = 2
        End If

        ' lCampo is form-level state that selects which printed field the margin boxes edit;
        ' AtualTela2 resets it to 1. For example, lCampo = 4 stores the top box in
        ' FavorecidoSuperior and the left box in FavorecidoEsquerda.
        If lCampo = 1 Then
            ConfiguracaoCheque.ValorSuperior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.ValorEsquerda = fValidaValor2(txt_margem_esquerda.Text)

        ElseIf lCampo = 2 Then
            ConfiguracaoCheque.Extenso1Superior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.Extenso1Esquerda = fValidaValor2(txt_margem_esquerda.Text)

        ElseIf lCampo = 3 Then
            ConfiguracaoCheque.Extenso2Superior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.Extenso2Esquerda = fValidaValor2(txt_margem_esquerda.Text)

        ElseIf lCampo = 4 Then
            ConfiguracaoCheque.FavorecidoSuperior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.FavorecidoEsquerda = fValidaValor2(txt_margem_esquerda.Text)

        ElseIf lCampo = 5 Then
            ConfiguracaoCheque.CidadeSuperior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.CidadeEsquerda = fValidaValor2(txt_margem_esquerda.Text)

        ElseIf lCampo = 6 Then
            ConfiguracaoCheque.DiaSuperior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.DiaEsquerda = fValidaValor2(txt_margem_esquerda.Text)

        ElseIf lCampo = 7 Then
            ConfiguracaoCheque.MesSuperior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.MesEsquerda = fValidaValor2(txt_margem_esquerda.Text)

        ElseIf lCampo = 8 Then
            ConfiguracaoCheque.AnoSuperior = fValidaValor2(txt_margem_superior.Text)
            ConfiguracaoCheque.AnoEsquerda = fValidaValor2(txt_margem_esquerda.Text)
        End If

    End Sub

    ''' <summary>
    ''' Reads every control into Configuracao and Setup, ready to be saved. Val tolerates empty or
    ''' non-numeric text and yields 0. The CLng and CInt conversions instead throw on such text, so
    ''' the last-duplicate and TEF-request boxes must hold numbers.
    ''' </summary>
    Private Sub AtualTabe()
        ' Twenty-space buffer that becomes OutrasConfiguracoes. 1 is unify cash, 2 is cheque
        ' reader, 3 is TEF, 4 is short ECF and 5 is pump automation, each S or N. 6-7 is a
        ' two-digit code and 8 is ISS. 9 is the create-note flag, 10-13 and 14-17 are supplier
        ' codes, and 18-20 stay blank. The Mid statement overwrites characters in place and never
        ' changes the length.
        Dim Strings As String = "                    "

        ' Stores the ItemData of the selected combo entry, the same value AtualTela later searches
        ' for.
        Setup.TipoFormulario = Compatibility.VB6.GetItemData(cbo_formulario, cbo_formulario.SelectedIndex)

        Configuracao.QuantidadePeriodos = Val(txt_quantidade_periodo.Text)
        Configuracao.QuantidadeBico = Val(txtQuantidadeBico.Text)
        ' PularBomba is reset to 0 on every save; no control feeds it.
        Configuracao.PularBomba = 0
        Configuracao.CustoDuplicata = fValidaValor2(msk_custo_duplicata.Text)
        Configuracao.NumeroDuplicata = CLng(txtUltimaDuplicata.Text)

        If chk_unifica_caixa.CheckState = System.Windows.Forms.CheckState.Checked Then
            Mid(Strings, 1, 1) = "S"
        Else
            Mid(Strings, 1, 1) = "N"
        End If

        If chk_leitora_cheque.CheckState = System.Windows.Forms.CheckState.Checked Then
            Mid(Strings, 2, 1) = "S"
        Else
            Mid(Strings, 2, 1) = "N"
        End If

        If chk_ecf_resumido.CheckState = System.Windows.Forms.CheckState.Checked Then
            Mid(Strings, 4, 1) = "S"
        Else
            Mid(Strings, 4, 1) = "N"
        End If

        If chkAutomacaoBomba.CheckState = System.Windows.Forms.CheckState.Checked Then
            Mid(Strings, 5, 1) = "S"
        Else
            Mid(Strings, 5, 1) = "N"
        End If

        Configuracao.MensagemCobranca = txt_mensagem_cobranca.Text
        Configuracao.QuantidadeIlha = Val(txt_quantidade_ilha.Text)

        If chk_programacao_antiga.CheckState = System.Windows.Forms.CheckState.Checked Then
            Configuracao.ProgramacaoAntiga = True
        Else
            Configuracao.ProgramacaoAntiga = False
        End If

        ' "__:__" is the untouched mask, meaning no time was entered, and it is stored as
        ' midnight. A typed "18:30" becomes "18:30:00". Because midnight also means empty, a real
        ' 00:00 closing time reads back as blank.
        If msk_hora_fechamento_1.defaultText <> "__:__" Then
            Configuracao.HoraFechamento1 = Compatibility.VB6.Format(msk_hora_fechamento_1.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento1 = CDate("00:00:00")
        End If

        If msk_hora_fechamento_2.defaultText <> "__:__" Then
            Configuracao.HoraFechamento2 = Compatibility.VB6.Format(msk_hora_fechamento_2.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento2 = CDate("00:00:00")
        End If
        If msk_hora_fechamento_3.defaultText <> "__:__" Then
            Configuracao.HoraFechamento3 = Compatibility.VB6.Format(msk_hora_fechamento_3.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento3 = CDate("00:00:00")
        End If
        If msk_hora_fechamento_4.defaultText <> "__:__" Then
            Configuracao.HoraFechamento4 = Compatibility.VB6.Format(msk_hora_fechamento_4.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento4 = CDate("00:00:00")
        End If
        If msk_hora_fechamento_5.defaultText <> "__:__" Then
            Configuracao.HoraFechamento5 = Compatibility.VB6.Format(msk_hora_fechamento_5.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento5 = CDate("00:00:00")
        End If
        If msk_hora_fechamento_6.defaultText <> "__:__" Then
            Configuracao.HoraFechamento6 = Compatibility.VB6.Format(msk_hora_fechamento_6.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento6 = CDate("00:00:00")
        End If
        If msk_hora_fechamento_7.defaultText <> "__:__" Then
            Configuracao.HoraFechamento7 = Compatibility.VB6.Format(msk_hora_fechamento_7.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento7 = CDate("00:00:00")
        End If
        If msk_hora_fechamento_8.defaultText <> "__:__" Then
            Configuracao.HoraFechamento8 = Compatibility.VB6.Format(msk_hora_fechamento_8.defaultText & ":00", "HH:mm:ss")
        Else
            Configuracao.HoraFechamento8 = CDate("00:00:00")
        End If

        ' These four boolean settings map directly to CheckBox.Checked, unlike the CheckState
        ' comparisons used elsewhere.
        Configuracao.AlteraAberturaBomba = chbAlteraAberturaBomba.Checked
        Configuracao.AlteraPrecoMovimentoBomba = chbAlteraPrecoMovimentoBomba.Checked
        Configuracao.ECFBaixaEstoque = chbECFBaixaEstoque.Checked
        Configuracao.AlteracaoCaixaPeloResponsavel = chbAlteracaoCaixaPeloResponsavel.Checked
        Configuracao.NomeclaturaCaixa = txtNomeclaturaCaixa.Text

        If chk_reducao_z.CheckState = System.Windows.Forms.CheckState.Checked Then
            Configuracao.ImprimirReducaoZ = True
        Else
            Configuracao.ImprimirReducaoZ = False
        End If

        'Usado para guardar a informação de TEF ativo ou não
        If chk_tef.Checked Then
            Mid(Strings, 3, 1) = "S"
        Else
            Mid(Strings, 3, 1) = "N"
        End If

        Configuracao.QuantidadeViasTEF = Val(txt_vias_tef.Text)
        Configuracao.ControleSolicitacaoTEF = CInt(txt_solicitacao_tef.Text)

        ' Formats the code to two digits, so "7" becomes "07" and non-numeric text becomes "00". A
        ' three-digit entry such as "123" formats to "123", but only "12" fits into positions 6-7.
        Mid(Strings, 6, 2) = Format(Val(txtCodigoPgTcsEcf.Text), "00")

        If chkLegislacaoISS.Checked Then
            Mid(Strings, 8, 1) = "S"
        Else
            Mid(Strings, 8, 1) = "N"
        End If

        ' Supplier codes are zero-padded to four characters, so "45" becomes "0045" at positions
        ' 10-13. A value above 9999 keeps only its first four digits.
        Mid(Strings, 10, 4) = Format(Val(txtCodigoFornecedorFaltaCaixa.Text), "0000")
        Mid(Strings, 14, 4) = Format(Val(txtCodigoFornecedorVale.Text), "0000")

        ' Position 9 is the last slot written. The buffer is assigned to OutrasConfiguracoes only
        ' after all positions are set, so every flag written above reaches the saved string.
        If chkCriaNotaAbastecimento.Checked Then
            Mid(Strings, 9, 1) = "S"
        Else
            Mid(Strings, 9, 1) = "N"
        End If

        'Não apagar
        Configuracao.OutrasConfiguracoes = Strings

        ' CheckState 1 is Checked, so an indeterminate box (2) is saved as False here and in the
        ' comparisons below.
        If chkMovBombaCaixa.CheckState = 1 Then
            Configuracao.IntegraMovimentoBombaCaixa = True
        Else
            Configuracao.IntegraMovimentoBombaCaixa = False
        End If

        If chbAlteraPrecoProdutoVenda.CheckState = 1 Then
            Configuracao.AlteraPrecoProdutoPelaVenda = True
        Else
            Configuracao.AlteraPrecoProdutoPelaVenda = False
        End If

        If chbInverteEncerrantePlanilha.CheckState = 1 Then
            Configuracao.InverteEncerrantenaPlanilha = True
        Else
            Configuracao.InverteEncerrantenaPlanilha = False
        End If

        If chbIdentificaFuncionarioCadaCupom.CheckState = 1 Then
            Configuracao.IdentificaFuncionarioaCadaCupom = True
        Else
            Configuracao.IdentificaFuncionarioaCadaCupom = False
        End If

        If chbRelacaoNotaNoCaixa.CheckState = 1 Then
            Configuracao.RelacaoNotasnoCaixa = True
        Else
            Configuracao.RelacaoNotasnoCaixa = False
        End If

        If chkBloqueiaVendaEstoque.CheckState = 1 Then
            Configuracao.BloqueiaVendaPeloEstoque = True
        Else
            Configuracao.BloqueiaVendaPeloEstoque = False
        End If

        If chkBloqueiaVendaSubEstoque.CheckState = 1 Then
            Configuracao.BloqueiaVendaPeloSubEstoque = True
        Else
            Configuracao.BloqueiaVendaPeloSubEstoque = False
        End If


    End Sub
    ''' <summary>
    ''' Selects combo items one by one until an item's ItemData equals Setup.TipoFormulario. If no
    ''' item matches, the loop finishes with the last item selected. Each step changes the
    ''' selection, so any SelectedIndexChanged handler runs for every item passed.
    ''' </summary>
    Private Sub AtualTela()
        Dim iQtProdutos As Short

        For iQtProdutos = 0 To cbo_formulario.Items.Count - 1
            cbo_formulario.SelectedIndex = iQtProdutos

            'Se o item da combo foi encontrado, então o posiciona
            If Compatibility.VB6.GetItemData(cbo_formulario, iQtProdutos) = Setup.TipoFormulario Then
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills the first tab from Configuracao and decodes positions 1 to 5 of OutrasConfiguracoes.
    ''' If the stored string is shorter than a position, Mid returns an empty string, so that flag
    ''' shows unchecked.
    ''' </summary>
    Private Sub AtualTela2()
        tab_dados.SelectedIndex = 0

        txt_quantidade_periodo.Text = Compatibility.VB6.Format(Configuracao.QuantidadePeriodos, "0")
        txtQuantidadeBico.Text = Compatibility.VB6.Format(Configuracao.QuantidadeBico, "#0")
        ' Shown with thousands grouping and two decimals; AtualTabe reads it back through
        ' fValidaValor2.
        msk_custo_duplicata.Text = Compatibility.VB6.Format(Configuracao.CustoDuplicata, "###,##0.00")
        ' Zero decimals with the regional grouping defaults.
        txtUltimaDuplicata.Text = FormatNumber(Configuracao.NumeroDuplicata, 0, VB.TriState.UseDefault, VB.TriState.UseDefault, VB.TriState.UseDefault)

        If VB.Mid(Configuracao.OutrasConfiguracoes, 1, 1) = "S" Then
            chk_unifica_caixa.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_unifica_caixa.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If VB.Mid(Configuracao.OutrasConfiguracoes, 2, 1) = "S" Then
            chk_leitora_cheque.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_leitora_cheque.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' A database null leaves the message box with its previous text instead of failing the
        ' assignment.
        If Not IsDBNull(Configuracao.MensagemCobranca) Then txt_mensagem_cobranca.Text = Configuracao.MensagemCobranca
        txt_quantidade_ilha.Text = CStr(Configuracao.QuantidadeIlha)

        ' Position 3 also drives chk_tef in AtualTela4, which sets the same state through Checked.
        If VB.Mid(Configuracao.OutrasConfiguracoes, 3, 1) = "S" Then
            chk_tef.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_tef.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If VB.Mid(Configuracao.OutrasConfiguracoes, 4, 1) = "S" Then
            chk_ecf_resumido.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_ecf_resumido.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If VB.Mid(Configuracao.OutrasConfiguracoes, 5, 1) = "S" Then
            chkAutomacaoBomba.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkAutomacaoBomba.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Configuracao.AlteraPrecoProdutoPelaVenda Then
            chbAlteraPrecoProdutoVenda.CheckState = 1
        Else
            chbAlteraPrecoProdutoVenda.CheckState = 0
        End If

        If Configuracao.InverteEncerrantenaPlanilha Then
            chbInverteEncerrantePlanilha.CheckState = 1
        Else
            chbInverteEncerrantePlanilha.CheckState = 0
        End If

        If Configuracao.IdentificaFuncionarioaCadaCupom Then
            chbIdentificaFuncionarioCadaCupom.CheckState = 1
        Else
            chbIdentificaFuncionarioCadaCupom.CheckState = 0
        End If

        If Configuracao.RelacaoNotasnoCaixa Then
            chbRelacaoNotaNoCaixa.CheckState = 1
        Else
            chbRelacaoNotaNoCaixa.CheckState = 0
        End If

        ' Points the margin editor back at the first field pair, so the next AtualizaMargem writes
        ' ValorSuperior and ValorEsquerda.
        lCampo = 1

        CorPadrao()

    End Sub
    ''' <summary>
    ''' Fills the closing-time mask boxes and the remaining general options from Configuracao, then
    ''' refreshes control enabling.
    ''' </summary>
    Private Sub AtualTela3()
        If Configuracao.ProgramacaoAntiga Then
            chk_programacao_antiga.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_programacao_antiga.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' The comparison converts the string to a time. A stored midnight is shown as the empty
        ' mask, which AtualTabe turns back into midnight.
        If Configuracao.HoraFechamento1 = "00:00:00" Then
            msk_hora_fechamento_1.defaultText = "__:__"
        Else
            msk_hora_fechamento_1.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento1, "hh:mm")
        End If

        If Configuracao.HoraFechamento2 = "00:00:00" Then
            msk_hora_fechamento_2.defaultText = "__:__"
        Else
            msk_hora_fechamento_2.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento2, "hh:mm")
        End If

        If Configuracao.HoraFechamento3 = "00:00:00" Then
            msk_hora_fechamento_3.defaultText = "__:__"
        Else
            msk_hora_fechamento_3.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento3, "hh:mm")
        End If
        If Configuracao.HoraFechamento4 = "00:00:00" Then
            msk_hora_fechamento_4.defaultText = "__:__"
        Else
            msk_hora_fechamento_4.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento4, "hh:mm")
        End If
        If Configuracao.HoraFechamento5 = "00:00:00" Then
            msk_hora_fechamento_5.defaultText = "__:__"
        Else
            msk_hora_fechamento_5.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento5, "hh:mm")
        End If
        If Configuracao.HoraFechamento6 = "00:00:00" Then
            msk_hora_fechamento_6.defaultText = "__:__"
        Else
            msk_hora_fechamento_6.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento6, "hh:mm")
        End If
        If Configuracao.HoraFechamento7 = "00:00:00" Then
            msk_hora_fechamento_7.defaultText = "__:__"
        Else
            msk_hora_fechamento_7.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento7, "hh:mm")
        End If
        If Configuracao.HoraFechamento8 = "00:00:00" Then
            msk_hora_fechamento_8.defaultText = "__:__"
        Else
            msk_hora_fechamento_8.defaultText = Compatibility.VB6.Format(Configuracao.HoraFechamento8, "hh:mm")
        End If

        chbAlteraAberturaBomba.Checked = Configuracao.AlteraAberturaBomba
        chbAlteraPrecoMovimentoBomba.Checked = Configuracao.AlteraPrecoMovimentoBomba
        chbECFBaixaEstoque.Checked = Configuracao.ECFBaixaEstoque
        chbAlteracaoCaixaPeloResponsavel.Checked = Configuracao.AlteracaoCaixaPeloResponsavel
        txtNomeclaturaCaixa.Text = Configuracao.NomeclaturaCaixa

        If Configuracao.ImprimirReducaoZ Then
            chk_reducao_z.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_reducao_z.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' Runs after all values are loaded so that enabling is based on the loaded state.
        MostraEnabled()

    End Sub

    ''' <summary>
    ''' Fills the TEF and remaining tabs from OutrasConfiguracoes and Configuracao. The codes at
    ''' positions 6-7, 10-13 and 14-17 are shown exactly as stored, zero padding included, for
    ''' example "0045".
    ''' </summary>
    Private Sub AtualTela4()

        If VB.Mid(Configuracao.OutrasConfiguracoes, 3, 1) = "S" Then
            chk_tef.Checked = True
        Else
            chk_tef.Checked = False
        End If

        ' Assigning the numeric value to Text converts it implicitly to a string.
        txt_vias_tef.Text = Configuracao.QuantidadeViasTEF
        txt_solicitacao_tef.Text = CStr(Configuracao.ControleSolicitacaoTEF)

        txtCodigoPgTcsEcf.Text = VB.Mid(Configuracao.OutrasConfiguracoes, 6, 2)

        If VB.Mid(Configuracao.OutrasConfiguracoes, 8, 1) = "S" Then
            chkLegislacaoISS.Checked = True
        Else
            chkLegislacaoISS.Checked = False
        End If

        txtCodigoFornecedorFaltaCaixa.Text = VB.Mid(Configuracao.OutrasConfiguracoes, 10, 4)
        txtCodigoFornecedorVale.Text = VB.Mid(Configuracao.OutrasConfiguracoes, 14, 4)

        If VB.Mid(Configuracao.OutrasConfiguracoes, 9, 1) = "S" Then
            chkCriaNotaAbastecimento.Checked = True
        Else
            chkCriaNotaAbastecimento.Checked = False
        End If

        ' CheckState 1 and 0 are Checked and Unchecked, matching the CheckState = 1 test used when
        ' saving.
        If Configuracao.BloqueiaVendaPeloEstoque Then
            chkBloqueiaVendaEstoque.CheckState = 1
        Else
            chkBloqueiaVendaEstoque.CheckState = 0
        End If

        If Configuracao.BloqueiaVendaPeloSubEstoque Then
            chkBloqueiaVendaSubEstoque.CheckState = 1
        Else
            chkBloqueiaVendaSubEstoque.CheckState = 0
        End If
    End Sub

    ''' <summary>
    ''' Looks up the cheque setup for the current company and the given type. 1 is loose sheet, and
    ''' any other value is reported as continuous form.
    ''' </summary>
    Private Sub BuscaConfiguracaoCheque(ByVal pTipoCheque As Short)
        Dim sMemsagem As String

        If pTipoCheque = 1 Then
            sMemsagem = "para Folha Avulsa"
        Else
            sMemsagem = "para Formulário Contínuo"
        End If

        'Verifica se não existe a configuração de cheque 
        If ConfiguracaoCheque.LocalizarCodigo(gEmpresa, pTipoCheque) = False Then
            ' Only informs the user; the caller carries on whether or not the lookup succeeded.
            MessageBox.Show("Não existe configuração de cheque " & sMemsagem & " para esta empresa!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
