Option Strict Off
Option Explicit On
''' <summary>
''' Keeps fuel-dispensing records for the current company (gEmpresa) in one form. The user can
''' browse them with first, previous, next and last buttons, create or edit one from pump, price,
''' quantity and total, and delete one. Each save or delete also touches a justification record in
''' MovimentoJustificativa, which is found again through a text key made of company, pump code, date
''' and time, each followed by "|@|". lOpcao holds the mode: 0 browsing, 1 inserting, 2 editing.
''' lBico, lData and lHora hold the key of the record last shown or saved, and Cancel and Ok use it
''' to find that record again. The CadastroDLL objects are read after their lookup calls, so the
''' lookups done as the combos lose focus, and in ValidaCombustivel, set up Bomba and Funcionario
''' for ValidaCampos and AtualizaTabela.
''' </summary>
Friend Class MovimentoAbastecimento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deactivate sets this to 1, so the next Activated, such as returning from another window,
    ''' keeps the screen as it is instead of reloading the last record. Activated then sets it back
    ''' to 0, so the skip happens only once.
    ''' </summary>
    Private lFlagMovimento As Short
    ''' <summary>
    ''' Set to 1 by Inclui and to 2 by btnAlterar_Click, and back to 0 after a save or cancel.
    ''' AtualizaTabela, cboBomba_Leave and btnOk_Click branch on it.
    ''' </summary>
    Private lOpcao As Short
    ''' <summary>
    ''' The company the form last loaded data for. Activated compares it with gEmpresa and forces a
    ''' reload when they differ.
    ''' </summary>
    Private lEmpresa As Short
    ''' <summary>
    ''' Together with lData and lHora, this is the key (pump, date, time) of the record last shown
    ''' or saved. btnCancelar_Click and the Finally block of btnOk_Click locate the record again
    ''' with it, and an edit passes it to Alterar as the old key.
    ''' </summary>
    Private lBico As Short
    Private lData As Date
    Private lHora As Date
    ''' <summary>
    ''' Product code of the selected pump. It comes from the loaded record or from cboBomba_Leave,
    ''' is written to the record by AtualizaTabela, and is reset to 0 by LimpaTela.
    ''' </summary>
    Private lCodigoProduto As Short = 0
    ''' <summary>
    ''' Upper bound on quantity, checked in ValidaCampos. Load sets 1000 and replaces it when the
    ''' configuration entry exists.
    ''' </summary>
    Private lQtdLimite As Decimal = 0

    ''' <summary>
    ''' The code reads properties on these objects after a Localizar call, so each one carries the
    ''' last record it located between methods. For example, AtualizaTabela reads
    ''' Bomba.TipoCombustivel and ValidaCampos reads Funcionario.Senha.
    ''' </summary>
    Private Bomba As New CadastroDLL.cBomba
    Private Combustivel As New CadastroDLL.cCombustivel
    Private ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Private Funcionario As New CadastroDLL.cFuncionario
    Private MovAbastecimento As New CadastroDLL.cMovimentoAbastecimento
    Private MovimentoJustificativa As New CadastroDLL.cMovimentoJustificativa

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KeyDown is wired here instead of with Handles. The handler passes each key event to
        ' TeclaFuncao along with the Ok and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf MovimentoAbastecimento_KeyDown
    End Sub

    ''' <summary>
    ''' On first activation, or when the global company no longer matches lEmpresa, resets to
    ''' browsing and shows the company's last record. If there is none, only Novo and Sair are
    ''' enabled. After a Deactivate (flag 1) nothing is reloaded, so a record being typed is still
    ''' there after switching windows.
    ''' </summary>
    Private Sub MovimentoAbastecimento_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If
        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa

            DesativaBotoes()

            If MovAbastecimento.LocalizarUltimo(gEmpresa) Then
                AtivaBotoes()
                AtualizaTela()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If

            btnNovo.Focus()
        Else
            lFlagMovimento = 0
        End If
    End Sub

    ''' <summary>
    ''' Marks that the form lost activation, so the next Activated leaves the current screen alone.
    ''' </summary>
    Private Sub MovimentoAbastecimento_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
    End Sub

    ''' <summary>
    ''' Closing writes the closing audit entry and releases the data objects through Finaliza.
    ''' </summary>
    Private Sub MovimentoAbastecimento_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Load runs before the first Activated, so both combos are filled and the quantity limit is
    ''' known before Activated shows the last record.
    ''' </summary>
    Private Sub MovimentoAbastecimento_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.Arrow

        CentraForm(Me)

        GravaAuditoria(1, Me.Name, 1, "")

        PreencheCboBomba()
        PreencheCboFuncionario()

        ' Default used when the configuration entry below is not found.
        lQtdLimite = 1000

        ' When the entry exists, its Valor replaces the default limit.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "ECF: Quantidade Maxima de Combustivel") Then
            lQtdLimite = ConfiguracaoDiversa.Valor
        End If
    End Sub

    ''' <summary>
    ''' Browsing state: navigation group and action buttons on, Ok and Cancel hidden. AtualizaTela
    ''' can still turn Alterar and Excluir off again for records with Acerto set.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnPesquisa.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True

        btnOk.Visible = False
        btnCancelar.Visible = False

        grbMove.Visible = True
    End Sub

    ''' <summary>
    ''' Copies the screen into MovAbastecimento before Incluir or Alterar. Bico is read from the
    ''' first two characters of the combo text, which relies on the "Codigo - Nome" layout built by
    ''' PreencheCboBomba. When called from btnOk_Click, ValidaCombustivel has just located the
    ''' selected pump, so Bomba.TipoCombustivel belongs to that pump.
    ''' </summary>
    Private Sub AtualizaTabela()
        MovAbastecimento.Empresa = gEmpresa
        MovAbastecimento.Bico = Mid(cboBomba.Text, 1, 2)
        MovAbastecimento.Data = CDate(lblData.Text)
        MovAbastecimento.Hora = CDate(lblHora.Text)
        MovAbastecimento.TempoAbastecimento = "11111"
        MovAbastecimento.CodigoProduto = lCodigoProduto
        MovAbastecimento.ValorUnitario = fValidaValor(txtValor.Text)
        MovAbastecimento.Quantidade = fValidaValor(txtQuantidade.Text)
        MovAbastecimento.ValorTotal = fValidaValor(txtValorTotal.Text)
        MovAbastecimento.TipoCombustivel = Bomba.TipoCombustivel
        ' Only a new record gets these fields set to blank or zero. On an edit they keep the
        ' values MovAbastecimento held from the record located before.
        If lOpcao = 1 Then
            MovAbastecimento.Acerto = False
            MovAbastecimento.NumeroCupom = 0
            MovAbastecimento.CodigoECF = 0
            MovAbastecimento.NumeroAbastecimento = ""
            MovAbastecimento.Encerrante = 0
            MovAbastecimento.StringAutomacao = ""
            MovAbastecimento.DocumentoGerado = ""
            MovAbastecimento.ComplementoDocumentoGerado = ""
            MovAbastecimento.ValorDesconto = 0
        End If

        ' The justification is filled from MovAbastecimento's properties, so it must come after
        ' the assignments above.
        AtualizaTabelaJustificativa()
    End Sub

    ''' <summary>
    ''' Prepares MovimentoJustificativa from the values just copied into MovAbastecimento, plus the
    ''' typed note, the chosen employee and a machine description. btnOk_Click then saves it with
    ''' Incluir or Alterar.
    ''' </summary>
    Private Sub AtualizaTabelaJustificativa()
        Dim lComputerName As Object
        Dim oHostEntry As System.Net.IPHostEntry
        Dim oIPAddresses() As System.Net.IPAddress
        Dim i As Integer

        lComputerName = System.Net.Dns.GetHostName
        ' Only the first address in the host's list (i = 0) is used in the machine description. An
        ' empty list would make the index raise an exception, which the Catch in btnOk_Click would
        ' report.
        oHostEntry = System.Net.Dns.GetHostByName(lComputerName)
        oIPAddresses = oHostEntry.AddressList
        i = 0

        'Justificativa
        MovimentoJustificativa.Numero = 0
        ' Formatting and converting back keeps only the date part of Data and the time of Hora to
        ' whole seconds.
        MovimentoJustificativa.Data = CDate(Format(MovAbastecimento.Data, "dd/MM/yyyy"))
        MovimentoJustificativa.Hora = CDate(Format(MovAbastecimento.Hora, "HH:mm:ss"))
        MovimentoJustificativa.Operacao = "Cria Abastecimento"
        MovimentoJustificativa.CodigoUsuario = gUsuario
        MovimentoJustificativa.NomeInternoPrograma = "MovimentoAbastecimento"
        MovimentoJustificativa.Computador = lComputerName & " - " & oIPAddresses(i).ToString
        ' Keeps the text to 30 characters for IPv4 text. With a 20-character host name and a
        ' 15-character address, the first form is 20 + 3 + 15 = 38 characters. The second form
        ' cuts the name to 14 and uses a single "-", giving 14 + 1 + 15 = 30.
        If MovimentoJustificativa.Computador.Length > 30 Then
            MovimentoJustificativa.Computador = Mid(lComputerName, 1, 14) & "-" & oIPAddresses(i).ToString
        End If
        MovimentoJustificativa.Justificativa = txtObservacao.Text
        ' The combo is bound with Codigo as ValueMember, so SelectedValue is the employee code,
        ' converted to a number with Val.
        MovimentoJustificativa.CodigoFuncionario = Val(cboFuncionario.SelectedValue)
        ' Company, pump, date and time, each followed by "|@|". This string ties the justification
        ' to its record and is what LocalizarRegistroAbastecimento is given to find it.
        MovimentoJustificativa.DadosInterno = gEmpresa & "|@|" & _
                                              MovAbastecimento.Bico & "|@|" & _
                                              MovAbastecimento.Data & "|@|" & _
                                              MovAbastecimento.Hora & "|@|"
    End Sub

    ''' <summary>
    ''' Shows the record MovAbastecimento holds and makes its pump, date and time the remembered
    ''' key. Every successful Localizar call on MovAbastecimento in this form is followed by this
    ''' method, except the duplicate check in cboBomba_Leave.
    ''' </summary>
    Private Sub AtualizaTela()
        lBico = MovAbastecimento.Bico
        lData = MovAbastecimento.Data
        lHora = MovAbastecimento.Hora
        lCodigoProduto = MovAbastecimento.CodigoProduto

        lblData.Text = fMascaraData(MovAbastecimento.Data)
        lblHora.Text = fMascaraHora(MovAbastecimento.Hora)

        Dim wCont As Short
        ' Selects each item in turn and compares its leading two-character code with Bico. For
        ' example, an item "03 - ..." matches Bico 3 because CDbl("03") = 3. A miss resets the
        ' selection, so when no item matches, the combo ends with nothing selected.
        cboBomba.SelectedIndex = -1
        cboBomba.Text = ""
        For wCont = 0 To cboBomba.Items.Count - 1
            cboBomba.SelectedIndex = wCont
            If CDbl(Mid(cboBomba.Text, 1, 2)) = MovAbastecimento.Bico Then
                Exit For
            End If
            cboBomba.SelectedIndex = -1
        Next

        ' Same decimal places as the Leave handlers: 4 for unit price, 3 for quantity, 2 for
        ' total.
        txtValor.Text = FormatNumber(MovAbastecimento.ValorUnitario, 4)
        txtQuantidade.Text = FormatNumber(MovAbastecimento.Quantidade, 3)
        txtValorTotal.Text = FormatNumber(MovAbastecimento.ValorTotal, 2)

        txtObservacao.Text = ""

        cboFuncionario.SelectedIndex = -1
        cboFuncionario.Text = ""
        txtSenha.Text = ""

        ' Builds company|@|pump|@|dd/MM/yyyy|@|HH:mm:ss|@| so the justification for this record
        ' can be found together with its date and time.
        Dim lString As String = gEmpresa & "|@|" & _
                                MovAbastecimento.Bico & "|@|" & _
                                Format(MovAbastecimento.Data, "dd/MM/yyyy") & "|@|" & _
                                Format(MovAbastecimento.Hora, "HH:mm:ss") & "|@|"

        ' ValidaCampos decrypts Funcionario.Senha and compares it with the typed password.
        ' Clearing it here keeps a previous employee's value out of that comparison until an
        ' employee is located again, below or in cboFuncionario_Leave.
        Funcionario.Senha = ""
        If MovimentoJustificativa.LocalizarRegistroAbastecimento(MovAbastecimento.Data, MovAbastecimento.Hora, lString) Then
            cboFuncionario.SelectedValue = MovimentoJustificativa.CodigoFuncionario
            txtObservacao.Text = MovimentoJustificativa.Justificativa

            ' Called only to load the employee into Funcionario; the result is not used.
            If Funcionario.LocalizarCodigo(gEmpresa, MovimentoJustificativa.CodigoFuncionario) Then
            End If
        Else
            ' Shown in place of a justification when none is found for this key.
            txtObservacao.Text = "** Registro sem Justificativa **"
        End If

        grbDados.Enabled = False

        ' Records with Acerto set get Alterar and Excluir disabled.
        If MovAbastecimento.Acerto Then
            btnAlterar.Enabled = False
            btnExcluir.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Turns every action button off and hides navigation and Ok/Cancel. Callers then enable only
    ''' what the next state needs.
    ''' </summary>
    Private Sub DesativaBotoes()
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisa.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False

        grbMove.Visible = False

        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the closing audit entry, then drops the form's references to three of the data
    ''' objects.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")

        Bomba = Nothing
        Combustivel = Nothing
        MovAbastecimento = Nothing
    End Sub

    ''' <summary>
    ''' Enters insert mode with only Ok and Cancel showing. The new record's date and time come from
    ''' the clock at this moment, to the second, and become part of its key. cboBomba_Leave checks
    ''' that key for duplicates.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1

        DesativaBotoes()

        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        lblData.Text = fMascaraData(Now.Date)
        lblHora.Text = Format(Now, "HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Blanks the fields and lCodigoProduto but leaves lBico, lData and lHora alone. That lets
    ''' Cancel return to the record shown before.
    ''' </summary>
    Private Sub LimpaTela()
        lCodigoProduto = 0

        lblData.Text = ""
        lblHora.Text = ""

        cboBomba.SelectedIndex = -1
        cboBomba.Text = ""

        txtValor.Text = ""
        txtQuantidade.Text = ""
        txtValorTotal.Text = ""

        txtObservacao.Text = ""

        cboFuncionario.SelectedIndex = -1
        cboFuncionario.Text = ""

        txtSenha.Text = ""
    End Sub

    ''' <summary>
    ''' Lists the company's pumps joined to their fuel name, ordered by pump code, as "Codigo -
    ''' Nome". The rest of the form reads the pump code back from the first two characters of this
    ''' text.
    ''' </summary>
    Private Sub PreencheCboBomba()
        Dim lDataSet As New DataSet
        Dim lDataView As New DataView
        Dim wCont As Short
        Dim wString As String

        wString = ""

        cboBomba.Items.Clear()

        wString = wString & "SELECT Bomba.Codigo, Combustivel.Nome"
        wString = wString & "  FROM Bomba, Combustivel"
        wString = wString & " WHERE Bomba.Empresa = " & gEmpresa
        wString = wString & "   AND Bomba.Empresa = Combustivel.Empresa"
        wString = wString & "   AND Bomba.[Tipo de Combustivel] = Combustivel.Codigo"
        wString = wString & " ORDER BY Bomba.Codigo"

        lDataSet = Combustivel.MontaDS(wString)

        lDataView = lDataSet.Tables(0).DefaultView

        For wCont = 0 To lDataView.Count - 1
            ' The item data is the 1-based row position, not the pump code.
            cboBomba.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(lDataView.Item(wCont).Item("Codigo") & " - " & lDataView.Item(wCont).Item("Nome"), wCont + 1))
        Next
    End Sub

    ''' <summary>
    ''' Binds the company's employees whose Situacao is "A", sorted by name.
    ''' </summary>
    Private Sub PreencheCboFuncionario()
        Dim wString As String

        wString = ""

        cboFuncionario.Items.Clear()

        wString = wString & "SELECT Codigo, Nome"
        wString = wString & "  FROM Funcionario"
        wString = wString & " WHERE Empresa = " & gEmpresa
        wString = wString & "   AND Situacao = " & preparaTexto("A")
        wString = wString & " ORDER BY Nome"

        ' With the data bound, SelectedValue returns Codigo, which both the justification and the
        ' employee lookup use.
        cboFuncionario.DataSource = Funcionario.MontaDS(wString).Tables(0).DefaultView
        cboFuncionario.DisplayMember = "Nome"
        cboFuncionario.ValueMember = "Codigo"
    End Sub

    ''' <summary>
    ''' Runs the checks in screen order and stops at the first failure, showing a message, focusing
    ''' the field and returning False. It returns True only when every check passes. Because the
    ''' return type is Short, callers receive VB's True (-1) or False (0).
    ''' </summary>
    Function ValidaCampos() As Short
        ValidaCampos = False

        If cboBomba.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de combustível.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboBomba.Focus()
            Exit Function
        End If

        If cboBomba.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma bomba de combustível.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboBomba.Focus()
            Exit Function
        End If

        If fValidaValor(txtValor.Text) <= 0 Then
            MessageBox.Show("Informe o preço de venda.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValor.Focus()
            Exit Function
        End If

        If fValidaValor(txtQuantidade.Text) <= 0 Then
            MessageBox.Show("Informe a quantidade.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQuantidade.Focus()
            Exit Function
        End If

        ' With the default limit of 1000, a quantity of 1000.000 passes and 1000.001 is rejected.
        If fValidaValor(txtQuantidade.Text) > lQtdLimite Then
            MessageBox.Show("A Quantidade informada não pode ser maior que: " & FormatNumber(lQtdLimite, 2) & " Lts.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQuantidade.Focus()
            Exit Function
        End If

        If txtObservacao.Text.Trim.Length <= 0 Then
            MessageBox.Show("Informe a justificativa.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtObservacao.Focus()
            Exit Function
        End If

        If cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um funcionário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()
            Exit Function
        End If

        If txtSenha.Text.Trim.Length <= 0 Then
            MessageBox.Show("Informe a senha do funcionário.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSenha.Focus()
            Exit Function
        End If

        ' Case-insensitive comparison with the decrypted Funcionario.Senha. Funcionario must
        ' already hold the selected employee; cboFuncionario_Leave loads it when that combo loses
        ' focus.
        If txtSenha.Text.ToUpper <> DesKriptografa(Funcionario.Senha).ToUpper Then
            MessageBox.Show("Senha de funcionário não confere.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSenha.Focus()
            Exit Function
        End If

        ' Runs last because it locates the selected pump in Bomba, which AtualizaTabela then reads
        ' for TipoCombustivel.
        If Not ValidaCombustivel() Then
            cboBomba.Focus()
            Exit Function
        End If

        ValidaCampos = True
    End Function

    ''' <summary>
    ''' Returns False only when all of these hold: the pump is found, a configuration entry named
    ''' "BLOQUEIA CRIAR ABASTECIMENTO " plus the pump's fuel type exists, that entry is true, and
    ''' gNivelAcesso is above 2. For example, fuel type 4 looks up "BLOQUEIA CRIAR ABASTECIMENTO 4",
    ''' and a user at level 2 passes even when it is set. Any failed lookup returns True. It runs
    ''' for edits as well as inserts.
    ''' </summary>
    Function ValidaCombustivel() As Short
        ValidaCombustivel = True
        ' Val of the first two characters gives the pump code, e.g. "03" becomes 3.
        If Bomba.LocalizarCodigo(gEmpresa, Val(Mid(cboBomba.Text, 1, 2))) Then
            If ConfiguracaoDiversa.LocalizarCodigo(1, "BLOQUEIA CRIAR ABASTECIMENTO " & Bomba.TipoCombustivel) Then
                If ConfiguracaoDiversa.Verdadeiro Then
                    If gNivelAcesso > 2 Then
                        MessageBox.Show("Não é permitido criar abastecimento para o combustível selecionado.", "Operação Não Permitida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ValidaCombustivel = False
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Enters edit mode on the record on screen, with Ok and Cancel as the only usable buttons.
    ''' lBico, lData and lHora still hold its old key, which btnOk_Click passes to Alterar.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")

        lOpcao = 2

        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        grbDados.Enabled = True
        cboBomba.Focus()
    End Sub

    ''' <summary>
    ''' Moves back one record. At the start it only reports and moves focus to Próximo, leaving the
    ''' screen unchanged.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")

        If MovAbastecimento.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaves insert or edit mode and reloads the record whose key was remembered. After Novo, that
    ''' is the record shown before. If it no longer exists, the form falls back to Novo and Sair
    ''' only.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")

        LimpaTela()

        lOpcao = 0

        ' lOpcao is already 0 here, so the reload below runs in browsing mode.
        If MovAbastecimento.LocalizarCodigo(gEmpresa, lBico, lData, lHora) Then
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
    ''' Deletes the record on screen, writing the audit entry first. It then removes the
    ''' justification and moves to the company's last record. Failures only show messages.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4, "")

        ' LimpaTela empties lblData, so a blank screen fails this check and nothing is deleted.
        If IsDate(lblData.Text) Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                GravaAuditoria(1, Me.Name, 10, "Dt:" & lblData.Text & _
                                               " Hora:" & lblHora.Text & _
                                               " Comb:" & Mid(cboBomba.Text, 1, 2) & _
                                               " Vlr:" & txtValorTotal.Text & _
                                               " Qtd:" & txtQuantidade.Text)

                If MovAbastecimento.Excluir(gEmpresa, Val(Mid(cboBomba.Text, 1, 2)), lblData.Text, lblHora.Text) Then
                    ' Built from MovAbastecimento's properties in the same layout as AtualizaTela,
                    ' so it matches the key used when the record was shown.
                    Dim lString As String = gEmpresa & "|@|" & _
                                            MovAbastecimento.Bico & "|@|" & _
                                            Format(MovAbastecimento.Data, "dd/MM/yyyy") & "|@|" & _
                                            Format(MovAbastecimento.Hora, "HH:mm:ss") & "|@|"

                    'Excluir Justificativa
                    If MovimentoJustificativa.LocalizarRegistroAbastecimento(MovAbastecimento.Data, MovAbastecimento.Hora, lString) Then
                        ' At this point the movement is already deleted, so a missing or
                        ' undeletable justification only produces a warning.
                        If MovimentoJustificativa.Excluir(MovimentoJustificativa.Numero) Then
                        Else
                            MessageBox.Show("Não foi possivel excluir a justificativa!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        MessageBox.Show("Justificativa inexistente!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    ' Clears the screen, then shows the last remaining record; if none remains,
                    ' only Novo and Sair stay enabled.
                    LimpaTela()

                    If MovAbastecimento.LocalizarUltimo(gEmpresa) Then
                        AtualizaTela()
                    Else
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a new record from a blank screen.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")

        ' Clearing first leaves the date and time set by Inclui as the only values on screen.
        LimpaTela()
        Inclui()

        grbDados.Enabled = True
        cboBomba.Focus()
    End Sub

    ''' <summary>
    ''' Saves according to lOpcao once ValidaCampos passes. The remembered key moves to the screen
    ''' values only after a successful write, so a failed insert or edit reloads the previously
    ''' remembered record in Finally.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() Then
            Try
                AtivaBotoes()

                If lOpcao = 1 Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & lblData.Text & _
                                                   " Hora:" & lblHora.Text & _
                                                   " Comb:" & Mid(cboBomba.Text, 1, 2) & _
                                                   " Vlr:" & txtValorTotal.Text & _
                                                   " Qtd:" & txtQuantidade.Text)
                    AtualizaTabela()

                    If MovAbastecimento.Incluir Then

                        If MovimentoJustificativa.Incluir Then
                        Else
                            MessageBox.Show("Não foi possível incluir a Justificativa!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                        ' Under Option Strict Off, the label text is converted to Date implicitly.
                        lData = lblData.Text
                        lHora = lblHora.Text
                        lBico = Val(Mid(cboBomba.Text, 1, 2))
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf lOpcao = 2 Then
                    ' Must come before AtualizaTabela, because it reads the old values
                    ' MovAbastecimento held from the record as located.
                    GravaAuditoria(1, Me.Name, 10, "De: Dt:" & fMascaraData(lData) & _
                                                   " Hora:" & fMascaraHora(lHora) & _
                                                   " Comb:" & MovAbastecimento.Bico & _
                                                   " Vlr:" & MovAbastecimento.ValorTotal & _
                                                   " Qtd:" & MovAbastecimento.Quantidade)
                    GravaAuditoria(1, Me.Name, 10, "Para: Dt:" & lblData.Text & _
                                                   " Hora:" & lblHora.Text & _
                                                   " Comb:" & Mid(cboBomba.Text, 1, 2) & _
                                                   " Vlr:" & txtValorTotal.Text & _
                                                   " Qtd:" & txtQuantidade.Text)

                    ' Alterar receives the old key in lBico, lData and lHora, while
                    ' MovAbastecimento now carries the new screen values.
                    AtualizaTabela()
                    If MovAbastecimento.Alterar(gEmpresa, lBico, lData, lHora) Then
                        ' The justification and employee typed are saved as on insert: over the
                        ' justification of the record as loaded, or as a new one when it had none.
                        Dim lJustificativa As New CadastroDLL.cMovimentoJustificativa
                        Dim lGravou As Boolean
                        ' Searches with the old key, because the edit may have changed the pump,
                        ' date or time.
                        If lJustificativa.LocalizarRegistroAbastecimento(lData, lHora, gEmpresa & "|@|" & lBico & "|@|" & Format(lData, "dd/MM/yyyy") & "|@|" & Format(lHora, "HH:mm:ss") & "|@|") Then
                            ' Copying Numero keeps the existing justification's number on the
                            ' updated one.
                            MovimentoJustificativa.Numero = lJustificativa.Numero
                            lGravou = MovimentoJustificativa.Alterar(lJustificativa.Numero)
                        Else
                            lGravou = MovimentoJustificativa.Incluir
                        End If
                        If Not lGravou Then
                            MessageBox.Show("Não foi possível gravar a Justificativa!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                        lData = lblData.Text
                        lHora = lblHora.Text
                        lBico = Val(Mid(cboBomba.Text, 1, 2))
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If

                ' Reached only when no exception was raised. If one was raised, lOpcao stays 1 or
                ' 2 and Finally leaves the screen as typed.
                lOpcao = 0
            Catch
                MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                ' Reloads the remembered record so the screen shows what is stored.
                If lOpcao = 0 Then
                    If MovAbastecimento.LocalizarCodigo(gEmpresa, lBico, lData, lHora) Then
                        AtualizaTela()
                    Else
                        MessageBox.Show("Não foi possível localizar o registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    btnNovo.Focus()
                End If
            End Try
        End If
    End Sub

    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        MessageBox.Show("Rotina nao desenvolvida!", "Entre em contato com o Suporte!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Moves to the first record and puts focus on Próximo. When there are no records it only shows
    ''' a message.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")

        If MovAbastecimento.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Moves forward one record. At the end it only reports and moves focus to Anterior.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")

        If MovAbastecimento.LocalizarProximo() Then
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
    ''' Uses the same company-scoped lookup as Activated and the delete path.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")

        If MovAbastecimento.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Enter jumps straight to the total, skipping the price that Leave fills in from the pump.
    ''' Setting KeyAscii to 0 marks the key as handled, so the combo does not process it.
    ''' </summary>
    Private Sub cboBomba_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBomba.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtValorTotal.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' When a pump is chosen, fills the product code and sale price from it. In insert mode it also
    ''' checks that the fuel exists and that no record already has this pump, date and time.
    ''' </summary>
    Private Sub cboBomba_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBomba.Leave
        If cboBomba.SelectedIndex <> -1 And cboBomba.Text <> "" Then
            If lOpcao = 1 Then
                If IsDate(lblData.Text) Then
                    If Bomba.LocalizarCodigo(gEmpresa, Val(Mid(cboBomba.Text, 1, 2))) Then
                        lCodigoProduto = Bomba.CodigoProduto
                        txtValor.Text = FormatNumber(Bomba.PrecoVenda, 4)

                        If Combustivel.LocalizarCodigo(gEmpresa, Bomba.TipoCombustivel) Then
                        Else
                            MessageBox.Show("Combustível não cadastrada!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            cboBomba.Focus()
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Bomba não cadastrada!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cboBomba.Focus()
                        Exit Sub
                    End If

                    ' The date and time come from the labels set by Inclui, so a match means a
                    ' record for this pump already exists at the same second.
                    If MovAbastecimento.LocalizarCodigo(gEmpresa, Val(Mid(cboBomba.Text, 1, 2)), lblData.Text, lblHora.Text) Then
                        MessageBox.Show("Abastecimento já existe!" & Chr(10) & "Mude os dados informado!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        cboBomba.Focus()
                    End If
                End If
            Else
                ' In edit mode only the price and product follow the pump; CShort converts the two
                ' leading characters to the code.
                If Bomba.LocalizarCodigo(gEmpresa, CShort(Mid(cboBomba.Text, 1, 2))) Then
                    lCodigoProduto = Bomba.CodigoProduto
                    txtValor.Text = FormatNumber(Bomba.PrecoVenda, 4)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the password field and is swallowed.
    ''' </summary>
    Private Sub cboFuncionario_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtSenha.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected employee into Funcionario when a record date is on screen. ValidaCampos
    ''' relies on this for the password check.
    ''' </summary>
    Private Sub cboFuncionario_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFuncionario.Leave
        If cboFuncionario.SelectedIndex <> -1 And cboFuncionario.Text <> "" Then
            If IsDate(lblData.Text) Then
                If Funcionario.LocalizarCodigo(gEmpresa, Val(cboFuncionario.SelectedValue)) Then
                Else
                    MessageBox.Show("Funcionário não cadastrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cboFuncionario.Focus()
                    Exit Sub
                End If
            Else
            End If
        Else
        End If

    End Sub

    Private Sub txtValor_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValor.Enter
        txtValor.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to quantity. ValidaValor receives every other key, and the key is discarded when
    ''' KeyAscii comes back as 0.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtQuantidade.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reformats the price to 4 decimals; a blank field stays blank.
    ''' </summary>
    Private Sub txtValor_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValor.Leave
        If txtValor.Text.Trim = "" Then
        Else
            txtValor.Text = FormatNumber(txtValor.Text, 4)
        End If
    End Sub

    Private Sub txtValorTotal_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValorTotal.Enter
        txtValorTotal.SelectAll()
    End Sub

    Private Sub txtValorTotal_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorTotal.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtObservacao.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Derives quantity from total and price. For example, total 100.00 at price 5.0000 gives
    ''' 20.000. A zero or blank price leaves quantity unchanged, which avoids dividing by zero.
    ''' </summary>
    Private Sub txtValorTotal_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValorTotal.Leave
        If txtValorTotal.Text.Trim = "" Then
        Else
            txtValorTotal.Text = FormatNumber(txtValorTotal.Text, 2)
            If fValidaValor(txtValor.Text) <> 0 Then
                ' The result is rounded to 3 decimals when formatted.
                txtQuantidade.Text = FormatNumber(fValidaValor(txtValorTotal.Text) / fValidaValor(txtValor.Text), 3)
            End If
        End If
    End Sub

    Private Sub txtQuantidade_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuantidade.Enter
        txtQuantidade.SelectAll()
    End Sub

    Private Sub txtQuantidade_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidade.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtObservacao.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Derives total from price and quantity.
    ''' </summary>
    Private Sub txtQuantidade_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuantidade.Leave
        If txtQuantidade.Text.Trim = "" Then
        Else
            txtQuantidade.Text = FormatNumber(txtQuantidade.Text, 3)
            ' For example, 7.500 litres at 5.8990 is 44.2425, shown as 44.24.
            txtValorTotal.Text = FormatNumber(fValidaValor(txtValor.Text) * fValidaValor(txtQuantidade.Text), 2)
        End If
    End Sub

    Private Sub txtSenha_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSenha.Enter
        txtSenha.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves focus to Ok instead of saving directly.
    ''' </summary>
    Private Sub txtSenha_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSenha.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtObservacao_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtObservacao.Enter
        txtObservacao.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter is consumed and moves to the employee combo, following the order justification,
    ''' employee, password, Ok.
    ''' </summary>
    Private Sub txtObservacao_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtObservacao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cboFuncionario.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Name and id pair: both are set only by the constructor and read through the getName and
    ''' getId properties.
    ''' </summary>
    Protected Structure Divisions
        Private divName As String
        Private divId As Integer

        Public Sub New(ByVal name As String, ByVal id As Integer)
            divName = name
            divId = id
        End Sub

        Public ReadOnly Property getName() As String
            Get
                Return divName
            End Get
        End Property

        Public ReadOnly Property getId() As Integer
            Get
                Return divId
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Registered in New; passes the key event and the Ok and Sair buttons to TeclaFuncao.
    ''' </summary>
    Private Sub MovimentoAbastecimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
