' Shows the movements of one cash opening at a fuel island and lets the user maintain them. Load
' picks the opening in one of two ways: from gStringChamada, handed over by a caller, or from
' gString as left by the ConsultaAberturaCaixa dialog. AtualizaTela and AtualizaDataGrid then show
' its header and movements, with each amount split into entry and exit and the totals compared.
' Including, altering and deleting movements is handed to other forms or to an external program
' through INI files. Parameters travel in the shared global gString as "|@|"-separated fields. The
' l-prefixed key fields must be set before AtualizaDataGrid runs, and grid selection loads the
' chosen movement into c through MarcaCelulas, which alter and delete rely on.
#Region "Options"

Option Strict Off
Option Explicit On

#End Region

''' <summary>
''' The form keeps the key of the current cash opening in its l-prefixed fields. Besides the INI
''' exchange, it passes parameters to and from called programs through the globals gString and
''' gStringChamada.
''' </summary>
Friend Class MovimentoCaixaPista
	Inherits System.Windows.Forms.Form

#Region "Definições de escopo"

    ''' <summary>
    ''' Set to 3 only while btnExcluir_Click runs ChamaPrograma2. With 3, ChamaPrograma2 keeps an
    ''' "EXCLUSAO ESPECIAL" reply in gString instead of clearing it and reloading the grid.
    ''' </summary>
    Private lOpcao As Integer

    ''' <summary>
    ''' Date that keys the selected movement. MarcaCelulas fills it from the opening-date label, and
    ''' the alter and delete handlers pass it to c.LocalizarCodigo and c.Excluir.
    ''' </summary>
    Private lData As Date
    ''' <summary>
    ''' Together with the fields below it, this forms the key of the current cash opening. Every
    ''' AberturaCaixa.LocalizarCodigo, FechaCaixa, ReabreCaixa, ConfereCaixa and Alterar call passes
    ''' them, and the movement query filters on date, period, island and movement type.
    ''' </summary>
    Private lDataAbertura As Date
    Private lPeriodo As Integer
    Private lTipoCaixa As String
    Private lIlha As Integer
    ''' <summary>
    ''' Part of the opening key. cboFuncionario_Leave overwrites it only after Alterar succeeds,
    ''' because the old value is what identifies the stored record.
    ''' </summary>
    Private lFuncionario As Integer
    ''' <summary>
    ''' Movement number of the row last loaded by MarcaCelulas. AtualizaDataGrid resets it to 0, and
    ''' alter and delete refuse to act while it is 0.
    ''' </summary>
    Private lNumeroMovimento As Integer
    Private lTipoMovimento As Short
    Private lSQl As String
    ''' <summary>
    ''' Row count of the last grid load. AtivaBotoes disables alter and delete when it is 0.
    ''' </summary>
    Private lQtdRegistro As Short
    ''' <summary>
    ''' Read once on Load from the company's diverse configuration and stays False when the setting
    ''' is absent. When True, btnNovo turns standard entry 13 into 5.
    ''' </summary>
    Private lChVistaDetalhado As Boolean = False

    ''' <summary>
    ''' Holds the currently located cash opening. AtualizaTela, AtivaBotoes, AtivaBotoes2 and the
    ''' request builders read its dates, levels and key fields, so it must have been found with
    ''' LocalizarCodigo before they run.
    ''' </summary>
    Private AberturaCaixa As New CadastroDLL.cAberturaCaixa
    Private Configuracao As New CadastroDLL.cConfiguracao
    Private ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Private Funcionario As New CadastroDLL.cFuncionario
    Private LancamentoPadrao As New CadastroDLL.cLancamentoPadrao
    ''' <summary>
    ''' Movement data object. It runs the grid query, and after MarcaCelulas it holds the selected
    ''' movement. Its DadosInterno, CodigoLancamentoPadrao, NumeroDocumento and Complemento drive
    ''' ChamaPrograma2 and the alter and delete checks.
    ''' </summary>
    Private c As New CadastroDLL.cMovimentoCaixaPista
    Private PlanoConta As New CadastroDLL.cPlanoConta
    Private Programa As New CadastroDLL.cPrograma
    Private TipoMovimentoCaixa As New CadastroDLL.cTipoMovimentoCaixa

#End Region

#Region "Prepara e finaliza o formulário"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KeyDown is hooked by hand so every key press on the form reaches
        ' MovimentoCaixaPista_KeyDown and from there TeclaFuncao.
        AddHandler MyBase.KeyDown, AddressOf MovimentoCaixaPista_KeyDown
    End Sub

    ''' <summary>
    ''' Nothing else on the form works until an opening is resolved. If none can be resolved, or any
    ''' handed-over field fails to convert, the user is warned and the form closes through
    ''' btnSair_Click.
    ''' </summary>
    Private Sub MovimentoCaixaPista_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        CentraForm(Me)

        GravaAuditoria(1, Me.Name, 1, "")

        Cursor.Current = System.Windows.Forms.Cursors.Arrow

        'Carregando os funcionários no combo
        Me.cboFuncionario.DataSource = Me.Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & gEmpresa & " AND Situacao = " & preparaTexto("A") & " ORDER BY Nome").Tables("Funcionario").DefaultView
        ' Binding by Codigo lets AtualizaTela select the opening's employee by SelectedValue, and
        ' lets the Leave handler and the LUBRI and óleo requests read the code back with Val.
        Me.cboFuncionario.DisplayMember = "Nome"
        Me.cboFuncionario.ValueMember = "Codigo"

        If ConfiguracaoDiversa.LocalizarCodigo(gEmpresa, "Cheque a Vista Detalhado") Then lChVistaDetalhado = ConfiguracaoDiversa.Verdadeiro

        ' Created up front, but shown only on the path where no gString is pending.
        Dim ConsultaAberturaCaixa As ConsultaAberturaCaixa = New ConsultaAberturaCaixa

        Try
            ' Caller path: gStringChamada carries opening date, period, movement type, island and
            ' cash type, but no employee. The employee code is therefore recovered by looking up
            ' the opening by date and period, then the employee by name.
            If gStringChamada.Length > 0 Then
                gString = gStringChamada
                lDataAbertura = CDate(RetiraGString(1))
                lPeriodo = CInt(RetiraGString(2))
                lTipoMovimento = CShort(RetiraGString(3))
                lIlha = CInt(RetiraGString(4))
                lTipoCaixa = RetiraGString(5)
                ' Both globals are cleared right after parsing so a later form does not read the
                ' same hand-over again.
                gStringChamada = ""
                gString = ""
                ' LocalizarDataPeriodo returns a "|@|"-delimited string. Its second field is
                ' passed to Funcionario.LocalizarNome to obtain the code the full key needs; an
                ' empty result leaves the form without a loaded opening.
                Dim cData As String = AberturaCaixa.LocalizarDataPeriodo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), lTipoMovimento)
                If cData.Length > 0 Then
                    gString = cData
                    cData = RetiraGString(2)
                    gString = ""
                    If Funcionario.LocalizarNome(gEmpresa, cData) Then
                        lFuncionario = Funcionario.Codigo
                        If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                            Me.AtualizaTela()
                            Me.AtualizaDataGrid()
                        End If
                    End If
                End If
            Else
                'Buscando o registro desejado
                If Len(gString) = 0 Then
                    ' With nothing pending, gString is seeded with today's date and "-4" as input
                    ' for the dialog. After the dialog closes, a non-empty gString is read as the
                    ' chosen opening, and an empty one leads to the warning and closing below.
                    gString = Format(Now, "dd/MM/yyyy") & "|@|" & "-4" & "|@|"
                    ConsultaAberturaCaixa.ShowDialog()
                End If
                If Len(gString) > 0 Then
                    ' Six fields in order: opening date, period, movement type, island, employee
                    ' code, cash type. A field that CDate, CInt or CShort cannot convert throws
                    ' and lands in the Catch, which also closes the form.
                    lDataAbertura = CDate(RetiraGString(1))
                    lPeriodo = CInt(RetiraGString(2))
                    lTipoMovimento = CShort(RetiraGString(3))
                    lIlha = CInt(RetiraGString(4))
                    lFuncionario = CInt(RetiraGString(5))
                    lTipoCaixa = RetiraGString(6)
                    If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                        Me.AtualizaTela()
                        Me.AtualizaDataGrid()
                    End If
                Else
                    gString = ""
                    MessageBox.Show("Não é possível continuar sem escolher ou criar um caixa!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    btnSair_Click(btnSair, New System.EventArgs())
                End If
            End If
        Catch exc As Exception
            ' Any failure on either path is handled as if no opening had been chosen. gString is
            ' cleared so the partial hand-over is not picked up elsewhere.
            gString = ""
            MessageBox.Show("Não é possível continuar sem escolher ou criar um caixa!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSair_Click(btnSair, New System.EventArgs())
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Closing the form writes the closing audit entry through Finaliza.
    ''' </summary>
    Private Sub MovimentoCaixaPista_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        'Finalizando o formulário e liberando a memória usada.
        Finaliza()

    End Sub

#End Region

#Region "Rotinas do formulário"

    ''' <summary>
    ''' Decides whether new, alter and delete are enabled. AtualizaDataGrid calls it with False
    ''' before a reload and with True in Finally, where the opening's state can still switch the
    ''' buttons off. Example: on an opening closed at level 3, a level 3 user loses all three
    ''' buttons (3 &gt; 2 and 3 &gt;= 3), while a level 2 user keeps them.
    ''' </summary>
    Private Sub AtivaBotoes(ByVal pAtiva As Boolean)

        Dim pExcluir As Boolean = pAtiva
        If pAtiva Then
            '== 2007/07/10
            If AberturaCaixa.DataFechamento <> CDate("00:00:00") Then
                If gNivelAcesso > 2 And gNivelAcesso >= AberturaCaixa.FechadoPeloNivel Then pAtiva = False : pExcluir = False
            Else
                ' On an open opening, level 5 may work only when the opening is dated today; any
                ' other date disables all three buttons.
                If gNivelAcesso = 5 Then
                    If AberturaCaixa.DataAbertura <> CDate(Format(Now, "dd/MM/yyyy")) Then
                        pAtiva = False : pExcluir = False
                    End If
                End If
            End If
            '== 2007/07/10
            If lQtdRegistro = 0 Then pExcluir = False
        End If
        ' New depends only on the opening's state; alter and delete additionally need at least one
        ' loaded movement.
        Me.btnNovo.Enabled = pAtiva '== 2007/07/10
        Me.btnAlterar.Enabled = pExcluir
        Me.btnExcluir.Enabled = pExcluir

    End Sub

    ''' <summary>
    ''' Decides whether close and reopen are enabled. An open opening can be closed but not
    ''' reopened. A closed one gets both buttons only for level 2 or below, or for a level below the
    ''' one that closed it. Example: on an opening closed at level 4, a level 3 user may close and
    ''' reopen (3 &lt; 4), but a level 4 user may not.
    ''' </summary>
    Private Sub AtivaBotoes2(ByVal pAtiva As Boolean)

        Dim pReabre As Boolean = pAtiva
        If pAtiva Then
            If AberturaCaixa.DataFechamento = CDate("00:00:00") Then
                pAtiva = True 'Caixa Aberto
                pReabre = False
            Else
                pAtiva = False
                pReabre = False
                If gNivelAcesso <= 2 Or gNivelAcesso < AberturaCaixa.FechadoPeloNivel Then
                    pAtiva = True
                    pReabre = True
                End If
            End If
        End If
        Me.btnFecha.Enabled = pAtiva
        Me.btnReabre.Enabled = pReabre

        ' For a company whose name matches this pattern, levels 4 and above get the totals hidden
        ' and printing disabled. For other companies the labels and print button keep whatever
        ' state they already had.
        If gNomeEmpresa Like "*GARBERO*" Then
            'ESSAS ESTAO SENDO TIRADAS DO MESMO JEITAO
            If gNivelAcesso >= 4 Then
                lblEntrada.Visible = False
                lblSaida.Visible = False
                lblDiferenca.Visible = False
                btnImprimir.Enabled = False
            Else
                lblEntrada.Visible = True
                lblSaida.Visible = True
                lblDiferenca.Visible = True
                btnImprimir.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the grid for the current opening key. It queries the movements with their
    ''' standard-entry name and copies them into a second table, where Valor becomes Entrada and
    ''' Saida and the debit/credit pair becomes one counterpart account with its name. It then sums
    ''' both sides into the labels and binds the result.
    ''' </summary>
    Private Sub AtualizaDataGrid()

        Dim DtGridStyle As New DataGridTableStyle
        Dim DtGridColumnStyle As DataGridTextBoxColumn
        Dim j As Short
        Dim lSaldo As Decimal = 0 : Dim lTotDebito As Decimal = 0
        Dim lTotCredito As Decimal = 0
        Dim DsOrigem As DataSet
        Dim DsDestino As DataSet
        Dim i As Short
        Dim dlinha As DataRow
        Dim TDados As DataTable
        Dim rowTDados As DataRow

        TDados = New DataTable
        DsDestino = New DataSet
        DsOrigem = New DataSet

        AtivaBotoes(False)
        AtivaBotoes2(False)
        ' Cleared so no selection from the previous load survives. MarcaCelulas sets it again when
        ' a row becomes current.
        lNumeroMovimento = 0

        lSQl = "SELECT MovimentoCaixaPista.Data, MovimentoCaixaPista.[Numero do Movimento], MovimentoCaixaPista.Valor,"
        lSQl = lSQl & "      MovimentoCaixaPista.[Numero do Documento], MovimentoCaixaPista.Complemento,"
        lSQl = lSQl & "      MovimentoCaixaPista.[Numero da Conta Debito], MovimentoCaixaPista.[Numero da Conta Credito],"
        lSQl = lSQl & "      LancamentoPadrao.Nome AS NomeLancamentoPadrao, [Data da Digitacao],"
        lSQl = lSQl & "      [Hora da Digitacao], [Data da Alteracao], [Hora da Alteracao]"
        ' The join is written in the WHERE clause, so a movement whose standard-entry code has no
        ' LancamentoPadrao row for the same company is not listed.
        lSQl = lSQl & " FROM MovimentoCaixaPista, LancamentoPadrao"
        lSQl = lSQl & " WHERE MovimentoCaixaPista.Empresa = " & gEmpresa
        lSQl = lSQl & " AND MovimentoCaixaPista.Data = " & PreparaData(lDataAbertura)
        lSQl = lSQl & " AND MovimentoCaixaPista.Periodo = " & lPeriodo
        lSQl = lSQl & " AND MovimentoCaixaPista.[Numero da Ilha] = " & lIlha
        lSQl = lSQl & " AND MovimentoCaixaPista.[Tipo do Movimento] = " & lTipoMovimento
        lSQl = lSQl & " AND LancamentoPadrao.Empresa = " & gEmpresa
        lSQl = lSQl & " AND LancamentoPadrao.Codigo = MovimentoCaixaPista.[Codigo do Lancamento Padrao]"
        lSQl = lSQl & " ORDER BY MovimentoCaixaPista.[Numero do Movimento]"

        ' A DataTable added to a DataSet without a name is named "Table1". This style and
        ' SetDataBinding below depend on that name.
        DtGridStyle.MappingName = "Table1"

        ' Columns are styled in display order. Cell reads elsewhere use this order: 0 movement
        ' number, 1 standard-entry name, 2 Entrada, 3 Saida, 4 document number.
        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Numero do Movimento"
            .HeaderText = "N.Mov."
            .Width = 40
            .Alignment = HorizontalAlignment.Right
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "NomeLancamentoPadrao"
            .HeaderText = "Nome do Lançamento Padão"
            .Width = 180
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Entrada"
            .HeaderText = "Entrada."
            .Width = 70
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Saida"
            .HeaderText = "Saída."
            .Width = 70
            .Format = "n"
            .Alignment = HorizontalAlignment.Right
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Numero do Documento"
            .HeaderText = "N. Doc."
            .Width = 70
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Complemento"
            .HeaderText = "Complemento"
            .Width = 200
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "NomeConta"
            .HeaderText = "Descrição da Conta"
            .Width = 180
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Numero da Conta"
            .HeaderText = "N. Conta"
            .Width = 80
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Data da Digitacao"
            .HeaderText = "Dt.Dig."
            .Width = 70
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Hora da Digitacao"
            .HeaderText = "Hs.Dig."
            .Width = 70
            .Format = "HH:mm:ss"
            .Alignment = HorizontalAlignment.Center
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Data da Alteracao"
            .HeaderText = "Dt.Alt."
            .Width = 70
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            ' Alteration date and time are null for movements never changed; an empty NullText
            ' shows those cells blank.
            .NullText = ""
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)

        DtGridColumnStyle = New DataGridTextBoxColumn()
        With DtGridColumnStyle
            .MappingName = "Hora da Alteracao"
            .HeaderText = "Hs.Alteração"
            .Width = 70
            .Format = "HH:mm:ss"
            .Alignment = HorizontalAlignment.Center
            .NullText = ""
        End With
        DtGridStyle.GridColumnStyles.Add(DtGridColumnStyle)


        Try
            ' Montando o dataset normal
            DsOrigem = Me.c.MontaDS(lSQl)
            ' Montando o dataset das combinações
            DsDestino.Tables.Add(TDados)
            ' Builds the destination schema from the source columns. Valor becomes Entrada and
            ' Saida of the same type, and the credit account is dropped. The debit account becomes
            ' Numero da Conta and NomeConta, both with the debit column's type, and every other
            ' column is copied unchanged.
            For j = 0 To DsOrigem.Tables(0).Columns.Count - 1
                If DsOrigem.Tables(0).Columns(j).ColumnName = "Valor" Then
                    DsDestino.Tables(0).Columns.Add("Entrada", DsOrigem.Tables(0).Columns(j).DataType)
                    DsDestino.Tables(0).Columns.Add("Saida", DsOrigem.Tables(0).Columns(j).DataType)
                ElseIf DsOrigem.Tables(0).Columns(j).ColumnName = "Numero da Conta Credito" Then
                Else
                    If DsOrigem.Tables(0).Columns(j).ColumnName = "Numero da Conta Debito" Then
                        DsDestino.Tables(0).Columns.Add("Numero da Conta", DsOrigem.Tables(0).Columns(j).DataType)
                        DsDestino.Tables(0).Columns.Add("NomeConta", DsOrigem.Tables(0).Columns(j).DataType)
                    Else
                        DsDestino.Tables(0).Columns.Add(DsOrigem.Tables(0).Columns(j).ColumnName, DsOrigem.Tables(0).Columns(j).DataType)
                    End If
                End If
            Next j

            ' From here TDados refers to the query result. DsDestino.Tables(0) is still the empty
            ' table created above, and that table receives the reshaped rows.
            TDados = DsOrigem.Tables(0)

            ' Rows are copied one by one because each source row must be reshaped; an empty result
            ' leaves the table empty and the totals at zero.
            lQtdRegistro = DsOrigem.Tables(0).Rows.Count
            If lQtdRegistro > 0 Then
                For i = 0 To lQtdRegistro - 1
                    dlinha = DsDestino.Tables(0).NewRow
                    For j = 0 To TDados.Columns.Count - 1
                        If TDados.Columns(j).ColumnName = "Valor" Then
                            ' The side is chosen by which account starts with 11101, and the debit
                            ' test wins if both do. Example: Valor 150.00 with a debit account
                            ' starting 11101 gives Entrada 0, Saida 150.00, and shows the credit
                            ' account. If neither account starts with 11101, Entrada, Saida and
                            ' both account columns stay null and the row adds nothing to the
                            ' totals.
                            If Mid(TDados.Rows(i)("Numero da Conta Debito"), 1, 5) = "11101" Then
                                dlinha.Item("Entrada") = 0
                                dlinha.Item("Saida") = TDados.Rows(i)("Valor")
                                dlinha.Item("Numero da Conta") = TDados.Rows(i)("Numero da Conta Credito")
                                ' The account name is looked up per row; an account missing from
                                ' the chart gets a placeholder text instead of an error.
                                If PlanoConta.LocalizarCodigo(gEmpresa, dlinha.Item("Numero da Conta")) Then
                                    dlinha.Item("NomeConta") = PlanoConta.Nome
                                Else
                                    dlinha.Item("NomeConta") = "** Conta não cadastrada! **"
                                End If
                            ElseIf Mid(TDados.Rows(i)("Numero da Conta Credito"), 1, 5) = "11101" Then
                                dlinha.Item("Entrada") = TDados.Rows(i)("Valor")
                                dlinha.Item("Saida") = 0
                                dlinha.Item("Numero da Conta") = TDados.Rows(i)("Numero da Conta Debito")
                                If PlanoConta.LocalizarCodigo(gEmpresa, dlinha.Item("Numero da Conta")) Then
                                    dlinha.Item("NomeConta") = PlanoConta.Nome
                                Else
                                    dlinha.Item("NomeConta") = "** Conta não cadastrada! **"
                                End If
                            End If
                        Else
                            If TDados.Columns(j).ColumnName = "Numero da Conta Debito" Or TDados.Columns(j).ColumnName = "Numero da Conta Credito" Then
                            Else
                                dlinha.Item(TDados.Columns(j).ColumnName) = TDados.Rows(i).Item(j)
                            End If
                        End If
                    Next j

                    ' Entrada accumulates into lTotCredito and Saida into lTotDebito; null sides
                    ' are skipped.
                    If Not IsDBNull(dlinha.Item("Entrada")) Then lTotCredito = lTotCredito + dlinha.Item("Entrada")
                    If Not IsDBNull(dlinha.Item("Saida")) Then lTotDebito = lTotDebito + dlinha.Item("Saida")

                    DsDestino.Tables(0).Rows.Add(dlinha)
                    DsDestino.AcceptChanges()
                Next i
            End If

            Me.lblEntrada.Text = Format(lTotCredito, "n")
            Me.lblSaida.Text = Format(lTotDebito, "n")
            ' Colours are reset to black first so red or blue from a previous load does not
            ' persist.
            Me.lblDiferenca.ForeColor = Color.Black
            Me.lblDescDiferenca.ForeColor = Color.Black
            ' The difference is entries minus exits. With 500.00 in and 450.00 out it shows 50.00
            ' in blue as passing. With 400.00 in and 450.00 out it shows -50.00 in red as missing.
            ' Equal totals stay black and show OK.
            If lTotCredito - lTotDebito < 0 Then
                Me.lblDiferenca.ForeColor = Color.Red
                Me.lblDescDiferenca.ForeColor = Color.Red
                Me.lblDescDiferenca.Text = "Caixa Está Faltando"
            ElseIf lTotCredito - lTotDebito > 0 Then
                Me.lblDiferenca.ForeColor = Color.Blue
                Me.lblDescDiferenca.ForeColor = Color.Blue
                Me.lblDescDiferenca.Text = "Caixa Está Passando"
            Else
                Me.lblDescDiferenca.Text = "Caixa OK"
            End If
            Me.lblDiferenca.Text = Format(lTotCredito - lTotDebito, "n")

            With Me.dgDados
                ' Clearing first leaves exactly one style mapped to "Table1" however often the
                ' grid is reloaded.
                .TableStyles.Clear()
                .TableStyles.Add(DtGridStyle)
                .SetDataBinding(DsDestino, "Table1")
            End With

        Catch excp As Exception
            ' On error the grid keeps its previous binding and totals. Finally still runs, so the
            ' buttons are re-evaluated even after Exit Sub.
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            AtivaBotoes(True)
            AtivaBotoes2(True)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the located opening's key into the l-prefixed fields, so later calls use the stored
    ''' values rather than what a caller parsed, and fills the header labels. It must run only after
    ''' a successful AberturaCaixa.LocalizarCodigo.
    ''' </summary>
    Private Sub AtualizaTela()

        Try

            lDataAbertura = AberturaCaixa.DataAbertura
            lTipoCaixa = AberturaCaixa.TipoCaixa
            lPeriodo = AberturaCaixa.Periodo
            lIlha = AberturaCaixa.NumeroIlha
            lFuncionario = AberturaCaixa.CodigoFuncionario
            lTipoMovimento = AberturaCaixa.TipoMovimento

            Me.lblDataAbertura.Text = Format(AberturaCaixa.DataAbertura, "dd/MM/yyyy")
            Me.lblHoraAbertura.Text = Format(AberturaCaixa.HoraAbertura, "HH:mm:ss")
            Me.lblPeriodo.Text = CStr(AberturaCaixa.Periodo)
            Me.lblIlha.Text = CStr(AberturaCaixa.NumeroIlha)
            Me.lblTipoMovimentoCaixa.Text = ""
            If TipoMovimentoCaixa.LocalizarCodigo(AberturaCaixa.TipoMovimento) Then lblTipoMovimentoCaixa.Text = TipoMovimentoCaixa.Nome
            ' Setting SelectedValue here does not save anything. The employee change is written
            ' only when the combo loses focus.
            Me.cboFuncionario.SelectedValue = AberturaCaixa.CodigoFuncionario

            ' Close is enabled here only for an open opening. AtualizaDataGrid, which always
            ' follows, decides both buttons again through AtivaBotoes2.
            Me.btnReabre.Enabled = False
            Me.btnFecha.Enabled = False
            If AberturaCaixa.DataFechamento <> CDate("00:00:00") Then
                Me.lblDataFechamento.Text = Format(AberturaCaixa.DataFechamento, "dd/MM/yyyy")
                Me.lblHoraFechamento.Text = Format(AberturaCaixa.HoraFechamento, "HH:mm:ss")
            Else
                Me.btnFecha.Enabled = True
                Me.lblDataFechamento.Text = ""
                Me.lblHoraFechamento.Text = ""
            End If

            Me.lblCaixaFechadoNivel.ForeColor = Color.Red
            Me.lblCaixaFechadoNivel.Text = "Caixa encontra-se ABERTO!"
            ' A level of 0 means not closed or not conferred; a positive level is shown as text
            ' from NivelAcesso.
            If AberturaCaixa.FechadoPeloNivel > 0 Then
                Me.lblCaixaFechadoNivel.ForeColor = Color.Green
                Me.lblCaixaFechadoNivel.Text = "Caixa fechado pelo nível: " & NivelAcesso(AberturaCaixa.FechadoPeloNivel)
            End If

            Me.lblCaixaConferidoNivel.ForeColor = Color.Red
            Me.lblCaixaConferidoNivel.Text = "Caixa NÃO está conferido!"
            If AberturaCaixa.ConferidoPeloNivel > 0 Then
                Me.lblCaixaConferidoNivel.ForeColor = Color.Green
                Me.lblCaixaConferidoNivel.Text = "Caixa conferido pelo nível: " & NivelAcesso(AberturaCaixa.ConferidoPeloNivel)
            End If

        Catch excp As Exception
            MessageBox.Show(ErrorToString(), "Erro: AtualizaTela!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Launches the program for an internal name, using the gString the caller has already
    ''' prepared. Some names open a form of this application modally; the others go to
    ''' ChamaProgramaVB6 with gString as data. A name not listed does nothing.
    ''' </summary>
    Private Sub ChamaPrograma(ByVal pPrograma As String)

        If pPrograma = "movimento_afericao" Then
            ChamaProgramaVB6(pPrograma, gString)

        ElseIf pPrograma = "mov_nota_abastecimento" Then
            Dim Apropriacao As New mov_nota_abastecimento
            Apropriacao.ShowDialog()

        ElseIf pPrograma = "MovimentoBomba" Then
            Dim Bomba As New MovimentoBomba
            Bomba.ShowDialog()

        ElseIf pPrograma = "MovimentoCaixaPistaDiverso" Then
            Dim Diverso As New MovimentoCaixaPistaDiverso
            Diverso.ShowDialog()

        ElseIf pPrograma = "MovimentoCreditoAntecipadoRecebido" Then
            Dim Antecipado As New MovimentoCreditoAntecipadoRecebido
            Antecipado.ShowDialog()

        ElseIf pPrograma = "movimento_cartao_credito" Then
            ChamaProgramaVB6(pPrograma, gString)

        ElseIf pPrograma = "movimento_cheque" Then
            ChamaProgramaVB6(pPrograma, gString)

        ElseIf pPrograma = "MovimentoDespesa" Then
            Dim Despesa As New MovimentoDespesa
            Despesa.ShowDialog()

        ElseIf pPrograma = "movimento_falta_caixa" Then
            ChamaProgramaVB6(pPrograma, gString)

        ElseIf pPrograma = "movimento_oleo_diverso" Then
            ChamaProgramaVB6(pPrograma, gString)

        ElseIf pPrograma = "movimento_vale_abastecimento_emitido" Then
            Dim Vale As New movimento_vale_abastecimento_emitido
            Vale.ShowDialog()

        ElseIf pPrograma = "movimento_vale_abastecimento_recebido" Then
            Dim Vale As New movimento_vale_abastecimento_recebido
            Vale.ShowDialog()

        ElseIf pPrograma = "emissao_caixa_pista" Then
            ChamaProgramaVB6(pPrograma, gString)

        End If

    End Sub

    ''' <summary>
    ''' Reopens the program that produced the selected movement so it can alter or delete it. The
    ''' first field of c.DadosInterno chooses the program, and later fields of it plus values from c
    ''' are appended to the caller's gString. Branches starting with Mid(gString, 1, Len - 4) drop
    ''' the trailing "1|@|" option field first. For example, "…|@|3|@|1|@|" becomes "…|@|3|@|"
    ''' before the new fields are added.
    ''' </summary>
    Private Sub ChamaPrograma2()

        Dim ChPrograma1 As String = RetiraString(1, c.DadosInterno)
        If ChPrograma1 = "AFERI" Then
            ' Aferição requests replace the option field with the standard-entry code and the
            ' trimmed document number.
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & Trim(c.NumeroDocumento) & "|@|"
            ChamaProgramaVB6("movimento_afericao", gString)

        ElseIf ChPrograma1 = "BOMBA" Then
            Dim Bomba As New MovimentoBomba
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            Bomba.ShowDialog()

        ElseIf ChPrograma1 = "CREAR" Then
            Dim Antecipado As New MovimentoCreditoAntecipadoRecebido
            ' CREAR, CAR…, CHPRE, DESPC and NOTAA keep the "1|@|" option field and append after
            ' it.
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & RetiraString(3, c.DadosInterno) & "|@|"
            gString = gString & RetiraString(4, c.DadosInterno) & "|@|"
            Antecipado.ShowDialog()

        ElseIf ChPrograma1 = "VLABE" Then
            Dim Vale As New movimento_vale_abastecimento_emitido
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(3, c.DadosInterno) & "|@|"
            Vale.ShowDialog()

        ElseIf ChPrograma1 = "VLABR" Then
            Dim Vale As New movimento_vale_abastecimento_recebido
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(3, c.DadosInterno) & "|@|"
            Vale.ShowDialog()

        ElseIf Mid(ChPrograma1, 1, 3) = "CAR" Then
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            ChamaProgramaVB6("movimento_cartao_credito", gString)

        ElseIf ChPrograma1 = "CHPRE" Then
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & Trim(c.NumeroDocumento) & "|@|"
            ChamaProgramaVB6("movimento_cheque", gString)

        ElseIf ChPrograma1 = "CX.PISTA DIV." Then
            Dim Diverso As New MovimentoCaixaPistaDiverso
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & c.NumeroMovimento & "|@|"
            Diverso.ShowDialog()

        ElseIf ChPrograma1 = "DESPC" Then
            Dim Despesa As New MovimentoDespesa
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            Despesa.ShowDialog()

        ElseIf ChPrograma1 = "FALCX" Then
            ' FALCX, SOBCX and VALEF build the same field sequence and all go to
            ' movimento_falta_caixa; only the DadosInterno contents differ.
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(3, c.DadosInterno) & "|@|"
            gString = gString & RetiraString(4, c.DadosInterno) & "|@|"
            ChamaProgramaVB6("movimento_falta_caixa", gString)

        ElseIf ChPrograma1 = "SOBCX" Then
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(3, c.DadosInterno) & "|@|"
            gString = gString & RetiraString(4, c.DadosInterno) & "|@|"
            ChamaProgramaVB6("movimento_falta_caixa", gString)

        ElseIf ChPrograma1 = "VALEF" Then
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(3, c.DadosInterno) & "|@|"
            gString = gString & RetiraString(4, c.DadosInterno) & "|@|"
            ChamaProgramaVB6("movimento_falta_caixa", gString)

        ElseIf ChPrograma1 = "LUBRI" Then
            gString = Mid(gString, 1, gString.Length - 4)
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            ' Oil movements also carry the employee code currently selected in the combo, between
            ' the DadosInterno field and the standard-entry code.
            gString = gString & Val(Me.cboFuncionario.SelectedValue) & "|@|"
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            ChamaProgramaVB6("movimento_oleo_diverso", gString)

        ElseIf ChPrograma1 = "NOTAA" Then
            Dim Apropriacao As New mov_nota_abastecimento
            gString = gString & c.CodigoLancamentoPadrao & "|@|"
            gString = gString & RetiraString(2, c.DadosInterno) & "|@|"
            gString = gString & RetiraString(3, c.DadosInterno) & "|@|"
            gString = gString & Trim(c.NumeroDocumento) & "|@|"
            gString = gString & RetiraString(4, c.DadosInterno) & "|@|"
            Apropriacao.ShowDialog()

        ElseIf ChPrograma1 = "" Then
            MessageBox.Show("Este Lançamento não pode ser Alterado ou Excluído individualmente", "Lançamento Composto!", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub

        End If

        ' During a delete (lOpcao 3), an "EXCLUSAO ESPECIAL" reply stays in gString for
        ' btnExcluir_Click. In every other case gString is cleared and the grid reloaded,
        ' including when no key matched.
        If RetiraString(1, gString) = "EXCLUSAO ESPECIAL" And lOpcao = 3 Then
        Else
            gString = ""
            Me.AtualizaDataGrid()
        End If

    End Sub

    ''' <summary>
    ''' Hands a request to an external program through INI files and waits for it. The form hides
    ''' and old exchange files are removed. The request is written to a temporary file, then moved
    ''' to the input name so the input file appears only once complete. If no acknowledgement file
    ''' appears within 7 seconds, the form is simply shown again without a reload.
    ''' </summary>
    Private Sub ChamaProgramaVB6(ByVal pPrograma As String, ByVal pString As String)

        Dim VB6_In As String = "C:\VB5\SGP\VB.NET_VB6.INI"
        Dim VB6_Out As String = "C:\VB5\SGP\Retorno_VB6.INI"
        Dim VB6_Out_Fim As String = "C:\VB5\SGP\Retorno_VB6_Fim.INI"
        Dim VB6_Tmp As String = "C:\VB5\SGP\VB.NET_VB6.TMP"

        Dim lAchou As Boolean = False
        Dim lPosicao As Short = 0
        Me.Visible = False

        If System.IO.File.Exists(VB6_Tmp) Then System.IO.File.Delete(VB6_Tmp)
        If System.IO.File.Exists(VB6_Out) Then System.IO.File.Delete(VB6_Out)
        If System.IO.File.Exists(VB6_Out_Fim) Then System.IO.File.Delete(VB6_Out_Fim)

        Dim Writer As System.IO.StreamWriter = System.IO.File.CreateText(VB6_Tmp)
        Writer.WriteLine("[CAIXA]")
        Writer.WriteLine("Nome do Programa=" & pPrograma)
        Writer.WriteLine("Dados=" & pString)
        Writer.Close()

        If System.IO.File.Exists(VB6_In) Then System.IO.File.Delete(VB6_In)

        System.IO.File.Move(VB6_Tmp, VB6_In)

        Dim lAgora As DateTime

        ' lAgora starts at the default DateTime, which is earlier than lFim, so the loop checks
        ' for the acknowledgement at least once.
        Dim lFim As DateTime = Now.AddSeconds(7)
        Do While lAgora <= lFim
            lAgora = Now()
            If System.IO.File.Exists(VB6_Out) Then
                System.IO.File.Delete(VB6_Out)
                lAchou = True
                Exit Do
            End If
        Loop

        If lAchou Then
            ' After the acknowledgement, this polls until the completion file exists. The reply's
            ' gString is adopted only when it equals "EXCLUSAO ESPECIAL|@|"; otherwise gString
            ' keeps the caller's value.
            Do While Not System.IO.File.Exists(VB6_Out_Fim)
                lAgora = Now()
            Loop
            If ReadINI("Outras", "gString", VB6_Out_Fim) = "EXCLUSAO ESPECIAL|@|" Then
                gString = ReadINI("Outras", "gString", VB6_Out_Fim)
            End If
            System.IO.File.Delete(VB6_Out_Fim)

            ' When the request data contains "Excluir", it waits three more seconds before
            ' deciding on the reload.
            lPosicao = CType(pString.IndexOf("Excluir"), Short)
            If lPosicao > -1 Then
                lFim = Now.AddSeconds(3)
                Do While lAgora < lFim
                    lAgora = Now()
                Loop
            End If

            ' An "EXCLUSAO ESPECIAL" reply skips the reload here, leaving the delete decision to
            ' btnExcluir_Click.
            If RetiraGString(1) = "EXCLUSAO ESPECIAL" Then
            Else
                AtualizaDataGrid()

            End If

        End If

        Me.Visible = True

    End Sub

    Private Sub Finaliza()

        GravaAuditoria(1, Me.Name, 11, "")

    End Sub

    Private Sub Inclui()

        MessageBox.Show("Incluir ")

    End Sub

    ''' <summary>
    ''' Loads the movement of the current grid row into c. The movement number comes from the first
    ''' displayed column and the date from the opening-date label. A positive number updates lData
    ''' and lNumeroMovimento; the result is True only when c also finds that record.
    ''' </summary>
    Private Function MarcaCelulas() As Boolean

        ' Pegando o código do registro para efetuar operações no banco de dados
        MarcaCelulas = False
        ' Val turns an empty or non-numeric cell into 0, so such a row selects nothing and leaves
        ' lNumeroMovimento as it was.
        If Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
            lData = CDate(Me.lblDataAbertura.Text)
            lNumeroMovimento = Val(dgDados.Item(dgDados.CurrentRowIndex, 0))
            If Me.c.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) Then
                MarcaCelulas = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Only VLABE entries are restricted: users above level 4 may not alter or delete them, and
    ''' every other case is allowed.
    ''' </summary>
    Private Function OperacaoPermitida(ByVal pOperacao As Short, ByVal pTipoLancamento As String) As Boolean

        OperacaoPermitida = True
        If pTipoLancamento = "VLABE" And gNivelAcesso > 4 Then
            OperacaoPermitida = False
        End If

    End Function

#End Region

#Region "Eventos dos botões"

    ''' <summary>
    ''' Works on the movement chosen by MarcaCelulas and reloads it into c first. Standard entry 22
    ''' with a non-empty complement is refused, as is anything OperacaoPermitida rejects. Otherwise
    ''' it audits and builds "CaixaPista|@|Alterar|@|date|@|period|@|type|@|island|@|1|@|" for
    ''' ChamaPrograma2.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        If lNumeroMovimento > 0 Then
            If Me.c.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) Then
                If Me.c.CodigoLancamentoPadrao = 22 And c.Complemento <> "" Then
                    MessageBox.Show("O TROCO RECEBIDO somente será alterado em sua origem!", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Me.OperacaoPermitida(2, Mid(Me.c.DadosInterno, 1, 5)) Then
                    'GRAVAUDITORIAAAAAA
                    GravaAuditoria(1, Me.Name, 3, dgDados.Item(dgDados.CurrentRowIndex, 1) _
                        & " Valor:" & dgDados.Item(dgDados.CurrentRowIndex, 2) _
                        & " Doc:" & dgDados.Item(dgDados.CurrentRowIndex, 4))

                    gString = "CaixaPista|@|Alterar|@|"
                    gString = gString & CStr(AberturaCaixa.DataAbertura) & "|@|"
                    gString = gString & CStr(AberturaCaixa.Periodo) & "|@|"
                    gString = gString & CStr(AberturaCaixa.TipoMovimento) & "|@|"
                    gString = gString & CStr(AberturaCaixa.NumeroIlha) & "|@|"
                    gString = gString & "1|@|"
                    ChamaPrograma2()
                Else
                    MessageBox.Show("Não é permitido alterar o lançamento selecionado!", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Else
            MessageBox.Show("Selecione um movimento a ser alterado!", "Operação Incompleta!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Toggles the conferred mark. A user above a nonzero conferring level is refused, for example
    ''' level 4 on an opening conferred at level 2. The same level on the same day unmarks it by
    ''' sending the zero date and level 0. Otherwise it marks with today's date and the user's
    ''' level, so a lower level can replace a mark set by a higher one.
    ''' </summary>
    Private Sub btnConferido_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConferido.Click

        ' This local string hides the lData field and holds today's date as text, or "00:00:00"
        ' when unmarking.
        Dim lData As String = CStr(Now.Date)
        Dim lNivelAcesso As Short = gNivelAcesso
        Dim lMensagem As String
        Dim lTitulo As String
        lMensagem = "Deseja realmente marcar este caixa como conferido pelo nível: " & NivelAcesso(gNivelAcesso) & "?"
        lTitulo = "Define Caixa como Conferido!"

        If gNivelAcesso > AberturaCaixa.ConferidoPeloNivel And AberturaCaixa.ConferidoPeloNivel <> 0 Then
            MessageBox.Show("Este Caixa está conferido no nível " & NivelAcesso(AberturaCaixa.ConferidoPeloNivel) & "." & vbCrLf & _
                "Por este motivo não está disponível para ser redefinido!", "Acesso Não Autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf AberturaCaixa.ConferidoPeloNivel = gNivelAcesso And AberturaCaixa.DataConferencia = CDate(lData) Then
            lData = "00:00:00"
            lNivelAcesso = 0
            lMensagem = "Deseja realmente definir este caixa como NÃO conferido?"
            lTitulo = "Define Caixa como NÃO Conferido!"
        End If

        If MessageBox.Show(lMensagem, lTitulo, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            GravaAuditoria(1, Me.Name, 23, "Define Caixa como conferido: " & Me.lblTipoMovimentoCaixa.Text & " Data:" & Me.lblDataAbertura.Text & " Periodo:" & Me.lblPeriodo.Text)
            If AberturaCaixa.ConfereCaixa(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento, CDate(lData), lNivelAcesso) Then
                ' The opening is located again after the change, so labels and buttons show what
                ' was stored.
                If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    Me.dgDados.Focus()
                End If
            Else
                MessageBox.Show("Não foi possível fechar o caixa atual!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        Dim Doc As String = ""
        Dim Valor As String
        ' Builds the value text for the audit entry. Entrada is used if it is positive, otherwise
        ' Saida, with thousands separators; a null Entrada gives an empty text.
        If IsDBNull(dgDados.Item(dgDados.CurrentRowIndex, 2)) Then
            Valor = ""
        ElseIf dgDados.Item(dgDados.CurrentRowIndex, 2) > 0 Then
            Valor = Format(dgDados.Item(dgDados.CurrentRowIndex, 2), "###,###,##0.00")
        Else
            Valor = Format(dgDados.Item(dgDados.CurrentRowIndex, 3), "###,###,##0.00")
        End If
        If Len(dgDados.Item(dgDados.CurrentRowIndex, 4)) > 0 Then Doc = " Doc.:" & dgDados.Item(dgDados.CurrentRowIndex, 4)

        If lNumeroMovimento > 0 Then
            If Me.c.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) Then
                If Me.c.CodigoLancamentoPadrao = 22 And c.Complemento <> "" Then
                    MessageBox.Show("O TROCO RECEBIDO somente será excluído em sua origem!", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf Me.OperacaoPermitida(2, Mid(Me.c.DadosInterno, 1, 5)) Then
                    'GRAVAUDITORIAAAAAA
                    GravaAuditoria(1, Me.Name, 4, "Lanc.Padrao:" & dgDados.Item(dgDados.CurrentRowIndex, 1) _
                                    & " Valor:" & Valor & " Doc:" & Doc)
                    ' Same request layout as alter, with Excluir as the operation.
                    gString = "CaixaPista|@|Excluir|@|"
                    gString = gString & CStr(AberturaCaixa.DataAbertura) & "|@|"
                    gString = gString & CStr(AberturaCaixa.Periodo) & "|@|"
                    gString = gString & CStr(AberturaCaixa.TipoMovimento) & "|@|"
                    gString = gString & CStr(AberturaCaixa.NumeroIlha) & "|@|"
                    gString = gString & "1|@|"
                    ' lOpcao 3 makes ChamaPrograma2 keep a special-delete reply in gString. When
                    ' the called program answers "EXCLUSAO ESPECIAL", the movement is deleted here
                    ' with c.Excluir after a confirmation that defaults to No.
                    lOpcao = 3
                    ChamaPrograma2()
                    If RetiraString(1, gString) = "EXCLUSAO ESPECIAL" Then
                        gString = ""
                        If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão Especial de Registro!", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                            If c.Excluir(gEmpresa, lData, lNumeroMovimento) Then
                                AtualizaDataGrid()
                            Else
                                MessageBox.Show("Não foi possível excluir o lançamento selecionado!" & vbCrLf & "Entre em contato com o suporte técnico.", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        End If
                    End If
                Else
                    MessageBox.Show("Não é permitido excluir o lançamento selecionado!", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Else
            MessageBox.Show("Selecione um movimento a ser alterado!", "Operação Incompleta!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Reset after every path that set it, so later alter calls clear gString and reload as
        ' usual.
        lOpcao = 0

    End Sub

    Private Sub btnFecha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFecha.Click

        If MessageBox.Show("Confirmando este fechamento, não será mais possível fazer lançamento neste caixa." & vbLf & vbLf & "Deseja realmente fechar este caixa?", "Fechamento de Caixa!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            GravaAuditoria(1, Me.Name, 23, "Fecha Mov.Caixa: " & Me.lblTipoMovimentoCaixa.Text & " Data:" & Me.lblDataAbertura.Text & " Periodo:" & Me.lblPeriodo.Text)
            ' Closing stores the current date, the time of day and the user's level as the closing
            ' level. AtivaBotoes and AtivaBotoes2 compare later users against that level.
            If AberturaCaixa.FechaCaixa(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento, Now, CDate(Format(Now, "HH:mm:ss")), gNivelAcesso) Then
                If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    Me.dgDados.Focus()
                End If
            Else
                MessageBox.Show("Não foi possível fechar o caixa atual!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click

        Dim frmLancPadrao As New InformaLancamentoPadrao

        ' Unless the company's city matches one of three patterns, the "Prioriza Segurança"
        ' setting (looked up with company code 1) blocks printing an opening that is still open.
        ' Level 2 and below may confirm and print anyway.
        If Not gCidadeEmpresa.ToUpper Like "*REDEN*" And Not gCidadeEmpresa.ToUpper Like "*CUMAR*" And Not gCidadeEmpresa.ToUpper Like "*CONCEI*" Then
            If ConfiguracaoDiversa.LocalizarCodigo(1, "Prioriza Segurança") Then
                If ConfiguracaoDiversa.Verdadeiro Then
                    If Me.AberturaCaixa.DataFechamento = CDate("00:00:00") Then
                        MessageBox.Show("Este caixa ainda não está fechado!" & vbCrLf & "Por este motivo não será possível imprimi-lo ou visualiza-lo.", "Segurança Ativada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        If gNivelAcesso <= 2 Then
                            If MessageBox.Show("O usuário logado tem privilégio a imprimir o caixa mesmo aberto!" & vbCrLf & "Deseja realmente imprimi-lo?", "Segurança Ativada!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                                Me.dgDados.Focus()
                                Exit Sub
                            End If
                        Else
                            Me.dgDados.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        ' The print request carries no option field after the island, unlike the include, alter
        ' and delete requests.
        GravaAuditoria(1, Me.Name, 6, "Data:" & Me.lblDataAbertura.Text & " Ilha:" & Me.lblIlha.Text & " Per:" & Me.lblPeriodo.Text)
        If Me.Programa.LocalizarNomeDisco("emissao_caixa_pista") Then
            gString = "CaixaPista|@|Visualizar|@|"
            gString = gString & CStr(AberturaCaixa.DataAbertura) & "|@|"
            gString = gString & CStr(AberturaCaixa.Periodo) & "|@|"
            gString = gString & CStr(AberturaCaixa.TipoMovimento) & "|@|"
            gString = gString & CStr(AberturaCaixa.NumeroIlha) & "|@|"
            ChamaPrograma(Programa.NomeInterno)
            gString = ""

        Else
            MessageBox.Show("Não foi possível localizar o programa!", "Programa Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If

        Me.dgDados.Focus()

    End Sub

    ''' <summary>
    ''' Asks for a standard entry, then launches the program linked to it with an include request.
    ''' It reads gCodigoPadrao after the dialog closes, and a value of 0 or less ends the handler.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

        Dim frmLancPadrao As New InformaLancamentoPadrao

        frmLancPadrao.ShowDialog()
        If gCodigoPadrao > 0 Then
            If lChVistaDetalhado And gCodigoPadrao = 13 Then
                ' Cheque avista detalhado esta sendo tratado diferente, como se fosse um cheque recebido
                ' Isto acontece em virtude da adaptação desse cliente e pela cobranca de taxa maior em cada movimento lancado.
                ' Um cheque avista normal (importacao de NFe) eh lancado de forma diferente.
                gCodigoPadrao = 5
            End If
            If LancamentoPadrao.LocalizarCodigo(gEmpresa, gCodigoPadrao) Then
                'GRAVAUDITORIAAAAAA
                GravaAuditoria(1, Me.Name, 2, LancamentoPadrao.Nome)
                ' The option field after the island depends on the target program. MovimentoBomba
                ' gets 001 when the entry name contains SUB and 999 otherwise. movimento_afericao
                ' and MovimentoCaixaPistaDiverso get none, and movimento_oleo_diverso gets 2 plus
                ' the selected employee. movimento_falta_caixa gets F, S or V from the name,
                ' tested in that order and omitted if none match; all other programs get 1.
                ' Example: an entry named "SOBRA X" yields "…|@|S|@|code|@|".
                If Programa.LocalizarCodigo(LancamentoPadrao.CodigoPrograma) Then
                    gString = "CaixaPista|@|Incluir|@|"
                    gString = gString & CStr(AberturaCaixa.DataAbertura) & "|@|"
                    gString = gString & CStr(AberturaCaixa.Periodo) & "|@|"
                    gString = gString & CStr(AberturaCaixa.TipoMovimento) & "|@|"
                    gString = gString & CStr(AberturaCaixa.NumeroIlha) & "|@|"
                    If Programa.NomeInterno = "MovimentoBomba" Then
                        If UCase(LancamentoPadrao.Nome).IndexOf("SUB") > -1 Then
                            gString = gString & "001|@|"
                        Else
                            gString = gString & "999|@|"
                        End If
                    ElseIf Programa.NomeInterno <> "movimento_afericao" And Programa.NomeInterno <> "MovimentoCaixaPistaDiverso" Then
                        If Programa.NomeInterno = "movimento_oleo_diverso" Then
                            gString = gString & "2|@|"
                            gString = gString & Val(Me.cboFuncionario.SelectedValue) & "|@|"
                        ElseIf Programa.NomeInterno = "movimento_falta_caixa" Then
                            If LancamentoPadrao.Nome Like "*FALTA*" Then
                                gString = gString & "F|@|"
                            ElseIf LancamentoPadrao.Nome Like "*SOBRA*" Then
                                gString = gString & "S|@|"
                            ElseIf LancamentoPadrao.Nome Like "*VALE*" Then
                                gString = gString & "V|@|"
                            End If
                        Else
                            gString = gString & "1|@|"
                        End If
                    End If
                    gString = gString & LancamentoPadrao.Codigo & "|@|"
                    ChamaPrograma(Programa.NomeInterno)
                    gString = ""
                    ' Reloads after the launched program returns, so movements it created appear
                    ' in the grid.
                    Me.AtualizaDataGrid()
                Else
                    MessageBox.Show("O programa vinculado ao Lançamento Padrão está errado!", "Erro de Configuração!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
        Me.dgDados.Focus()

    End Sub

    ''' <summary>
    ''' Seeds gString with "MovimentoCaixaPista|@|-4|@|" for the query dialog. If the dialog returns
    ''' it filled, the same six fields as Load are read and the form switches to that opening. An
    ''' empty reply leaves the current opening untouched.
    ''' </summary>
    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click

        Dim ConsultaAberturaCaixa As New ConsultaAberturaCaixa
        GravaAuditoria(1, Me.Name, 5, "")

        gString = "MovimentoCaixaPista|@|-4|@|"

        ConsultaAberturaCaixa.ShowDialog()

        If Len(gString) > 0 Then
            lDataAbertura = CDate(RetiraGString(1))
            lPeriodo = CInt(RetiraGString(2))
            lTipoMovimento = CShort(RetiraGString(3))
            lIlha = CInt(RetiraGString(4))
            lFuncionario = CInt(RetiraGString(5))
            lTipoCaixa = RetiraGString(6)
            If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                AtualizaTela()
                AtualizaDataGrid()
                Me.dgDados.Focus()
            End If
        End If

    End Sub

    Private Sub btnReabre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReabre.Click

        If MessageBox.Show("Abrindo este caixa, os lançamentos poderão ser alterados/excluídos." & vbLf & vbLf & "Deseja realmente abrir este caixa?", "Abre caixa fechado!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            GravaAuditoria(1, Me.Name, 23, "Reabre Mov.Caixa: " & Me.lblTipoMovimentoCaixa.Text & " Data:" & Me.lblDataAbertura.Text & " Periodo:" & Me.lblPeriodo.Text)
            ' After reopening, the opening is located again so the labels and buttons reflect its
            ' stored state.
            If AberturaCaixa.ReabreCaixa(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    Me.dgDados.Focus()
                End If
            Else
                MessageBox.Show("Não foi possível reabrir o caixa atual!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Saves a new employee for the opening when the combo loses focus. The record is located and
    ''' altered using the old lFuncionario as key, with the new code placed on AberturaCaixa
    ''' beforehand. lFuncionario takes the new code only after Alterar succeeds; otherwise the old
    ''' code is restored on the object and in the combo.
    ''' </summary>
    Private Sub cboFuncionario_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFuncionario.Leave

        If Me.cboFuncionario.SelectedIndex = -1 Then Exit Sub
        If Funcionario.LocalizarCodigo(gEmpresa, Val(Me.cboFuncionario.SelectedValue)) Then
            If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                AberturaCaixa.CodigoFuncionario = Funcionario.Codigo
                If AberturaCaixa.Alterar(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), CShort(lIlha), CShort(lFuncionario), lTipoMovimento) Then
                    lFuncionario = Funcionario.Codigo
                Else
                    AberturaCaixa.CodigoFuncionario = lFuncionario
                    Me.cboFuncionario.SelectedValue = AberturaCaixa.CodigoFuncionario
                    MessageBox.Show("Não foi possível alterar o funcionário do caixa atual!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            Me.dgDados.Focus()
        End If
    End Sub

    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick

        If Me.MarcaCelulas Then
            If Me.btnAlterar.Enabled Then btnAlterar_Click(btnAlterar, New System.EventArgs())
        End If

    End Sub

    Private Sub dgDados_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp

        ' Provides simple functionality to respond to
        ' the mouse being clicked on the DataGrid. The
        ' DataGrid.Select method is the major workhorse here.
        Dim hti As DataGrid.HitTestInfo

        hti = Me.dgDados.HitTest(New Point(e.X, e.Y))

        ' Only clicks on a cell select the whole row; header and empty-area clicks are ignored.
        ' The resulting CurrentCell change runs MarcaCelulas.
        If hti.Type = DataGrid.HitTestType.Cell _
        Then
            Me.dgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column)
            Me.dgDados.Select(hti.Row)
        End If

    End Sub

    ''' <summary>
    ''' Keeps c, lData and lNumeroMovimento in step with the highlighted row, so alter and delete
    ''' act on what the user sees.
    ''' </summary>
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        MarcaCelulas()

    End Sub

    ''' <summary>
    ''' Enter inside the grid opens the current row for alteration when the alter button is enabled.
    ''' In both branches the key is still passed on to the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If Me.dgDados.ContainsFocus Then
            If msg.WParam.ToInt32 = Keys.Enter Then
                If MarcaCelulas() Then
                    If btnAlterar.Enabled Then btnAlterar_Click(btnAlterar, New System.EventArgs())
                End If
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function


#End Region

    Private Sub MovimentoCaixaPista_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Each key press goes to TeclaFuncao together with the exit button.
        TeclaFuncao(e, Nothing, btnSair)
    End Sub
End Class
