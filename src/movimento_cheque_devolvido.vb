' Maintains returned-cheque movement records for the current company (gEmpresa) through a Windows
' form: navigation, search, insert, change and delete are all delegated to the MovChequeDevolvido
' object. The form moves between a browse state (AtivaBotoes, data frame locked) and an edit state
' (Inclui or cmd_alterar_Click, with OK and Cancel shown). lOpcao records which edit is pending: 0
' browse, 1 insert, 2 change. The fields lDataEmissao, lConta and lCheque hold the key of the
' record last loaded or saved, and cancel, save and delete use that key to find the record again.
' A new entry can be prefilled from a cheque write-off picked in a ConsultaBaixaCheque dialog, and
' on OK the screen passes ValidaCampos and then VerificaLiberacaoDigitacao2 before AtualTabe
' copies it into the record.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class movimento_cheque_devolvido
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' When nonzero at Load, the Load handler skips the whole re-initialisation and only resets
    ''' this flag to 0. A company switch since the last load forces it to 0 first.
    ''' </summary>
    Dim lFlagMovimento As Short
    ''' <summary>
    ''' Pending action: 0 browse, 1 insert (set by Inclui), 2 change (set by cmd_alterar_Click).
    ''' cmd_ok_Click branches on it, and the account and cheque Leave handlers act only while it is
    ''' 1.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Company captured at the last full Load, compared with gEmpresa to detect that the user
    ''' switched company.
    ''' </summary>
    Dim lEmpresa As Short
    Dim lDataDigitacao As Date
    ''' <summary>
    ''' Emission date of the remembered record key, paired with lConta and lCheque in every
    ''' LocalizarRegistro, Alterar and Excluir call.
    ''' </summary>
    Dim lDataEmissao As Date
    ''' <summary>
    ''' Saved period and movement type, read back by MostraDadosInicial.
    ''' </summary>
    Dim lPeriodo As String
    Dim lTipoMovimento As String
    ''' <summary>
    ''' Typing order of the current record. On insert it becomes the value LocalizarOrdemDigitacao
    ''' returns for the same date, period and type, plus one.
    ''' </summary>
    Dim lOrdem As Short
    Dim lConta As String
    Dim lCheque As String
    Dim lTotal As Decimal
    ''' <summary>
    ''' Set to 1 after the first insert. From then on LimpaTela keeps the dates, period and movement
    ''' type, so consecutive entries reuse that header.
    ''' </summary>
    Dim lGravados As Short
    Dim lDados As String
    ''' <summary>
    ''' Barcode segments with fixed widths of 8, 10 and 12 characters. LimpaTela fills them with
    ''' zeros and LeituraCheque cuts them from the reader line. AtualTabe stores them and also takes
    ''' the first 7 characters of the third segment as BancoAgencia.
    ''' </summary>
    Dim lCodigoBarra1 As String
    Dim lCodigoBarra2 As String
    Dim lCodigoBarra3 As String
    Dim lQtdPeriodo As Short
    ''' <summary>
    ''' Bank and situation objects only build the DataSets that feed the two lookup combos in Load.
    ''' </summary>
    Dim Banco As New CadastroDLL.cBanco
    Dim SituacaoChequeDevolvido As New CadastroDLL.cSituacaoChequeDevolvido
    ''' <summary>
    ''' Write-off record used only to prefill a new entry in cmd_novo_Click and AtualTelaBaixa.
    ''' </summary>
    Dim MovBaixaCheque As New CadastroDLL.cMovimentoBaixaCheque
    ''' <summary>
    ''' Record object that holds the current returned-cheque row. Every navigation, save and delete
    ''' moves or changes it, and AtualTela reads from it.
    ''' </summary>
    Dim MovChequeDevolvido As New CadastroDLL.cMovimentoChequeDevolvido

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The form's KeyDown is wired here by hand. It passes each key event to TeclaFuncao
        ' together with the OK and Exit buttons.
        AddHandler MyBase.KeyDown, AddressOf movimento_cheque_devolvido_KeyDown
    End Sub

    Private Sub movimento_cheque_devolvido_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Releases the two movement objects when the form closes.
        Finaliza()
    End Sub

    Private Sub movimento_cheque_devolvido_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)

        ' Both combos are bound to DataViews, so SelectedValue is the Codigo column. AtualTela,
        ' AtualTelaBaixa, LimpaTela and ValidaCampos all work through that code.
        cboBanco.DataSource = Banco.MontaDS("SELECT Codigo, Nome FROM Bancos ORDER BY Nome").Tables("Bancos").DefaultView
        cboBanco.DisplayMember = "Nome"
        cboBanco.ValueMember = "Codigo"

        cboSituacao.DataSource = SituacaoChequeDevolvido.MontaDS("SELECT Codigo, Nome FROM Situacao_Cheque_Devolvido ORDER BY Nome").Tables("Situacao_Cheque_Devolvido").DefaultView
        cboSituacao.DisplayMember = "Nome"
        cboSituacao.ValueMember = "Codigo"

        ' The period and movement-type combos must be filled before any record is shown, because
        ' AtualTela selects entries in them by index and by ItemData.
        PreencheCboPeriodo()
        PreencheCboTipoMovimento()

        ' A different company from the one captured last time forces a full re-initialisation even
        ' if lFlagMovimento was set.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If
        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            lGravados = 0
            DesativaBotoes()
            ' Opens on the company's last record. With no records, only New and Exit stay enabled
            ' and the navigation frame stays hidden.
            If MovChequeDevolvido.LocalizarUltimo(gEmpresa) Then
                AtualTela()
                AtivaBotoes()
            Else
                cmd_novo.Enabled = True
                cmd_sair.Enabled = True
            End If
            If cmd_novo.Enabled = True Then cmd_novo.Focus()
        Else
            lFlagMovimento = 0
        End If
        ' Restores the arrow cursor whichever branch ran.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Copies the screen into MovChequeDevolvido just before Incluir or Alterar. On insert,
    ''' cmd_ok_Click sets lOrdem before calling it, because OrdemDigitacao is taken from that field.
    ''' </summary>
    Private Sub AtualTabe()
        With MovChequeDevolvido
            .Empresa = gEmpresa
            .CodigoBanco = cboBanco.SelectedValue
            .NumeroConta = txt_conta.Text
            .NumeroCheque = txt_cheque.Text
            ' Val reads the leading number of the combo text. Period '3' gives 3, '2 - Caixa de
            ' Óleos/Diversos' gives 2 and '1 Caixa de combustíveis' gives 1.
            .Periodo = Val(cbo_periodo.Text)
            .TipoMovimento = Val(cbo_tipo_movimento.Text)
            .Valor = CType(fValidaValor2(msk_valor.Text), Decimal)
            .DataVencimento = txtDataVencimento.Text
            .DataEmissao = txtDataEmissao.Text
            .DataDigitacao = txtDataDigitacao.Text
            .Emitente = txt_emitente.Text
            .OrdemDigitacao = lOrdem
            .CodigoBarra1 = lCodigoBarra1
            .CodigoBarra2 = lCodigoBarra2
            .CodigoBarra3 = lCodigoBarra3
            ' BancoAgencia is the first 7 characters of the third barcode segment. With the zero
            ' default from LimpaTela it becomes '0000000'.
            .BancoAgencia = Mid(lCodigoBarra3, 1, 7)
            .DataDevolucao = txtDataDevolucao.Text
            .MotivoDevolucao = txt_motivo_devolucao.Text
            .Situacao = cboSituacao.SelectedValue

            'Verifica o tipo de pessoa, sera utilizado no processamento da geracao do arquivo txt.
            If txtCnpjCpf.Text.Length = 14 Then
                ' Lengths 14 and 18 are the masked forms the screen code pairs with CPF and CNPJ.
                ' Any other length leaves CnpjCpf as it already was on the object.
                .CnpjCpf = fDesmascaraCPF(txtCnpjCpf.Text)
            ElseIf txtCnpjCpf.Text.Length = 18 Then
                .CnpjCpf = fDesmascaraCNPJ(txtCnpjCpf.Text)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Browse state. New, Alter and Delete are enabled unless the access level is above 4 and
    ''' gEmpresa lies outside gCfgEmpresaI..gCfgEmpresaF. For example, level 5 with company 12 and a
    ''' range of 1..10 disables all three, while Search and Exit stay enabled.
    ''' </summary>
    Private Sub AtivaBotoes()
        cmd_novo.Enabled = True
        cmd_alterar.Enabled = True
        cmd_excluir.Enabled = True
        If gNivelAcesso > 4 Then
            If gEmpresa < gCfgEmpresaI Or gEmpresa > gCfgEmpresaF Then
                cmd_novo.Enabled = False
                cmd_alterar.Enabled = False
                cmd_excluir.Enabled = False
            End If
        End If
        cmd_pesquisa.Enabled = True
        cmd_sair.Enabled = True
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
    End Sub

    ''' <summary>
    ''' Loads the current record of MovChequeDevolvido into the remembered key fields and the
    ''' controls, then locks the data frame and re-applies the Alter/Delete rights. Navigation,
    ''' search, cancel and every save end here.
    ''' </summary>
    Private Sub AtualTela()
        lDataDigitacao = MovChequeDevolvido.DataDigitacao
        lDataEmissao = MovChequeDevolvido.DataEmissao
        lPeriodo = MovChequeDevolvido.Periodo
        lTipoMovimento = MovChequeDevolvido.TipoMovimento
        lOrdem = MovChequeDevolvido.OrdemDigitacao
        lConta = MovChequeDevolvido.NumeroConta
        lCheque = MovChequeDevolvido.NumeroCheque
        lCodigoBarra1 = MovChequeDevolvido.CodigoBarra1
        lCodigoBarra2 = MovChequeDevolvido.CodigoBarra2
        lCodigoBarra3 = MovChequeDevolvido.CodigoBarra3
        Dim lTipo As Short

        txtDataDigitacao.Text = fMascaraData(MovChequeDevolvido.DataDigitacao)
        txtDataEmissao.Text = fMascaraData(MovChequeDevolvido.DataEmissao)
        ' Period n sits at index n-1 because PreencheCboPeriodo lists 1..4 in order, so a stored
        ' period of 3 selects index 2.
        cbo_periodo.SelectedIndex = CType(MovChequeDevolvido.Periodo, Double) - 1
        ' Walks the movement-type items and stops on the one whose ItemData equals the stored
        ' type. Each miss clears the selection, so an unknown type leaves nothing selected.
        For lTipo = 0 To cbo_tipo_movimento.Items.Count - 1
            cbo_tipo_movimento.SelectedIndex = lTipo
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cbo_tipo_movimento, lTipo) = CType(MovChequeDevolvido.TipoMovimento, Double) Then
                Exit For
            Else
                cbo_tipo_movimento.SelectedIndex = -1
            End If
        Next

        ' The bank combo is set to 0 before the stored code, the same value LimpaTela uses to
        ' blank it.
        cboBanco.SelectedValue = 0
        cboBanco.SelectedValue = MovChequeDevolvido.CodigoBanco
        txt_conta.Text = MovChequeDevolvido.NumeroConta
        txt_cheque.Text = MovChequeDevolvido.NumeroCheque
        msk_valor.Text = VB6.Format(MovChequeDevolvido.Valor, "###,##0.00")
        txtDataVencimento.Text = fMascaraData(MovChequeDevolvido.DataVencimento)
        txt_emitente.Text = MovChequeDevolvido.Emitente

        'Verifica o tipo de pessoa, sera utilizado no processamento da geracao do arquivo txt.
        txtCnpjCpf.Text = MovChequeDevolvido.CnpjCpf
        ' Stored documents are digits only. Eleven digits are shown with the CPF mask, 14 with the
        ' CNPJ mask, and any other length stays raw.
        If MovChequeDevolvido.CnpjCpf.Length = 11 Then
            txtCnpjCpf.Text = fMascaraCPF(MovChequeDevolvido.CnpjCpf)
        ElseIf MovChequeDevolvido.CnpjCpf.Length = 14 Then
            txtCnpjCpf.Text = fMascaraCNPJ(MovChequeDevolvido.CnpjCpf)
        End If

        txtDataDevolucao.Text = fMascaraData(MovChequeDevolvido.DataDevolucao)
        txt_motivo_devolucao.Text = MovChequeDevolvido.MotivoDevolucao
        ' The total label is for the company, emission date, period and movement type now on
        ' screen. It therefore depends on the date and combos having been set just above, and it
        ' fails if the emission date text does not convert to a Date.
        lbl_total.Text = VB6.Format(MovChequeDevolvido.TotalPeriodo(gEmpresa, CType(txtDataEmissao.Text, Date), Val(cbo_periodo.Text), Val(cbo_tipo_movimento.Text)), "###,##0.00")
        cboSituacao.SelectedValue = 0
        cboSituacao.SelectedValue = MovChequeDevolvido.Situacao
        ' Data stays read-only until Alter or New unlocks the frame.
        frm_dados.Enabled = False
        VerificaLiberacaoDigitacao()
    End Sub

    ''' <summary>
    ''' Prefills a new entry from the write-off record found by cmd_novo_Click. The write-off
    ''' emission date fills both the typing and emission dates, and the devolution date, reason and
    ''' situation stay as LimpaTela left them.
    ''' </summary>
    Private Sub AtualTelaBaixa()
        txtDataDigitacao.Text = fMascaraData(MovBaixaCheque.DataEmissao)
        txtDataEmissao.Text = fMascaraData(MovBaixaCheque.DataEmissao)
        cbo_periodo.SelectedIndex = Val(MovBaixaCheque.Periodo) - 1
        Dim lTipo As Short

        For lTipo = 0 To cbo_tipo_movimento.Items.Count - 1
            cbo_tipo_movimento.SelectedIndex = lTipo
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cbo_tipo_movimento, lTipo) = Val(MovBaixaCheque.TipoMovimento) Then
                Exit For
            Else
                cbo_tipo_movimento.SelectedIndex = -1
            End If
        Next

        cboBanco.SelectedValue = 0
        ' The bank code is the first 3 characters of BancoAgencia converted to Short, so '0010123'
        ' selects bank 1.
        cboBanco.SelectedValue = CType(Mid(MovBaixaCheque.BancoAgencia, 1, 3), Short)
        txt_conta.Text = MovBaixaCheque.NumeroConta
        txt_cheque.Text = MovBaixaCheque.NumeroCheque
        msk_valor.Text = VB6.Format(MovBaixaCheque.Valor, "###,##0.00")
        txtDataVencimento.Text = fMascaraData(MovBaixaCheque.DataVencimento)
        txt_emitente.Text = MovBaixaCheque.Emitente

        'Verifica o tipo de pessoa, sera utilizado no processamento da geracao do arquivo txt.
        txtCnpjCpf.Text = MovBaixaCheque.CpfCnpj
        If MovBaixaCheque.CpfCnpj.Length = 11 Then
            txtCnpjCpf.Text = fMascaraCPF(MovBaixaCheque.CpfCnpj)
        ElseIf MovBaixaCheque.CpfCnpj.Length = 14 Then
            txtCnpjCpf.Text = fMascaraCNPJ(MovBaixaCheque.CpfCnpj)
        End If
    End Sub

    ''' <summary>
    ''' Edit or empty state. Every command button is disabled and the navigation frame is hidden,
    ''' and each caller re-enables the buttons it needs.
    ''' </summary>
    Private Sub DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_pesquisa.Enabled = False
        cmd_sair.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
    End Sub

    ''' <summary>
    ''' Drops the references to the two movement objects, so nothing may use them after the form
    ''' closes.
    ''' </summary>
    Private Sub Finaliza()
        MovBaixaCheque = Nothing
        MovChequeDevolvido = Nothing
    End Sub

    ''' <summary>
    ''' Marks an insert as pending and shows OK and Cancel. cmd_novo_Click calls this before
    ''' LimpaTela.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
    End Sub

    ''' <summary>
    ''' Status 4 reports that no cheque was inserted. Status 1 reads the first line of the reader's
    ''' return file into lDados and cuts fields from it. Any other status is shown with its value.
    ''' </summary>
    Private Sub LeituraCheque()
        Dim Retorno As Object
        Dim Dir As String

        Dir = Retorno
        If Dir = 4 Then
            MsgBox("Cheque Não Inserido!")
        ElseIf Dir = 1 Then
            FileOpen(1, "\VB5\SGP\DATA\DR10.RET", OpenMode.Input)
            lDados = LineInput(1)
            FileClose(1)
            ' Positions are 1-based: the account is characters 25-32, the cheque number 14-19, and
            ' the barcode segments 2-9, 11-20 and 22-33.
            txt_conta.Text = Mid(lDados, 25, 8)
            txt_cheque.Text = Mid(lDados, 14, 6)
            lCodigoBarra1 = Mid(lDados, 2, 8)
            lCodigoBarra2 = Mid(lDados, 11, 10)
            lCodigoBarra3 = Mid(lDados, 22, 12)
        Else
            MessageBox.Show("Erro não identificado! " & Dir)
        End If
    End Sub

    ''' <summary>
    ''' Clears the entry fields. The header group (typing and emission dates, period, type) survives
    ''' once lGravados is 1, so a second insert only needs the cheque data.
    ''' </summary>
    Private Sub LimpaTela()
        If lGravados = 0 Then
            txtDataDigitacao.Text = ""
            txtDataEmissao.Text = ""
            cbo_periodo.SelectedIndex = -1
            cbo_tipo_movimento.SelectedIndex = -1
        End If
        cboBanco.SelectedValue = 0
        txt_conta.Text = ""
        txt_cheque.Text = ""
        msk_valor.Text = ""
        txtDataVencimento.Text = ""
        txt_emitente.Text = ""
        txtCnpjCpf.Text = ""
        txtDataDevolucao.Text = ""
        txt_motivo_devolucao.Text = ""
        cboSituacao.SelectedValue = 0
        ' Barcode segments are reset to zero strings of their fixed widths, which keeps the
        ' 8/10/12 lengths that ValidaCodigoBarra checks.
        lCodigoBarra1 = "00000000"
        lCodigoBarra2 = "0000000000"
        lCodigoBarra3 = "000000000000"
    End Sub

    ''' <summary>
    ''' Puts the saved typing and emission dates, period and movement type back on the screen from
    ''' the l-prefixed fields.
    ''' </summary>
    Private Sub MostraDadosInicial()
        txtDataDigitacao.Text = fMascaraData(CType(lDataDigitacao, String))
        txtDataEmissao.Text = fMascaraData(CType(lDataEmissao, String))

        cbo_periodo.Text = lPeriodo
        Dim lTipo As Short
        For lTipo = 0 To cbo_tipo_movimento.Items.Count - 1
            cbo_tipo_movimento.SelectedIndex = lTipo
            ' Compares the selected value with the saved type, clearing the selection on each miss
            ' so that no match leaves nothing selected.
            If cbo_tipo_movimento.SelectedValue = CType(lTipoMovimento, Double) Then
                Exit For
            Else
                cbo_tipo_movimento.SelectedIndex = -1
            End If
        Next
    End Sub


    ''' <summary>
    ''' Binds the period combo to four Divisions items named '1'..'4' with ids 1..4. Because the
    ''' displayed name equals the id, Val(cbo_periodo.Text) and SelectedIndex + 1 give the same
    ''' period.
    ''' </summary>
    Private Sub PreencheCboPeriodo()
        'Preenche o combo periodo com valores comecando em 1 e indo ate 4 (qtdPeriodo)
        Dim listaDivisions As New ArrayList()
        Dim i As Integer
        Dim qtdPeriodos As Integer = 4

        'Limpa a caixa de combinacao
        cbo_periodo.Items.Clear()

        For i = 1 To qtdPeriodos
            listaDivisions.Add(New Divisions(i.ToString(), i))
        Next

        cbo_periodo.DataSource = listaDivisions
        cbo_periodo.DisplayMember = "getName"
        cbo_periodo.ValueMember = "getId"
    End Sub

    ''' <summary>
    ''' Each item carries its number as ItemData, which AtualTela, AtualTelaBaixa and cmd_ok_Click
    ''' read back with GetItemData. The leading digit of each text is what Val extracts in
    ''' AtualTabe.
    ''' </summary>
    Private Sub PreencheCboTipoMovimento()
        ' Preenche o combo de tipo de movimento
        cbo_tipo_movimento.Items.Clear()
        cbo_tipo_movimento.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("1 Caixa de combustíveis", 1))
        cbo_tipo_movimento.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("2 - Caixa de Óleos/Diversos", 2))
        cbo_tipo_movimento.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("3 - Cheque Inclusão", 3))
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure, showing a message and
    ''' focusing that control. It returns -1 (True) when all checks pass and 0 otherwise, and
    ''' cmd_ok_Click uses the result directly in an If.
    ''' </summary>
    Private Function ValidaCampos() As Short
        Dim lPrazo As Short
        Dim lOK As Short

        lOK = 0
        ' The term in days is computed only when both dates parse. Otherwise lPrazo stays 0 and
        ' never triggers the 60-day question.
        If IsDate(txtDataEmissao.Text) And IsDate(txtDataVencimento.Text) Then
            lPrazo = DateDiff(DateInterval.Day, CType(txtDataEmissao.Text, Date), CType(txtDataVencimento.Text, Date))
        End If
        If Not IsDate(txtDataDigitacao.Text) Then
            MessageBox.Show("Informe a data de digitação.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataDigitacao.Focus()
        ElseIf Not IsDate(txtDataEmissao.Text) Then
            MessageBox.Show("Informe a data de emissão.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataEmissao.Focus()
        ElseIf cbo_periodo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o período.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_periodo.Focus()
        ElseIf cbo_tipo_movimento.SelectedIndex = -1 Then
            MessageBox.Show("Informe o tipo de movimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cbo_tipo_movimento.Focus()
        ElseIf Not cboBanco.SelectedValue > 0 Then
            MessageBox.Show("Selecione um banco.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboBanco.Focus()
        ElseIf Not Val(txt_conta.Text) > 0 Then
            MessageBox.Show("Informe o número da conta.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_conta.Focus()
        ElseIf Not Val(txt_cheque.Text) > 0 Then
            MessageBox.Show("Informe o número do cheque.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_cheque.Focus()
        ElseIf fValidaValor2(msk_valor.Text) <= 0 Then
            MessageBox.Show("Informe o valor do cheque.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            msk_valor.Focus()
        ElseIf Not IsDate(txtDataVencimento.Text) Then
            MessageBox.Show("Informe a data de vencimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataVencimento.Focus()
        ElseIf CType(txtDataVencimento.Text, Date) < CType(txtDataEmissao.Text, Date) Then
            MessageBox.Show("Data de vencimento deve ser maior ou igual a " & txtDataEmissao.Text & ".", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataVencimento.Focus()
        ElseIf txt_emitente.Text = "" Then
            MessageBox.Show("Informe o nome do emitente.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_emitente.Focus()
        ElseIf Not (txtCnpjCpf.Text.Length = 14 Or txtCnpjCpf.Text.Length = 18) Then
            MessageBox.Show("Informe corretamente o CNPJ ou CPF do emitente.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCnpjCpf.Focus()
        ElseIf Not IsDate(txtDataDevolucao.Text) Then
            MessageBox.Show("Informe a data da devolução.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataDevolucao.Focus()
        ElseIf txt_motivo_devolucao.Text = "" Then
            MessageBox.Show("Informe o motivo da devolução.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_motivo_devolucao.Focus()
        ElseIf Not cboSituacao.SelectedValue > 0 Then
            MessageBox.Show("Selecione uma Situação.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboSituacao.Focus()
        ElseIf lPrazo > 60 Then
            If MessageBox.Show("Este cheque está com mais de 60 dias de prazo." & Chr(13) & "Cheque com " & CInt(lPrazo) & " dia(s)." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Confirma mesmo assim?", "Prazo de Cheque Incorreto!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                txtDataVencimento.Focus()
            Else
                lOK = -1
            End If
        Else
            lOK = -1
        End If
        Return lOK
    End Function

    ''' <summary>
    ''' True only when the three barcode segments are 8, 10 and 12 characters long and every
    ''' character is an ASCII digit (codes 48-57).
    ''' </summary>
    Private Function ValidaCodigoBarra() As Boolean
        Dim lOK As Boolean
        Dim i As Short

        lOK = True
        If Len(lCodigoBarra1) <> 8 Or Len(lCodigoBarra2) <> 10 Or Len(lCodigoBarra3) <> 12 Then
            lOK = False
        Else
            For i = 1 To 8
                If Asc(Mid(lCodigoBarra1, i, 1)) < 48 Or Asc(Mid(lCodigoBarra1, i, 1)) > 57 Then
                    lOK = False
                    ' A non-digit in the first two segments leaves through Exit Function, which
                    ' returns the default False. In the third segment the loop exits and lOK is
                    ' returned.
                    Exit Function
                End If
            Next
            For i = 1 To 10
                If Asc(Mid(lCodigoBarra2, i, 1)) < 48 Or Asc(Mid(lCodigoBarra2, i, 1)) > 57 Then
                    lOK = False
                    Exit Function
                End If
            Next
            For i = 1 To 12
                If Asc(Mid(lCodigoBarra3, i, 1)) < 48 Or Asc(Mid(lCodigoBarra3, i, 1)) > 57 Then
                    lOK = False
                    Exit For
                End If
            Next
        End If
        Return lOK
    End Function

    ''' <summary>
    ''' Same rule as AtivaBotoes, applied only to Alter and Delete: they are enabled at access level
    ''' 4 or below, or when the company lies inside the configured range.
    ''' </summary>
    Private Sub VerificaLiberacaoDigitacao()
        If gNivelAcesso <= 4 Or (gEmpresa >= gCfgEmpresaI And gEmpresa <= gCfgEmpresaF) Then
            cmd_alterar.Enabled = True
            cmd_excluir.Enabled = True
        Else
            cmd_alterar.Enabled = False
            cmd_excluir.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' At level 4 or below everything is allowed. Above that, the emission date must fall within
    ''' gCfgDataI..gCfgDataF and the period within gCfgPeriodoI..gCfgPeriodoF, and the first
    ''' violation shows a message, focuses the field and returns False.
    ''' </summary>
    Private Function VerificaLiberacaoDigitacao2() As Boolean
        Dim lVolta As Boolean
        lVolta = False
        If gNivelAcesso <= 4 Then
            lVolta = True
        Else
            If CType(txtDataEmissao.Text, Date) < gCfgDataI Or CType(txtDataEmissao.Text, Date) > gCfgDataF Then
                MessageBox.Show("A data de emissão deve estar entre " & VB6.Format(gCfgDataI, "dd/mm/yyyy") & " a " & VB6.Format(gCfgDataF, "dd/mm/yyyy") & ".", "Digitação Não Autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDataEmissao.Focus()
            ElseIf cbo_periodo.Text < gCfgPeriodoI Or cbo_periodo.Text > gCfgPeriodoF Then
                MessageBox.Show("O período deve estar entre " & gCfgPeriodoI & " ao " & gCfgPeriodoF & ".", "Digitação Não Autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cbo_periodo.Focus()
            Else
                lVolta = True
            End If
        End If
        Return lVolta
    End Function

    ''' <summary>
    ''' Enters change mode (lOpcao 2) with the data frame unlocked. The key of the record being
    ''' changed is still in lDataEmissao, lConta and lCheque, and Alterar receives it on OK.
    ''' </summary>
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        lOpcao = 2
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        msk_valor.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        ' Moves the record object one step back. Failing at the first record shows a message and
        ' leaves the screen unchanged.
        If MovChequeDevolvido.LocalizarAnterior Then
            AtualTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_proximo.Focus()
        End If
    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        LimpaTela()
        ' Returns to the record whose key was last saved. If that record no longer exists, the
        ' form falls back to the empty state.
        If MovChequeDevolvido.LocalizarRegistro(gEmpresa, lDataEmissao, lConta, lCheque) Then
            AtualTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If
        ' Back to browse mode in both branches, so a later OK click has no pending action.
        lOpcao = 0
    End Sub

    ''' <summary>
    ''' Deletes by the remembered key, not the screen, after a confirmation that defaults to No. An
    ''' empty lConta means no record was loaded, and then nothing happens. On success the last
    ''' record is shown, or the empty state when none remain.
    ''' </summary>
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        If lConta <> "" Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                If MovChequeDevolvido.Excluir(gEmpresa, lDataEmissao, lConta, lCheque) Then
                    LimpaTela()
                    If MovChequeDevolvido.LocalizarUltimo(gEmpresa) Then
                        AtualTela()
                        AtivaBotoes()
                    Else
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MessageBox.Show("Registro não excluido!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts an insert and then opens the write-off lookup, whose pick comes back in gString with
    ''' parts 1-3 as emission date, account and cheque. A found write-off prefills the screen. An
    ''' empty gString starts typing at the typing date.
    ''' </summary>
    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
        frm_dados.Enabled = True
        Inclui()
        LimpaTela()
        Dim f As New ConsultaBaixaCheque
        f.ShowDialog()
        If Len(gString) > 0 Then
            Dim lBaixaEmissao As Date = CDate(RetiraGString(1))
            Dim lBaixaConta As String = RetiraGString(2)
            Dim lBaixaCheque As String = RetiraGString(3)
            If MovBaixaCheque.LocalizarRegistro(gEmpresa, lBaixaEmissao, lBaixaConta, lBaixaCheque) Then
                AtualTelaBaixa()
                txtDataDevolucao.Focus()
                ' Leaving here keeps focus on the devolution date instead of falling through to
                ' the typing date.
                Exit Sub
            Else
                LimpaTela()
                MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        txtDataDigitacao.Focus()
    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' Any runtime error during validation or saving, such as a failed date conversion, jumps
        ' to Daqui and is only shown as a message. The buttons and lOpcao stay as they were when
        ' the error happened.
        On Error GoTo Daqui

        If ValidaCampos() Then
            If VerificaLiberacaoDigitacao2() Then
                ' Browse buttons come back before the save, so they are restored even when Incluir
                ' or Alterar fails.
                AtivaBotoes()
                If lOpcao = 1 Then
                    ' The new typing order is what LocalizarOrdemDigitacao returns for this
                    ' company, emission date, period and type, plus one; a return of 4 gives 5.
                    lOrdem = MovChequeDevolvido.LocalizarOrdemDigitacao(gEmpresa, CType(txtDataEmissao.Text, Date), CStr(Val(cbo_periodo.Text)), CStr(Val(cbo_tipo_movimento.Text))) + 1
                    ' From now on LimpaTela keeps the header fields for the next entry.
                    lGravados = 1
                    AtualTabe()
                    If MovChequeDevolvido.Incluir Then
                        ' The remembered key is updated from the screen only after a successful
                        ' save, so the lookup below finds the new record.
                        lDataEmissao = CType(txtDataEmissao.Text, Date)
                        lPeriodo = Val(CType(VB6.GetItemData(cbo_periodo, cbo_periodo.SelectedIndex), String))
                        lTipoMovimento = CType(VB6.GetItemData(cbo_tipo_movimento, cbo_tipo_movimento.SelectedIndex), String)
                        lOrdem = lOrdem
                        lConta = Val(txt_conta.Text)
                        lCheque = Val(txt_cheque.Text)
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    If lOpcao = 2 Then
                        AtualTabe()
                        ' Alterar receives the old key, so a changed emission date, account or
                        ' cheque still reaches the original row.
                        If MovChequeDevolvido.Alterar(gEmpresa, lDataEmissao, lConta, lCheque) Then
                            ' After the change, the remembered key follows the edited values so
                            ' the reload below finds the row under its new key.
                            lDataEmissao = CType(txtDataEmissao.Text, Date)
                            lPeriodo = Val(CType(VB6.GetItemData(cbo_periodo, cbo_periodo.SelectedIndex), String))
                            lTipoMovimento = CType(VB6.GetItemData(cbo_tipo_movimento, cbo_tipo_movimento.SelectedIndex), String)
                            lOrdem = lOrdem
                            lConta = Val(txt_conta.Text)
                            lCheque = Val(txt_cheque.Text)
                        Else
                            MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
                ' Whether or not the save worked, the record at the remembered key is reloaded. A
                ' failed insert therefore shows the record that was displayed before New.
                If MovChequeDevolvido.LocalizarRegistro(gEmpresa, lDataEmissao, lConta, lCheque) Then
                    AtualTela()
                Else
                    LimpaTela()
                    MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                lOpcao = 0
                cmd_novo.Focus()
            End If
        End If
        Exit Sub

Daqui:
        MessageBox.Show(ErrorToString())
    End Sub

    ''' <summary>
    ''' The search dialog returns its pick through gString, as in cmd_novo_Click. The parsed key
    ''' becomes the remembered key even when the record is then not found.
    ''' </summary>
    Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click
        Dim f As New ConChequeDevolvido
        f.ShowDialog()
        If Len(gString) > 0 Then
            lDataEmissao = CDate(RetiraGString(1))
            lConta = RetiraGString(2)
            lCheque = RetiraGString(3)
            If MovChequeDevolvido.LocalizarRegistro(gEmpresa, lDataEmissao, lConta, lCheque) Then
                AtualTela()
            Else
                LimpaTela()
                MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        ' Jumps to the company's first record and moves focus to Next.
        If MovChequeDevolvido.LocalizarPrimeiro(gEmpresa) Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        ' Steps forward. At the end of the file a message appears and focus moves to Previous.
        If MovChequeDevolvido.LocalizarProximo Then
            AtualTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        ' Jumps to the company's last record and moves focus to Previous.
        If MovChequeDevolvido.LocalizarUltimo(gEmpresa) Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next field in entry order and is swallowed. Setting KeyAscii to 0
    ''' is what marks the key as handled.
    ''' </summary>
    Private Sub cbo_periodo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_periodo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            cbo_tipo_movimento.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub cbo_tipo_movimento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_tipo_movimento.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter skips straight to the value field.
        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_valor.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub cboBanco_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBanco.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter after choosing the bank goes to the account number.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_conta.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub cboSituacao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSituacao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Situation is the last field, so Enter lands on OK.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub msk_valor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles msk_valor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' A typed point is replaced by a comma, so either key enters the decimal comma used by the
        ' '###,##0.00' format.
        If KeyAscii = 46 Then
            KeyAscii = 44
            eventArgs.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txtDataVencimento.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub msk_valor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_valor.Leave
        ' Reformats with two decimals only when Val reads a positive number. Val stops at the
        ' first comma, so '1234,5' tests as 1234 and an empty or zero field is left as typed.
        If Val(msk_valor.Text) > 0 Then
            msk_valor.Text = VB6.Format(msk_valor.Text, "###,##0.00")
        End If
    End Sub

    Private Sub txt_cheque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_cheque.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter goes to the issuer. KeyAscii is then passed to ValidaInteiro before the final zero
        ' check discards the key.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_emitente.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txt_cheque_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_cheque.Leave
        ' Only during an insert with a valid emission date, it warns and refocuses when this
        ' company already has that emission date, account and cheque. The warning alone does not
        ' stop OK.
        If lOpcao = 1 AndAlso IsDate(txtDataEmissao.Text) Then
            If MovChequeDevolvido.ExisteRegistro(gEmpresa, CType(txtDataEmissao.Text, Date), txt_conta.Text, txt_cheque.Text) Then
                MessageBox.Show("Cheque já cadastrado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_cheque.Focus()
            End If
        End If
    End Sub

    Private Sub txt_conta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_conta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter goes to the cheque number, with the same ValidaInteiro step as the cheque field.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_cheque.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txt_conta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_conta.Leave
        Dim lEmitente As String

        ' During an insert with an empty issuer, fills it with the name LocalizarConta returns for
        ' the typed account. An empty result leaves it blank, and a name typed earlier is never
        ' overwritten.
        If lOpcao = 1 And txt_emitente.Text = "" Then
            lEmitente = MovChequeDevolvido.LocalizarConta(txt_conta.Text)
            If lEmitente <> "" Then
                txt_emitente.Text = lEmitente
            End If
        End If
    End Sub

    Private Sub txt_emitente_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_emitente.Enter
        ' Selects the whole text on entry, so typing replaces the previous issuer.
        txt_emitente.SelectionStart = 0
        txt_emitente.SelectionLength = Len(txt_emitente.Text)
    End Sub

    Private Sub txt_emitente_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_emitente.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter goes to the CNPJ/CPF field.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCnpjCpf.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txt_motivo_devolucao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_motivo_devolucao.Enter
        ' Selects the whole reason on entry so it can be retyped.
        txt_motivo_devolucao.SelectionStart = 0
        txt_motivo_devolucao.SelectionLength = Len(txt_motivo_devolucao.Text)
    End Sub

    Private Sub txt_motivo_devolucao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_motivo_devolucao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter goes to the situation combo.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboSituacao.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Dates are edited unmasked. Entering strips the mask and selects the first 4 characters, and
    ''' the matching Leave handler re-applies fMascaraData.
    ''' </summary>
    Private Sub txtDataDevolucao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataDevolucao.Enter
        txtDataDevolucao.Text = fDesmascaraData(txtDataDevolucao.Text)
        txtDataDevolucao.SelectionStart = 0
        txtDataDevolucao.SelectionLength = 4
    End Sub

    Private Sub txtDataDevolucao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataDevolucao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter goes to the reason; keys then pass through ValidaInteiro like the other date
        ' fields.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_motivo_devolucao.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataDigitacao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataDigitacao.Enter
        ' An invalid typing date defaults to gDataDef before the mask is stripped.
        If Not IsDate(txtDataDigitacao.Text) Then
            txtDataDigitacao.Text = VB6.Format(gDataDef, "dd/mm/yyyy")
        End If
        txtDataDigitacao.Text = fDesmascaraData(txtDataDigitacao.Text)
        txtDataDigitacao.SelectionStart = 0
        txtDataDigitacao.SelectionLength = 4
    End Sub

    Private Sub txtDataDigitacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataDigitacao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter goes to the emission date.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataEmissao.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataEmissao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Enter
        ' An invalid emission date defaults to the day before gDataDef, so a gDataDef of 10/05
        ' gives 09/05.
        If Not IsDate(txtDataEmissao.Text) Then
            txtDataEmissao.Text = VB6.Format(Date.FromOADate(gDataDef.ToOADate() - 1), "dd/mm/yyyy")
        End If
        txtDataEmissao.Text = fDesmascaraData(txtDataEmissao.Text)
        txtDataEmissao.SelectionStart = 0
        txtDataEmissao.SelectionLength = 4
    End Sub

    Private Sub txtDataEmissao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataEmissao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter goes to the period combo.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cbo_periodo.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataVencimento_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataVencimento.Enter
        ' Unlike typing and emission, the due date gets no default when empty.
        txtDataVencimento.Text = fDesmascaraData(txtDataVencimento.Text)
        txtDataVencimento.SelectionStart = 0
        txtDataVencimento.SelectionLength = 4
    End Sub

    Private Sub txtDataVencimento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataVencimento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter goes to the bank combo, continuing the entry order after the due date.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cboBanco.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtDataDigitacao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataDigitacao.Leave
        ' Re-masks whatever was typed; ValidaCampos later decides whether it is a real date.
        txtDataDigitacao.Text = fMascaraData(txtDataDigitacao.Text)
    End Sub

    Private Sub txtDataEmissao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataEmissao.Leave
        txtDataEmissao.Text = fMascaraData(txtDataEmissao.Text)
    End Sub

    Private Sub txtDataVencimento_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataVencimento.Leave
        txtDataVencimento.Text = fMascaraData(txtDataVencimento.Text)
    End Sub

    Private Sub txtDataDevolucao_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataDevolucao.Leave
        txtDataDevolucao.Text = fMascaraData(txtDataDevolucao.Text)
    End Sub

    Private Sub txtCnpjCpf_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCnpjCpf.Enter
        'Teste com o CPF ou CNPJ Pode vir sem mascara ou mascarado, entao eh necessario desformata-los ao entrar neste evento.
        If txtCnpjCpf.Text.Length = 14 Then
            ' Masked lengths 14 and 18 are stripped back to digits for editing.
            txtCnpjCpf.Text = fDesmascaraCPF(txtCnpjCpf.Text)
        ElseIf txtCnpjCpf.Text.Length = 18 Then
            txtCnpjCpf.Text = fDesmascaraCNPJ(txtCnpjCpf.Text)
        End If
    End Sub

    Private Sub txtCnpjCpf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCnpjCpf.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter goes to the devolution date.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDataDevolucao.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtCnpjCpf_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCnpjCpf.Leave
        'Teste com o CPF ou CNPJ Pode vir sem mascara ou mascarado, entao vamos sempre chama-los mascarado e desmascarado
        'Conforme for passado para a funcao
        If txtCnpjCpf.Text.Length = 11 Then
            ' Eleven digits are taken as a CPF and 14 as a CNPJ. After masking, the check digits
            ' are verified on the bare digits, and a failure returns focus to the field while
            ' keeping the masked text.
            txtCnpjCpf.Text = fMascaraCPF(txtCnpjCpf.Text)
            If Not CalculaDigitoCPF(fDesmascaraCPF(txtCnpjCpf.Text)) Then 'Funcao do digito verificador de CPF
                txtCnpjCpf.Focus()
            End If
        ElseIf txtCnpjCpf.Text.Length = 14 Then
            txtCnpjCpf.Text = fMascaraCNPJ(txtCnpjCpf.Text)
            If Not CalculaDigitoCNPJ(fDesmascaraCNPJ(txtCnpjCpf.Text)) Then 'Funcao do digito verificador de CNPJ
                txtCnpjCpf.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Name/id pair used as the period combo's data source. The read-only properties getName and
    ''' getId are the names given as DisplayMember and ValueMember, so they must keep those names.
    ''' </summary>
    Protected Structure Divisions
        Private divName As String
        Private divId As Integer

        Sub New(ByVal name As String, ByVal id As Integer)
            divName = name
            divId = id
        End Sub

        ReadOnly Property getName() As String
            Get
                Return divName
            End Get
        End Property

        ReadOnly Property getId() As Integer
            Get
                Return divId
            End Get
        End Property
    End Structure

    Private Sub movimento_cheque_devolvido_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Every key pressed on the form is handed to TeclaFuncao with OK and Exit as the buttons
        ' it may act on.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
