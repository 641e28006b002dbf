' Windows form that lists, adds, alters and deletes MovimentoCaixaPista entries for one company,
' date, period, ilha and standard entry code, all saved through a single cMovimentoCaixaPista
' object that also holds the current record between calls. It runs standalone, opening on the last
' entry LocalizarUltimo finds, or is driven by another screen through gString, when
' AjustaCaixaPista reads the request, runs one include, alter or delete, and the form mostly
' closes afterwards. AtualizaTela copies the current record into key fields and controls,
' AtualizaDataGrid lists the matching rows, and btnOk_Click validates, fills the record through
' AtualizaTabela and saves it according to lOpcao. With standard entry code 21, a saved entry is
' paired with a code 22 entry on a later date or period, with debit and credit swapped, and each
' complement holds the other's number.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.Win32
Partial Friend Class MovimentoCaixaPistaDiverso
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set to 1 by Deactivate and tested by Load: only a 0 makes Load reset lOpcao and the company
	''' and load the first screen; any other value is just put back to 0.
	''' </summary>
	Dim lFlagMovimento As Short
	''' <summary>
	''' Pending operation read by btnOk_Click and AtualizaTabela: 0 idle, 1 include, 2 alter, 3
	''' delete.
	''' </summary>
	Dim lOpcao As Short
	Dim lEmpresa As Short
	''' <summary>
	''' lData, lPeriodo, lIlha and lCodigoLancamentoPadrao are the filter AtualizaDataGrid queries
	''' by, while lData with lNumeroMovimento locates a single record through LocalizarCodigo;
	''' AtualizaTela, AjustaCaixaPista and a successful save refresh them.
	''' </summary>
	Dim lData As Date
	Dim lPeriodo As Short
	Dim lIlha As Short
	Dim lNumeroMovimento As Integer
	Dim lCodigoLancamentoPadrao As Short
	''' <summary>
	''' Written into new records by AtualizaTabela; AjustaCaixaPista replaces the default 2 with
	''' field 5 of the request.
	''' </summary>
	Dim lTipoMovimento As Short = 2
	''' <summary>
	''' Amount as loaded by AtualizaTela, kept so the alteration audit line can show the old value
	''' next to the new one.
	''' </summary>
	Dim lValorAnterior As Decimal
	Dim lSQl As String
	Dim lQtdRegistro As Short
    ''' <summary>
    ''' Set only by AjustaCaixaPista, and True only for standard entry code 21; it shows the target
    ''' date and period controls and makes saving and deleting also handle the linked entry.
    ''' </summary>
    Dim lHabilitaTrocoProximoCaixa As Boolean = False
	''' <summary>
	''' Upper limit for the target period, read from Configuracao in PreencheCboParaPeriodo and
	''' checked in ValidaTrocoProximoCaixa.
	''' </summary>
	Dim lQtdPeriodo As Integer
	
	''' <summary>
	''' From the configuration flag read in Load; when True the grid shows only rows of
	''' lCxCodigoUsuario and the group delete of DINHEIRO rows is not offered.
	''' </summary>
	Dim lCaixaIndividual As Boolean = False
	''' <summary>
	''' Parameters of a request from the till screen, filled by AjustaCaixaPista; lCxPeriodo &gt; 0
	''' is the test used throughout for that mode, in which the form closes once the operation ends.
	''' </summary>
	Dim lCxData As Date
	Dim lCxPeriodo As String
	Dim lCxTipoMovimento As Integer = 2
	Dim lCxIlha As Short
	Dim lCxNumeroMovimento As Integer
	Dim lCxCodigoLancamentoPadrao As Short
	''' <summary>
	''' Entry stamp of the loaded record, copied by AtualizaTela so that AtualizaTabela keeps it
	''' unchanged on alteration while it stamps DataAlteracao and HoraAlteracao with the current
	''' time.
	''' </summary>
	Dim lCxDataDigitacao As Date
	Dim lCxHoraDigitacao As Date
	''' <summary>
	''' User written into new records and used as the grid filter when lCaixaIndividual is True;
	''' Load sets it to gUsuario and a till request can replace it.
	''' </summary>
	Dim lCxCodigoUsuario As Short
	
    ''' <summary>
    ''' MovCaixaPista keeps the current record between calls, so Localizar*, Incluir, Alterar and
    ''' Excluir all act on or refill the same instance that AtualizaTela reads.
    ''' </summary>
    Dim Configuracao As New CadastroDLL.cConfiguracao
    Dim ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    Dim IntegracaoCaixa As New CadastroDLL.cIntegracaoCaixa
    Dim LancamentoPadrao As New CadastroDLL.cLancamentoPadrao
    Dim MovCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Dim PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Form key presses reach TeclaFuncao through this handler, registered here rather than
        ' with Handles.
        AddHandler MyBase.KeyDown, AddressOf MovimentoCaixaPistaDiverso_KeyDown
    End Sub

    Private Sub MovimentoCaixaPistaDiverso_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        ' Marks the form as already set up, so a later Load leaves lOpcao and the screen as they
        ' are unless the company changed.
        lFlagMovimento = 1

    End Sub

    Private Sub MovimentoCaixaPistaDiverso_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)

        ' GravaAuditoria gets a different third argument for each action across the form (1 open,
        ' 2 new, 3 alter, 4 delete, 9 cancel, 11 close, 12 to 15 navigation), and 10 with a text
        ' of the values involved.
        GravaAuditoria(1, Me.Name, 1, "")

        ''Valor Padrão do Operador de Caixa
        lCxCodigoUsuario = gUsuario

        ' Filled before the mode is chosen, since ValidaTrocoProximoCaixa needs lQtdPeriodo in
        ' either mode.
        PreencheCboParaPeriodo()

        ' When the setting is not found lCaixaIndividual keeps its value, False on a new form.
        If ConfiguracaoDiversa.LocalizarCodigo(1, "CAIXA DE PISTA INDIVIDUAL") = True Then
            lCaixaIndividual = ConfiguracaoDiversa.Verdadeiro
        End If

        ' A company other than the one last loaded forces a full reload.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If

        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa

            AtivaBotoes(False)

            ' A request from another screen arrives in gString; otherwise the form opens on the
            ' last record LocalizarUltimo finds for gEmpresa and lData.
            If RetiraGString(1) = "CaixaPista" Then
                AjustaCaixaPista()
            Else
                If MovCaixaPista.LocalizarUltimo(gEmpresa, lData) = True Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    AtivaBotoes(True)
                Else
                    ' With no record found only Novo and Sair stay usable.
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                End If

                If btnNovo.Enabled Then btnNovo.Focus()
            End If
        Else
            lFlagMovimento = 0
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
    End Sub

    Private Sub MovimentoCaixaPistaDiverso_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

    Private Sub AjustaCaixaPista()
        Dim lCxOpcao As String
        Dim lString As String

        ' gString is copied and then emptied, so every field below comes from the local copy and
        ' gString no longer holds the request.
        lString = gString
        lCxOpcao = RetiraString(2, lString)
        gString = ""

        ' Fields 3 to 7 give date, period, movement type, ilha and standard entry code; field 8 is
        ' the user for Incluir but the movement number for Alterar and Excluir, whose user is
        ' field 9.
        lCxData = CDate(RetiraString(3, lString))
        lCxPeriodo = RetiraString(4, lString)
        lCxTipoMovimento = VB.Val(RetiraString(5, lString))
        lCxIlha = VB.Val(RetiraString(6, lString))
        lCxCodigoLancamentoPadrao = VB.Val(RetiraString(7, lString))
        ' Code 21 is the only value that turns on the target date and period handling.
        If lCxCodigoLancamentoPadrao = 21 Then
            lHabilitaTrocoProximoCaixa = True
        Else
            lHabilitaTrocoProximoCaixa = False
        End If
        ' Document and complement stay hidden until AtualizaTela or btnNovo_Click find that the
        ' standard entry asks for them.
        lblDocumento.Enabled = False
        lblDocumento.Visible = False
        txtDocumento.Enabled = False
        txtDocumento.Visible = False
        lblComplemento.Enabled = False
        lblComplemento.Visible = False
        txtComplemento.Enabled = False
        txtComplemento.Visible = False


        ' Copied into the grid filter before AtualizaDataGrid, so the grid lists only this
        ' request's date, period, ilha and code.
        lData = lCxData
        lPeriodo = lCxPeriodo
        lTipoMovimento = lCxTipoMovimento
        lIlha = lCxIlha
        lCodigoLancamentoPadrao = lCxCodigoLancamentoPadrao

        AtualizaDataGrid()

        lblData.Enabled = False
        lblPeriodo.Enabled = False
        lblIlha.Enabled = False
        lblCodigoLancPadrao.Enabled = False
        lblNomeLancPadrao.Enabled = False

        If lCxOpcao = "Incluir" Then
            lCxCodigoUsuario = VB.Val(RetiraString(8, lString))

            ' The button handlers are called directly so the same paths as a user click run:
            ' Incluir waits for btnOk, Alterar opens the edit, Excluir asks and deletes at once.
            btnNovo_Click(btnNovo, New System.EventArgs())

        ElseIf lCxOpcao = "Alterar" Then
            lCxNumeroMovimento = CLng(RetiraString(8, lString))
            lCxCodigoUsuario = VB.Val(RetiraString(9, lString))

            ' If the record is not found the screen keeps what it had and the button handler still
            ' runs.
            If MovCaixaPista.LocalizarCodigo(gEmpresa, lCxData, lCxNumeroMovimento) = True Then
                AtualizaTela()
            End If

            btnAlterar_Click(btnAlterar, New System.EventArgs())

        ElseIf lCxOpcao = "Excluir" Then
            lCxNumeroMovimento = CLng(RetiraString(8, lString))
            lCxCodigoUsuario = VB.Val(RetiraString(9, lString))

            If MovCaixaPista.LocalizarCodigo(gEmpresa, lCxData, lCxNumeroMovimento) = True Then
                AtualizaTela()
            End If

            btnExcluir_Click(btnExcluir, New System.EventArgs())
            ''Fecha o Caixa
            FinalizaProcessoCaixa()

        End If

    End Sub

    ''' <summary>
    ''' Enabling also hides Ok and Cancel, which ends an edit; disabling leaves them as they are, so
    ''' Inclui and btnAlterar_Click show them afterwards. The navigation group follows the same
    ''' flag.
    ''' </summary>
    Private Sub AtivaBotoes(ByVal pAtiva As Boolean)

        btnNovo.Enabled = pAtiva
        btnAlterar.Enabled = pAtiva
        btnExcluir.Enabled = pAtiva
        btnPesquisa.Enabled = pAtiva
        btnSair.Enabled = pAtiva

        If pAtiva Then
            btnOk.Visible = False
            btnCancelar.Visible = False
        End If

        grbMove.Visible = pAtiva

    End Sub

    ''' <summary>
    ''' Rebuilds both the column style and the data on each call; buttons are disabled during the
    ''' query and re-enabled in Finally even when it fails.
    ''' </summary>
    Private Sub AtualizaDataGrid()

        Dim GS As New DataGridTableStyle
        Dim Ds As New DataSet

        AtivaBotoes(False)

        ' The shown record's number is kept here and restored after the grid is bound, because
        ' binding lets MarcaCelulas take a number from the grid's current row.
        Dim lNumeroAtual As Integer = lNumeroMovimento


        ' Values are concatenated into the SQL text, with preparaData formatting the date; the
        ' join on LancamentoPadrao supplies the name shown in the third column.
        lSQl = "SELECT MovimentoCaixaPista.[Numero do Movimento], MovimentoCaixaPista.[Codigo do Lancamento Padrao], MovimentoCaixaPista.Valor,"
        lSQl = lSQl & "      LancamentoPadrao.Nome AS NomeLancamentoPadrao"
        lSQl = lSQl & " FROM MovimentoCaixaPista, LancamentoPadrao"
        lSQl = lSQl & " WHERE MovimentoCaixaPista.Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & " AND MovimentoCaixaPista.Data = " & preparaData(lData)
        lSQl = lSQl & " AND MovimentoCaixaPista.Periodo = " & CStr(lPeriodo)
        lSQl = lSQl & " AND MovimentoCaixaPista.[Numero da Ilha] = " & CStr(lIlha)
        ' Filters on lCodigoLancamentoPadrao, which AjustaCaixaPista and AtualizaTela set.
        lSQl = lSQl & " AND MovimentoCaixaPista.[Codigo do Lancamento Padrao] = " & CStr(lCodigoLancamentoPadrao)
        lSQl = lSQl & " AND LancamentoPadrao.Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & " AND LancamentoPadrao.Codigo = MovimentoCaixaPista.[Codigo do Lancamento Padrao]"
        If lCaixaIndividual = True Then
            ' Individual till mode shows only the operator's own rows.
            lSQl = lSQl & " AND MovimentoCaixaPista.[Codigo do Usuario] = " & CStr(lCxCodigoUsuario)
        End If
        lSQl = lSQl & " ORDER BY MovimentoCaixaPista.[Numero do Movimento]"

        With GS
            ' Has to match the DataMember set below for these column styles to apply.
            .MappingName = "MovimentoCaixaPista"

			Dim Column As New DataGridTextBoxColumn
			With Column
				' This column has to stay first: MarcaCelulas reads the movement number from
				' column 0 of the current row.
				.MappingName = "Numero do Movimento"
				.HeaderText = "N.Mov."
				.Width = 40
				.Alignment = HorizontalAlignment.Right
			End With
			.GridColumnStyles.Add(Column)

			Column = New DataGridTextBoxColumn
			With Column
				.MappingName = "Codigo do Lancamento Padrao"
				.HeaderText = "Cod."
				.Width = 40
				.Alignment = HorizontalAlignment.Right
			End With
			.GridColumnStyles.Add(Column)

			Column = New DataGridTextBoxColumn
			With Column
				.MappingName = "NomeLancamentoPadrao"
				.HeaderText = "Nome do Lançamento Padão"
				.Width = 280
			End With
			.GridColumnStyles.Add(Column)

			Column = New DataGridTextBoxColumn
			With Column
				.MappingName = "Valor"
				.HeaderText = "Valor."
				.Width = 70
				.Format = "n"
				.Alignment = HorizontalAlignment.Right
			End With
			.GridColumnStyles.Add(Column)

        End With

        Try

            Ds = MovCaixaPista.MontaDS(lSQl)

            lQtdRegistro = Ds.Tables(0).Rows.Count()

            With dgDados
                .TableStyles.Clear()
                .TableStyles.Add(GS)
                .DataSource = Ds
                .DataMember = "MovimentoCaixaPista"
            End With

            lNumeroMovimento = lNumeroAtual
            If lNumeroAtual > 0 Then
                ' Locating the kept number makes MovCaixaPista hold the shown record again instead
                ' of the row picked while binding.
                MovCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroAtual)
            End If

        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            AtivaBotoes(True)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the screen into MovCaixaPista before btnOk_Click saves it. Nothing is copied when no
    ''' IntegracaoCaixa matches the standard entry name, and btnOk_Click repeats that lookup before
    ''' Incluir. On alteration only value, document, complement and the stamps change, so key and
    ''' accounts stay as loaded.
    ''' </summary>
    Private Sub AtualizaTabela()
        'Verifica se já existe cadastrado um Histórico
        If IntegracaoCaixa.LocalizarNome(gEmpresa, lblNomeLancPadrao.Text) = True Then
            MovCaixaPista.Valor = fValidaValor(txtValor.Text)
            MovCaixaPista.NumeroDocumento = txtDocumento.Text
            MovCaixaPista.Complemento = txtComplemento.Text

            If lOpcao = 1 Then
                MovCaixaPista.Empresa = gEmpresa
                MovCaixaPista.Data = CDate(lblData.Text)
                ' Starts at 1; btnOk_Click reads the number back from MovCaixaPista after Incluir.
                MovCaixaPista.NumeroMovimento = 1
                ' History and debit and credit accounts come from the IntegracaoCaixa row found by
                ' the standard entry name.
                MovCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
                MovCaixaPista.NumeroContaDebito = IntegracaoCaixa.ContaDebito
                MovCaixaPista.NumeroContaCredito = IntegracaoCaixa.ContaCredito
                MovCaixaPista.TipoMovimento = lTipoMovimento
                MovCaixaPista.CodigoUsuario = lCxCodigoUsuario
                MovCaixaPista.Periodo = VB.Val(lblPeriodo.Text)
                MovCaixaPista.NumeroIlha = VB.Val(lblIlha.Text)
                MovCaixaPista.DadosInterno = "CX.PISTA DIV.|@|"
                ' Takes the code of the till request, not the label text.
                MovCaixaPista.CodigoLancamentoPadrao = lCxCodigoLancamentoPadrao
                ' Date and time are stored in separate fields by formatting Now twice.
                MovCaixaPista.DataDigitacao = CDate(Format(Now, "dd/MM/yyyy"))
                MovCaixaPista.HoraDigitacao = CDate(Format(Now, "HH:mm:ss"))
                MovCaixaPista.DataAlteracao = CDate("00:00:00")
                MovCaixaPista.HoraAlteracao = CDate("00:00:00")
            Else
                MovCaixaPista.DataDigitacao = lCxDataDigitacao
                MovCaixaPista.HoraDigitacao = lCxHoraDigitacao
                MovCaixaPista.DataAlteracao = CDate(Format(Now, "dd/MM/yyyy"))
                MovCaixaPista.HoraAlteracao = CDate(Format(Now, "HH:mm:ss"))
            End If

        Else
            MessageBox.Show("Não será possível integrar com o caixa!" & vbLf & "IntegracaoCaixa Inexistente:" & (lblNomeLancPadrao.Text), "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Reads the current MovCaixaPista record into the key fields and the controls; callers run it
    ''' after a successful Localizar* so the fields match the record the next Alterar or Excluir
    ''' will use.
    ''' </summary>
    Private Sub AtualizaTela()

        Try
            lData = MovCaixaPista.Data
            lPeriodo = MovCaixaPista.Periodo
            lIlha = MovCaixaPista.NumeroIlha
            lNumeroMovimento = MovCaixaPista.NumeroMovimento
            lCodigoLancamentoPadrao = MovCaixaPista.CodigoLancamentoPadrao
            lValorAnterior = MovCaixaPista.Valor
            lCxDataDigitacao = MovCaixaPista.DataDigitacao
            lCxHoraDigitacao = MovCaixaPista.HoraDigitacao

            lblData.Text = Format(MovCaixaPista.Data, "dd/MM/yyyy")
            lblPeriodo.Text = CStr(MovCaixaPista.Periodo)
            lblIlha.Text = CStr(MovCaixaPista.NumeroIlha)
            lblCodigoLancPadrao.Text = CStr(MovCaixaPista.CodigoLancamentoPadrao)
            txtDocumento.Text = MovCaixaPista.NumeroDocumento
            txtComplemento.Text = MovCaixaPista.Complemento

            ' The standard entry decides whether document and complement are shown, and so whether
            ' ValidaCampos requires them.
            If LancamentoPadrao.LocalizarCodigo(gEmpresa, MovCaixaPista.CodigoLancamentoPadrao) = True Then
                lblNomeLancPadrao.Text = LancamentoPadrao.Nome

                If LancamentoPadrao.InformaNumeroDocumento = True Then
                    lblDocumento.Enabled = True
                    lblDocumento.Visible = True
                    txtDocumento.Enabled = True
                    txtDocumento.Visible = True
                End If

                If LancamentoPadrao.InformaComplemento = True Then
                    lblComplemento.Enabled = True
                    lblComplemento.Visible = True
                    txtComplemento.Enabled = True
                    txtComplemento.Visible = True
                End If

                HabilitaTrocoProximoCaixa()
                If lHabilitaTrocoProximoCaixa = True Then
                    ' The linked complement reads "P/ dd/MM/yyyy P:n N.MOV:nnnn": characters 4 to
                    ' 13 are the target date and character 17 the period. For period 2 the combo
                    ' index is 2 - 1 = 1, because the list holds 1 to 4.
                    txtParaData.Text = VB.Mid(CStr(MovCaixaPista.Complemento), 4, 10)
                    cboParaPeriodo.SelectedIndex = VB.Val((VB.Mid(CStr(MovCaixaPista.Complemento), 17, 1))) - 1
                End If

            Else
                lblNomeLancPadrao.Text = ""
            End If

            txtValor.Text = VB6.Format(MovCaixaPista.Valor, "##,###,##0.00")

        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro: AtualizaTela!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
        End Try

    End Sub


    ''' <summary>
    ''' Deletes at once every row with the current record's date, period, ilha, movement type and
    ''' standard entry code. The total of those rows is taken first so the audit line records what
    ''' is about to go. Returns True only when ExcluirRegistros succeeds.
    ''' </summary>
    Private Function ExcluiGrupoRegistroDinheiro() As Boolean

        Dim Total As Decimal
        ExcluiGrupoRegistroDinheiro = False

        Total = MovCaixaPista.TotalLancamentoPadrao(gEmpresa, lData, VB.Val(lblPeriodo.Text), VB.Val(lblIlha.Text), MovCaixaPista.TipoMovimento, MovCaixaPista.CodigoLancamentoPadrao, MovCaixaPista.CodigoLancamentoPadrao)

        GravaAuditoria(1, Me.Name, 4, "EXCLUI REGISTROS DINHEIRO (TODOS)")
        GravaAuditoria(1, Me.Name, 10, "Dt:" & lblData.Text & " Per:" & lblPeriodo.Text & " Ilha:" & lblIlha.Text & " Total:" & CStr(Total))

        lOpcao = 3 'Delete Registro

        If MovCaixaPista.ExcluirRegistros(gEmpresa, lData, VB.Val(lblPeriodo.Text), VB.Val(lblIlha.Text), MovCaixaPista.TipoMovimento, MovCaixaPista.CodigoLancamentoPadrao) Then
            ExcluiGrupoRegistroDinheiro = True
        Else
            MessageBox.Show("Não foi possível excluir os registros DINHEIRO!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Function

    ''' <summary>
    ''' Runs on Closed, so leaving the form by any route, including the btnSair_Click calls from the
    ''' till paths, ends with FinalizaProcessoCaixa.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
        ''Fecha o Caixa
        FinalizaProcessoCaixa()
    End Sub

    ''' <summary>
    ''' Fixed positions put the target date and period on one row; whether they show follows
    ''' lHabilitaTrocoProximoCaixa, which also makes ValidaTrocoProximoCaixa check them.
    ''' </summary>
    Private Sub HabilitaTrocoProximoCaixa()

        lblParaData.Top = 128
        lblParaData.Left = 8
        txtParaData.Top = 128
        txtParaData.Left = 136
        lblParaPeriodo.Top = 128
        lblParaPeriodo.Left = 288
        cboParaPeriodo.Top = 128
        cboParaPeriodo.Left = 416

        lblParaData.Enabled = lHabilitaTrocoProximoCaixa
        lblParaData.Visible = lHabilitaTrocoProximoCaixa
        txtParaData.Enabled = lHabilitaTrocoProximoCaixa
        txtParaData.Visible = lHabilitaTrocoProximoCaixa
        lblParaPeriodo.Enabled = lHabilitaTrocoProximoCaixa
        lblParaPeriodo.Visible = lHabilitaTrocoProximoCaixa
        cboParaPeriodo.Enabled = lHabilitaTrocoProximoCaixa
        cboParaPeriodo.Visible = lHabilitaTrocoProximoCaixa
    End Sub

    ''' <summary>
    ''' Enters include mode; btnOk_Click saves the entry and btnCancelar_Click leaves the mode.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1 'Inclui Registro
        AtivaBotoes(False)
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
    End Sub

	
	''' <summary>
	''' Creates the linked entry after the original has been saved, reusing the values still in
	''' MovCaixaPista with the target date and period, code 22 and debit and credit swapped. It then
	''' locates the original by lData and lNumeroMovimento and rewrites its Complemento with the new
	''' number, so the two complements point at each other.
	''' </summary>
	Private Sub IncluiTrocoProximoCaixa()
		Dim lComplementoParaProximo As String
		Dim lComplementoPadrao As String
		Dim lNumeroMovimentoGerado As Short
		Dim lTrocoContaDebito As String
		Dim lTrocoContaCredito As String
		
		lNumeroMovimentoGerado = 0
		
		' With target period 2 and new number 7 the original's complement becomes "P/ dd/MM/yyyy
		' P:2 N.MOV:0007", read back at positions 4, 17 and 25; the new entry gets "DE ..." with
		' the original's number.
		lComplementoParaProximo = "P/ " & txtParaData.Text & " P:" & cboParaPeriodo.Text & " N.MOV:"
		lComplementoPadrao = "DE " & fMascaraData(lblData.Text) & " P:" & lblPeriodo.Text & " N.MOV:" & Format(lNumeroMovimento, "0000")
		
		' Kept before being overwritten so the two accounts can be swapped.
		lTrocoContaDebito = MovCaixaPista.NumeroContaDebito
		lTrocoContaCredito = MovCaixaPista.NumeroContaCredito
		
		MovCaixaPista.Data = CDate(txtParaData.Text)
		MovCaixaPista.Periodo = CShort(VB.Val(cboParaPeriodo.Text))
		MovCaixaPista.Complemento = lComplementoPadrao
		' Zero before Incluir; the number read back afterwards goes into the original's
		' complement.
		MovCaixaPista.NumeroMovimento = 0
		MovCaixaPista.CodigoLancamentoPadrao = 22
		MovCaixaPista.NumeroContaDebito = lTrocoContaCredito
		MovCaixaPista.NumeroContaCredito = lTrocoContaDebito
		
		If MovCaixaPista.Incluir = True Then
			lNumeroMovimentoGerado = MovCaixaPista.NumeroMovimento
			
			' Locating the original refills MovCaixaPista, which is why the generated number was
			' stored first.
			If MovCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) = True Then
				lComplementoParaProximo = lComplementoParaProximo & Format(lNumeroMovimentoGerado, "0000")
				MovCaixaPista.Complemento = lComplementoParaProximo
				
				If Not(MovCaixaPista.Alterar(gEmpresa, lData, lNumeroMovimento)) Then
					MessageBox.Show("Não foi possível alterar TROCO PARA PRÓXIMO CAIXA!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				End If
			Else
				MessageBox.Show("Registro não encontrado TROCO PARA PRÓXIMO CAIXA!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show("Não foi possível incluir TROCO RECEBIDO!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub
	
	''' <summary>
	''' Clears only the controls; key fields such as lData and lNumeroMovimento keep their values,
	''' which btnCancelar_Click and btnExcluir_Click use to reload.
	''' </summary>
	Private Sub LimpaTela()
		
		lblData.Text = ""
		lblPeriodo.Text = ""
		lblIlha.Text = ""
		lblCodigoLancPadrao.Text = ""
		lblNomeLancPadrao.Text = ""
		txtValor.Text = ""
		txtDocumento.Text = ""
		txtComplemento.Text = ""
		txtParaData.Text = ""
        cboParaPeriodo.SelectedIndex = -1
        cboParaPeriodo.Text = ""
	End Sub
	
    ''' <summary>
    ''' Loads the grid's current row into MovCaixaPista without refreshing the controls. A row
    ''' without a positive number in column 0 returns False. lData is taken from the date label
    ''' because the grid lists a single date.
    ''' </summary>
    Private Function MarcaCelulas() As Boolean

        MarcaCelulas = False

        If dgDados.CurrentRowIndex >= 0 AndAlso VB.Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
            lData = CDate(lblData.Text)
            lNumeroMovimento = CInt(VB.Val(dgDados.Item(dgDados.CurrentRowIndex, 0)))
            If MovCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) = True Then
                MarcaCelulas = True
            End If
        End If

    End Function


	''' <summary>
	''' The local lPeriodo hides the field of the same name. Periods 1 to 4 are listed regardless of
	''' configuration; ValidaTrocoProximoCaixa rejects any above lQtdPeriodo, which stays 0 on a new
	''' form if the configuration is not found.
	''' </summary>
	Private Sub PreencheCboParaPeriodo()

		Dim Vetor As System.Collections.ArrayList
		Dim lPeriodo As Integer
		
		Vetor = New System.Collections.ArrayList
		
		If Configuracao.LocalizarCodigo(gEmpresa) Then
			lQtdPeriodo = Configuracao.QuantidadePeriodos
		End If
		
		cboParaPeriodo.Items.Clear()
		
		For lPeriodo = 1 To 4
			Vetor.Add(lPeriodo)
			Me.cboParaPeriodo.Items.Add(New VB6.ListBoxItem(CStr(lPeriodo), lPeriodo))
		Next 
		
		Me.cboParaPeriodo.DataSource = Vetor
	End Sub
	
    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing that control; document and
    ''' complement are required only while enabled.
    ''' </summary>
    Function ValidaCampos() As Boolean

        ValidaCampos = False
        'Verifica o Conteúdo do campo samente se ele não está vazio
        If fValidaValor(txtValor.Text) <= 0 Then
            MessageBox.Show("Informe o valor do movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValor.Focus()
            Exit Function

        ElseIf txtDocumento.Enabled = True And Trim(txtDocumento.Text).Length = 0 Then
            MessageBox.Show("Informe o número do documento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDocumento.Focus()
            Exit Function

        ElseIf txtComplemento.Enabled = True And Trim(txtComplemento.Text).Length = 0 Then
            MessageBox.Show("Informe o complemento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtComplemento.Focus()
            Exit Function
        End If

        If Not ValidaTrocoProximoCaixa() Then
            Exit Function
        End If

        ValidaCampos = True

    End Function
	
    ''' <summary>
    ''' Checks nothing unless lHabilitaTrocoProximoCaixa is True. For an entry on date D in period
    ''' 2: target D with period 2 fails, D with period 3 passes, and the next day with period 1
    ''' passes, as long as the chosen period is not above lQtdPeriodo.
    ''' </summary>
    Function ValidaTrocoProximoCaixa() As Boolean

        ValidaTrocoProximoCaixa = False

        If lHabilitaTrocoProximoCaixa = True Then

            If Not IsDate(txtParaData.Text) Then
                MessageBox.Show("Informe uma data válida.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtParaData.Focus()
                Exit Function
            End If

            If CDate(txtParaData.Text) < CDate(lblData.Text) Then
                MessageBox.Show("A data não pode ser menor que " & lblData.Text & ".", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtParaData.Focus()
                Exit Function
            End If

            If cboParaPeriodo.SelectedIndex = -1 Then
                MessageBox.Show("Selecione um período.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboParaPeriodo.Focus()
                Exit Function
            End If

            If VB.Val(cboParaPeriodo.Text) > lQtdPeriodo Then
                MessageBox.Show("O período selecionado não pode ser maior que " & CStr(lQtdPeriodo) & ".", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboParaPeriodo.Focus()
                Exit Function
            End If

            If CDate(txtParaData.Text) = CDate(lblData.Text) And VB.Val(cboParaPeriodo.Text) <= VB.Val(lblPeriodo.Text) Then
                MessageBox.Show("Na data " & (txtParaData.Text) & ", o período selecionado deve ser maior que " & (lblPeriodo.Text) & ".", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboParaPeriodo.Focus()
                Exit Function
            End If

        End If

        ValidaTrocoProximoCaixa = True

    End Function

    ''' <summary>
    ''' Starts alteration of the record currently in MovCaixaPista; btnAlterar stays visible but
    ''' disabled while Ok and Cancel are shown.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
		GravaAuditoria(1, Me.Name, 3, "")
		
		lOpcao = 2 'Altera Registro Selecionado
		
		AtivaBotoes(False)
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
		btnOk.Visible = True
		btnCancelar.Visible = True
		
		grbDados.Enabled = True
        txtValor.Focus()
    End Sub

    ''' <summary>
    ''' LocalizarAnterior and LocalizarProximo take no key and move from MovCaixaPista's current
    ''' position; the grid is rebuilt for the new record's filter.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")

        If MovCaixaPista.LocalizarAnterior = True Then
            AtualizaTela()
            AtualizaDataGrid()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' In till mode the form closes. Otherwise it reloads the record still held in lData and
    ''' lNumeroMovimento; when none exists only Novo and Sair stay enabled.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")

        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

        lOpcao = 0
        LimpaTela()

        If MovCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) = True Then
            AtualizaTela()
            AtualizaDataGrid()
            AtivaBotoes(True)
            btnAlterar.Focus()
        Else
            AtivaBotoes(False)
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If
    End Sub

    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        Dim ExclusaoOK As Boolean
        Dim ExcluiGrupo As Boolean

        ExclusaoOK = False
        ExcluiGrupo = False

        GravaAuditoria(1, Me.Name, 4, "")

        ' The label holds a date only while a record is shown: Val reads its leading day digits,
        ' so "05/..." gives 5, while a cleared label gives 0 and nothing is deleted.
        If VB.Val(lblData.Text) > 0 Then

            ' Offered only to access levels below 4, for a standard entry named DINHEIRO in any
            ' letter case, outside individual till mode. Answering No falls through to the single
            ' delete; answering Yes skips it even if the group delete fails.
            If gNivelAcesso < 4 And (lblNomeLancPadrao.Text.ToUpper = "DINHEIRO") And (lCaixaIndividual = False) Then
                If (System.Windows.Forms.MessageBox.Show("O Seu nível de acesso permite excluir todos os lançamentos DINHEIRO." & vbCrLf & "Deseja excluir todos os registros DINHEIRO?", "Exclusão de Registros DINHEIRO!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes) Then
                    ExcluiGrupo = True
                    If ExcluiGrupoRegistroDinheiro() Then
                        ExclusaoOK = True
                    End If
                End If
            End If

            If ExcluiGrupo = False Then
                If (System.Windows.Forms.MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes) Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & lblData.Text & " Per:" & lblPeriodo.Text & " Ilha:" & lblIlha.Text & " Vlr:" & txtValor.Text)

                    lOpcao = 3 'Delete Registro

                    ' On success a code 21 entry also removes its linked entry, whose date and
                    ' number come from positions 4 and 25 of the complement held by MovCaixaPista.
                    If MovCaixaPista.Excluir(gEmpresa, lData, lNumeroMovimento) = True Then
                        ExclusaoOK = True
                        'Se for troco para próximo caixa exclui o registro correspondente
                        If lHabilitaTrocoProximoCaixa = True Then
                            'EXCLUI TROCO PARA PRÓXIMO CAIXA
                            If Not MovCaixaPista.Excluir(gEmpresa, CDate(VB.Mid(CStr(MovCaixaPista.Complemento), 4, 10)), CShort(VB.Val(VB.Mid(CStr(MovCaixaPista.Complemento), 25, 4)))) Then
                                MessageBox.Show("Não foi possível excluir TROCO RECEBIDO!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    Else
                        MessageBox.Show("Não foi possível excluir o registro atual!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If

            If ExclusaoOK = True Then
                LimpaTela()

                ' After a delete the last record of the same date is shown.
                If MovCaixaPista.LocalizarUltimo(gEmpresa, lData) = True Then
                    AtualizaTela()
                    AtualizaDataGrid()
                    AtivaBotoes(True)
                Else
                    AtivaBotoes(False)
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                    btnNovo.Focus()
                End If
                lOpcao = 0
            End If
        End If

        ' In till mode the form closes whatever the user answered.
        If lCxPeriodo > 0 Then
            btnSair_Click(btnSair, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Clears the screen and enters include mode. In till mode the key labels come from the request
    ''' instead of being typed, and the standard entry decides which extra controls appear.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")

        LimpaTela()

        Inclui()

        grbDados.Enabled = True
        txtValor.Focus()

        If lCxPeriodo > 0 Then
            lblData.Text = Format(lCxData, "dd/MM/yyyy")
            lblPeriodo.Text = CStr(lCxPeriodo)
            lblIlha.Text = CStr(lCxIlha)
            lblCodigoLancPadrao.Text = CStr(lCxCodigoLancamentoPadrao)

            If LancamentoPadrao.LocalizarCodigo(gEmpresa, lCxCodigoLancamentoPadrao) = True Then
                lblNomeLancPadrao.Text = LancamentoPadrao.Nome
                If LancamentoPadrao.InformaNumeroDocumento = True Then
                    lblDocumento.Enabled = True
                    lblDocumento.Visible = True
                    txtDocumento.Enabled = True
                    txtDocumento.Visible = True
                End If

                If LancamentoPadrao.InformaComplemento = True Then
                    lblComplemento.Enabled = True
                    lblComplemento.Visible = True
                    txtComplemento.Enabled = True
                    txtComplemento.Visible = True
                End If

                HabilitaTrocoProximoCaixa()
            Else
                lblNomeLancPadrao.Text = "** Lanc.Padrao Não Cadastrado **"
            End If

            txtValor.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Validates, then saves according to lOpcao; buttons are re-enabled first, which hides Ok and
    ''' Cancel before the save runs.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If ValidaCampos() = False Then Exit Sub

            AtivaBotoes(True)

            If lOpcao = 1 Then 'Inclui Registro
                AtualizaTabela()

                GravaAuditoria(2, Me.Name, 10, "Dt:" & lblData.Text & " Per:" & lblPeriodo.Text & " Ilha:" & lblIlha.Text & " Vlr:" & txtValor.Text)

                ' Incluir runs only if the IntegracaoCaixa lookup succeeds again, so a record
                ' AtualizaTabela did not fill is not saved. On success the key fields take the
                ' saved values so the reload below finds the entry.
                If IntegracaoCaixa.LocalizarNome(gEmpresa, lblNomeLancPadrao.Text) = True AndAlso MovCaixaPista.Incluir Then
                    lData = CDate(lblData.Text)
                    lPeriodo = VB.Val(lblPeriodo.Text)
                    lIlha = VB.Val(lblIlha.Text)
                    lCodigoLancamentoPadrao = VB.Val(lblCodigoLancPadrao.Text)
                    lNumeroMovimento = MovCaixaPista.NumeroMovimento

                    If lHabilitaTrocoProximoCaixa = True Then
                        IncluiTrocoProximoCaixa()
                    End If
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Till mode: any code other than 13 closes the form after the include, while code
                ' 13 falls through, reloads and opens another blank entry, so several can be typed
                ' in a row.
                If lCxPeriodo > 0 Then
                    If lCodigoLancamentoPadrao <> 13 Then
                        If lCodigoLancamentoPadrao = 8 Then ''Solicitacao de Sangria
                            ' The value and period are left in gString for the calling screen,
                            ' separated by |@|.
                            gString = "SolicitacaoSangria|@|" & txtValor.Text & "|@|" & CStr(lPeriodo) & "|@|"
                        End If

                        ''Fecha o Caixa
                        btnSair_Click(btnSair, New System.EventArgs())
                        Exit Sub
                    End If
                End If

            ElseIf lOpcao = 2 Then 'Altera Registro Selecionado
                'Se for Troco para Próximo Caixa, exclui o registro TROCO
                Dim lTrocoData As Date
                Dim lTrocoNumero As Short
                If lHabilitaTrocoProximoCaixa = True Then
                    ' The linked entry's date and number must be read before AtualizaTabela,
                    ' because AtualizaTabela overwrites MovCaixaPista.Complemento with
                    ' txtComplemento. The linked entry is deleted and a fresh one created after
                    ' Alterar succeeds.
                    lTrocoData = CDate(VB.Mid(CStr(MovCaixaPista.Complemento), 4, 10))
                    lTrocoNumero = CShort(VB.Val(VB.Mid(CStr(MovCaixaPista.Complemento), 25, 4)))
                End If

                AtualizaTabela()

                ' The old values come from the key fields and lValorAnterior set by AtualizaTela,
                ' the new ones from the controls.
                GravaAuditoria(1, Me.Name, 10, "De: Dt:" & CStr(lData) & " Per:" & CStr(lPeriodo) & " Ilha:" & CStr(lIlha) & " Vlr:" & Format(lValorAnterior, "###,###,##0.00"))
                GravaAuditoria(2, Me.Name, 10, "Para: Dt:" & lblData.Text & " Per:" & lblPeriodo.Text & " Ilha:" & lblIlha.Text & " Vlr:" & txtValor.Text)

                ' Keyed by the loaded lData and lNumeroMovimento, so the record keeps its key even
                ' though the labels are read afterwards.
                If MovCaixaPista.Alterar(gEmpresa, lData, lNumeroMovimento) Then
                    lData = CDate(lblData.Text)
                    lPeriodo = VB.Val(lblPeriodo.Text)
                    lIlha = VB.Val(lblIlha.Text)
                    lCodigoLancamentoPadrao = VB.Val(lblCodigoLancPadrao.Text)
                    lNumeroMovimento = MovCaixaPista.NumeroMovimento

                    If lHabilitaTrocoProximoCaixa = True Then
                        ' The old linked entry is deleted and IncluiTrocoProximoCaixa creates a
                        ' new one for the current target date and period, then rewrites the
                        ' original's complement.
                        If Not MovCaixaPista.Excluir(gEmpresa, lTrocoData, lTrocoNumero) Then
                            MessageBox.Show("Não foi possível excluir TROCO RECEBIDO!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        IncluiTrocoProximoCaixa()
                    End If
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If lCxPeriodo > 0 Then
                    btnSair_Click(btnSair, New System.EventArgs())
                    Exit Sub
                End If
            End If

            ' Uses the key fields set on success; after a failed save they still hold the previous
            ' record.
            If MovCaixaPista.LocalizarCodigo(gEmpresa, lData, lNumeroMovimento) = True Then
                AtualizaTela()
                AtualizaDataGrid()
            Else
                LimpaTela()
                MessageBox.Show("Registro não encontrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' After an include the form opens the next blank entry; after an alteration it returns
            ' to browsing.
            If lOpcao = 1 Then
                lOpcao = 0
                btnNovo_Click(btnNovo, New System.EventArgs())
            Else
                lOpcao = 0
                btnAlterar.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro: btnOK!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
        End Try

    End Sub

    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click

    End Sub


    ''' <summary>
    ''' LocalizarPrimeiro and LocalizarUltimo receive lData as well as the company.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")

        If MovCaixaPista.LocalizarPrimeiro(gEmpresa, lData) = True Then
            AtualizaTela()
            AtualizaDataGrid()
            btnProximo.Focus()
        Else
            LimpaTela()
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    Private Sub btnProximo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")

        If MovCaixaPista.LocalizarProximo = True Then
            AtualizaTela()
            AtualizaDataGrid()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")

        If MovCaixaPista.LocalizarUltimo(gEmpresa, lData) = True Then
            AtualizaTela()
            AtualizaDataGrid()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registros nesta empresa.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub cboParaPeriodo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboParaPeriodo.KeyPress
        ' Enter moves focus to btnOk; ValidaInteiro may zero KeyAscii, and a zero marks the key
        ' handled so it is not typed.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtComplemento_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComplemento.Enter
        Me.txtComplemento.SelectAll()
    End Sub

    Private Sub txtComplemento_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComplemento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
    End Sub

    Private Sub txtDocumento_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDocumento.Enter
        Me.txtDocumento.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to the complement when it is enabled, otherwise to Ok.
    ''' </summary>
    Private Sub txtDocumento_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDocumento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txtComplemento.Enabled = True Then
                txtComplemento.Focus()
            Else
                btnOk.Focus()
            End If
        End If
    End Sub

    Private Sub txtParaData_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaData.Enter
        ' The date is unmasked for editing and masked again on Leave; the masked text is what
        ' ValidaTrocoProximoCaixa checks and IncluiTrocoProximoCaixa writes into the complement,
        ' which is later read back as 10 characters from position 4.
        txtParaData.Text = fDesmascaraData(txtParaData.Text)
        txtParaData.SelectAll()
    End Sub

    Private Sub txtParaData_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParaData.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cboParaPeriodo.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtParaData_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaData.Leave
        txtParaData.Text = fMascaraData(txtParaData.Text)
    End Sub

    Private Sub txtValor_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValor.Enter
        Me.txtValor.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter follows the order value, document, complement, target date, Ok, skipping disabled
    ''' controls; ValidaValor filters the other keys.
    ''' </summary>
    Private Sub txtValor_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txtDocumento.Enabled Then
                txtDocumento.Focus()
            ElseIf txtComplemento.Enabled Then
                txtComplemento.Focus()
            ElseIf txtParaData.Enabled Then
                txtParaData.Focus()
            Else
                btnOk.Focus()
            End If
        End If
        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub


    Private Sub txtValor_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValor.Leave
        ' Formatted with thousands separators and two decimals; fValidaValor reads this text back
        ' for validation and saving.
        txtValor.Text = VB6.Format(txtValor.Text, "##,###,##0.00")
    End Sub


    ''' <summary>
    ''' Opens the alteration only when MarcaCelulas found the row it just loaded.
    ''' </summary>
    Private Sub dgDados_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        If MarcaCelulas() = True Then
            btnAlterar_Click(btnAlterar, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' A click on a cell makes it current and selects the whole row; changing the current cell
    ''' raises CurrentCellChanged, which loads that row through MarcaCelulas.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp

        Dim dgHitTestInfo As DataGrid.HitTestInfo
        Dim vPoint As Object

        vPoint = New System.Drawing.Point(e.X, e.Y)

        dgHitTestInfo = dgDados.HitTest(CType(vPoint, System.Drawing.Point))

        If dgHitTestInfo.Type = DataGrid.HitTestType.Cell Then
            dgDados.CurrentCell = New DataGridCell(dgHitTestInfo.Row, dgHitTestInfo.Column)
            dgDados.Select(dgHitTestInfo.Row)
        End If

    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        Call MarcaCelulas()
    End Sub

    ''' <summary>
    ''' Passes each key press to TeclaFuncao along with btnOk and btnSair.
    ''' </summary>
    Private Sub MovimentoCaixaPistaDiverso_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
