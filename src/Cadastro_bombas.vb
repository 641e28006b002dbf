' Maintains the fuel-nozzle (bico) records of the current company (gEmpresa) in a form with
' first/previous/next/last browsing, insert, alter and delete, each action logged through
' GravaAuditoria. Every screen change goes through one shared CadastroDLL.cBomba object: AtualTela
' copies the loaded record into the controls, AtualTabe copies the controls back before Incluir or
' Alterar, and lOpcao tracks whether the form is browsing, inserting or altering. When automation
' is detected, editing the sale price talks to the pump over an MSComm serial port, and
' TimerAutomacao reads the pump's reply. When the form closes after a price change or an insert, a
' text request file is written to the automation computer's share if the configured manufacturer
' is EZTECH.
Option Strict Off
Option Explicit On
Imports sgp_cadastro.sgp_variaveis_globais
Imports ComunicaDLL
Imports CadastroDLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class cadastro_bomba
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 by Deactivate and compared with 0 in Load, so Load positions on the last record
	''' only when this flag is 0 and otherwise just resets it.
	''' </summary>
	Private lFlagCadastro As Object
	''' <summary>
	''' Edit mode: 0 while browsing, 1 while inserting a new nozzle, 2 while altering the displayed
	''' one; btnOk branches on it and its Finally block reloads the record only when it is back to
	''' 0.
	''' </summary>
	Private lOpcao As Short
	''' <summary>
	''' Code of the record on screen, set by AtualTela and after a save; Cancel, Alterar, the Ok
	''' reload and the BicoAutomacao lookups all use it as the key.
	''' </summary>
	Private lCodigo As Short
	''' <summary>
	''' Sale price as last loaded or saved; btnOk compares it with the typed price to decide whether
	''' the price really changed.
	''' </summary>
	Private l_preco As Decimal
	''' <summary>
	''' Set by a successful insert or by a changed sale price on alter; Finaliza writes the
	''' automation price request only when this is True.
	''' </summary>
	Private lValorAlterado As Boolean = False
	' Automação
    Dim lAutomacaoAtivada As Boolean
    ''' <summary>
    ''' Serial port number assigned to MSComm.CommPort in AutomacaoAbrePorta.
    ''' </summary>
    Dim lAutomacaoPorta As Short
    ''' <summary>
    ''' MSComm settings string (speed, parity, data and stop bits) assigned to Settings when the
    ''' port is opened.
    ''' </summary>
    Dim lAutomacaoVelocidade As String
    Dim lAutomacaoDtr As Boolean
    Dim lAutomacaoRts As Boolean
    ''' <summary>
    ''' 1 after the current-price query has been sent and the reply is still awaited;
    ''' TimerAutomacao_Tick reads the reply only while it is 1.
    ''' </summary>
    Dim lAutomacaoFlag As Short
	Dim lAutomacaoBicoEncerrante As Short
	Dim lAutomacaoAbertura As Decimal
	Dim lAutomacaoEncerrante As Decimal
	Dim lAutomacaoData As Date
	Dim lAutomacaoPeriodo As Short
	Dim lAutomacaoIlha As Short
    ''' <summary>
    ''' Serial port object created by AutomacaoAbrePorta; the send routines return at once while it
    ''' is Nothing, and Finaliza closes it if it is open.
    ''' </summary>
    Dim lObjetoPorta As MSCommLib.MSComm
    Dim BicoAutomacao As New CadastroDLL.cBicoAutomacao
    ''' <summary>
    ''' Single record cursor shared by every method: the Localizar calls move it, and Incluir,
    ''' Alterar and Excluir persist from its properties.
    ''' </summary>
    Dim Bomba As New CadastroDLL.cBomba
    Dim Combustivel As New CadastroDLL.cCombustivel
    Dim Configuracao As New CadastroDLL.cConfiguracao
    Dim Produto As New CadastroDLL.cProduto
	Dim MyAppID As Object

	''' <summary>
	''' Besides building the controls, routes the form's KeyDown to cadastro_bomba_KeyDown so that
	''' function keys can trigger the Ok and Sair buttons.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		AddHandler MyBase.KeyDown, AddressOf cadastro_bomba_KeyDown
	End Sub
	
	''' <summary>
	''' Marks that the form has lost focus once, so a later Load does not jump back to the last
	''' record.
	''' </summary>
	Private Sub cadastro_bomba_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
		lFlagCadastro = 1
	End Sub
	
	''' <summary>
	''' Centres the form, logs the opening, fills the price-type combo and binds the two data combos
	''' before any record is shown, because AtualTela selects combo items by value and needs their
	''' lists in place.
	''' </summary>
	Private Sub cadastro_bomba_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Cursor.Current = System.Windows.Forms.Cursors.Arrow
		Call CentraForm(Me)
		
		' Auditoria de Uso do Sistema
		Call GravaAuditoria(1, Me.Name, 1, "")
		PreencheCboTipoPreco()

        ' Fuel types of the current company, shown by Nome and selected by Codigo, which AtualTabe
        ' stores as Bomba.TipoCombustivel.
        cboCombustivel.DataSource = Combustivel.MontaDS("SELECT Codigo, Nome FROM Combustivel WHERE Empresa = " & gEmpresa & " ORDER BY Nome").Tables("Combustivel").DefaultView
        cboCombustivel.DisplayMember = "Nome"
        cboCombustivel.ValueMember = "Codigo"

        ' Lists only active products whose group code is 4; the DataTable is read under the name
        ' "Combustivel" as MontaDS returns it.
        cboProduto.DataSource = Combustivel.MontaDS("SELECT Codigo, Nome FROM Produto WHERE Inativo = " & preparaBooleano(False) & " AND [Codigo do Grupo] = 4 ORDER BY Nome").Tables("Combustivel").DefaultView
        cboProduto.DisplayMember = "Nome"
        cboProduto.ValueMember = "Codigo"
        ' Users whose access level is above 1 cannot edit the five physical pump fields, and the
        ' shorter height hides them; level 1 or below sees the taller form with those fields.
        If gNivelAcesso > 1 Then
            txtNumeroFisicoBomba.Enabled = False
            txtNumeroFisicoBico.Enabled = False
            txtLadoFisicoBico.Enabled = False
            txtPontoAtendimentoBomba.Enabled = False
            txtLadoFisicoPA.Enabled = False
            Me.Height = 322
        Else
            Me.Height = 444
        End If
        ' On a first load, all buttons are disabled and then re-enabled according to whether any
        ' nozzle exists: with one, the last record is shown; with none, only Novo and Sair remain
        ' usable.
        If lFlagCadastro = 0 Then
            Call DesativaBotoes()
            If Bomba.LocalizarUltimo(gEmpresa) Then
                AtualTela()
                Call AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            btnNovo.Focus()
        Else
            lFlagCadastro = 0
        End If

        'automacao
        lAutomacaoAtivada = False

        ' Automação
        ' somente habilita se tiver automação instalada
        ' vide sgp_variaveis_globais
        If AutomacaoCompanyNesteCompu() Then
            ' Only this flag lets txtVenda_Enter, btnOk and Finaliza talk to the pump or close its
            ' port.
            lAutomacaoAtivada = True
        End If

    End Sub

    ''' <summary>
    ''' Closing always runs Finaliza, which sends the pending price request and releases the port
    ''' and the record object.
    ''' </summary>
    Private Sub cadastro_bomba_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

	''' <summary>
	''' Sends the automation computer a price-change request through a file share. It writes nothing
	''' unless the company configuration has "S" in position 5 of OutrasConfiguracoes and the local
	''' INI names EZTECH as the manufacturer. Any exception while checking those settings is
	''' swallowed and leaves mEzTech False, so a missing INI or configuration record simply skips
	''' the request.
	''' </summary>
	Private Sub AlteraPrecoBombaEzTech()
        ' Grava comando para alterar o preço no concentrador de automação
        ' O comando fica em \\<computador com automação>\Automacao\Solicitacao.txt

        Dim mArquivoIni As String
        Dim mEzTech As Boolean
        mArquivoIni = "c:\Sistema\AutoSistemaEZ\AutoSistemaEZ.Ini"
        mEzTech = False
        ' Nested checks: a missing configuration record, any other character at position 5, or
        ' another manufacturer name all leave mEzTech False.
        Try
            If Configuracao.LocalizarCodigo(gEmpresa) Then
                If Mid(Configuracao.OutrasConfiguracoes, 5, 1) = "S" Then
                    If ReadINI("AUTOMACAO", "Nome do Fabricante", mArquivoIni) = "EZTECH" Then
                        mEzTech = True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        ' The share paths come from the computer name in the LOCALIZACAO section, so with "PC01"
        ' the request becomes \\PC01\Automacao\Solicitacao.txt.
        If mEzTech = True Then
            Dim mArquivo As System.IO.FileStream
            Dim mArquivoEscrita As System.IO.StreamWriter
            Dim mArquivoSolicitacao As String
            Dim mArquivoSolicitacaoTemporario As String
            Dim mArquivoResposta As String
            Dim mLocalizacao As String

            Try
                mLocalizacao = ReadINI("LOCALIZACAO", "Computador com automacao", mArquivoIni)
                mArquivoSolicitacao = "\\" & mLocalizacao & "\Automacao\Solicitacao.txt"
                mArquivoSolicitacaoTemporario = "\\" & mLocalizacao & "\Automacao\Solicitacao.tmp"
                mArquivoResposta = "\\" & mLocalizacao & "\Automacao\Resposta.txt"
                ' The old temporary file, request and response are deleted first, so no earlier
                ' response is left in the folder alongside the new request.
                If System.IO.File.Exists(mArquivoSolicitacaoTemporario) Then
                    System.IO.File.Delete(mArquivoSolicitacaoTemporario)
                End If
                If System.IO.File.Exists(mArquivoSolicitacao) Then
                    System.IO.File.Delete(mArquivoSolicitacao)
                End If
                If System.IO.File.Exists(mArquivoResposta) Then
                    System.IO.File.Delete(mArquivoResposta)
                End If
                ' The command is written to Solicitacao.tmp and only renamed afterwards, so
                ' Solicitacao.txt appears only after its single "ALTERA PRECO" line has been
                ' flushed and the file closed.
                mArquivo = New System.IO.FileStream(mArquivoSolicitacaoTemporario, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                mArquivoEscrita = New System.IO.StreamWriter(mArquivo)
                mArquivoEscrita.WriteLine("ALTERA PRECO")
                mArquivoEscrita.Flush()
                mArquivoEscrita.Close()
                mArquivo.Close()
                ' The move is done last; if any step before it throws, no Solicitacao.txt is
                ' created.
                System.IO.File.Move(mArquivoSolicitacaoTemporario, mArquivoSolicitacao)
            Catch l As Exception
                ' Closing the StreamWriter also closes its underlying stream, so the FileStream is
                ' closed directly only when the writer was never created.
                Try
                    If mArquivoEscrita IsNot Nothing Then
                        mArquivoEscrita.Close()
                    ElseIf mArquivo IsNot Nothing Then
                        mArquivo.Close()
                    End If
                Catch
                End Try
                ' Any file or share error ends in this generic message, and the method returns
                ' without retrying.
                MessageBox.Show("AlteraPrecoBombaEzTech: Erro desconhecido", "Erro Desconhecido", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Browse state: navigation and the Novo, Alterar, Excluir and Sair buttons are usable, Ok and
    ''' Cancelar are hidden, and the code box is re-enabled.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grpbMove.Visible = True
        txtCodigo.Enabled = True
    End Sub
	
	''' <summary>
	''' Copies the controls into Bomba before Incluir or Alterar. The conversions (CShort, CDec,
	''' CInt) throw on blank or non-numeric text, and that exception reaches btnOk's Catch.
	''' </summary>
	Private Sub AtualTabe()
		If lOpcao = 1 Then
			Bomba.Empresa = gEmpresa
			' Empresa and Codigo are set only on insert; on alter, the existing key is passed to
			' Bomba.Alterar as gEmpresa and lCodigo.
			Bomba.Codigo = CShort(txtCodigo.Text)
		End If
		Bomba.TipoCombustivel = CStr(cboCombustivel.SelectedValue)
		Bomba.NumeroSerie = txtNumeroSerie.Text
		' Prices are converted with CDec from the text that the Leave handlers have reformatted to
		' four decimals.
		Bomba.PrecoCusto = CDec(txtCusto.Text)
		Bomba.PrecoVenda = CDec(txtVenda.Text)
		Bomba.NumeroTanque = txtTanque.Text
		Bomba.NumeroIlha = CShort(txtNumeroIlha.Text)
		' Index 0 ("À Vista") is stored as "V" and index 1 ("À Prazo") as "P", following the item
		' order added in PreencheCboTipoPreco; with nothing selected, TipoPreco keeps its previous
		' value.
		If cboTipoPreco.SelectedIndex = 0 Then
			Bomba.TipoPreco = "V"
		ElseIf cboTipoPreco.SelectedIndex = 1 Then 
			Bomba.TipoPreco = "P"
		End If
		' Lista no combo apenas os Produtos
		Bomba.CodigoProduto = CInt(cboProduto.SelectedValue)
        ' The physical fields are disabled for higher access levels but still saved from whatever
        ' AtualTela or LimpaTela put in them.
        Bomba.CodigoFisicoBomba = CShort(txtNumeroFisicoBomba.Text)
        Bomba.CodigoFisicoBico = CShort(txtNumeroFisicoBico.Text)
        Bomba.LadoFisicoBico = CShort(txtLadoFisicoBico.Text)
        Bomba.PontoAtendimentoBomba = CShort(txtPontoAtendimentoBomba.Text)
        Bomba.LadoFisicoPA = CShort(txtLadoFisicoPA.Text)
	End Sub
	
	''' <summary>
	''' Shows the record currently loaded in Bomba and records its code and sale price in lCodigo
	''' and l_preco, the baseline used by Cancel, the Ok reload and the price-change check.
	''' </summary>
	Private Sub AtualTela()
		lCodigo = Bomba.Codigo
		l_preco = Bomba.PrecoVenda
		txtCodigo.Text = CStr(Bomba.Codigo)
		' Each combo is cleared before its value is assigned, so a stored value missing from the
		' list leaves the combo empty instead of showing the previous record's choice.
		cboCombustivel.SelectedIndex = -1
		cboCombustivel.SelectedValue = Bomba.TipoCombustivel
		txtNumeroSerie.Text = Bomba.NumeroSerie
		txtCusto.Text = VB6.Format(Bomba.PrecoCusto, "###0.0000")
		txtVenda.Text = VB6.Format(Bomba.PrecoVenda, "###0.0000")
		txtTanque.Text = Bomba.NumeroTanque
		txtNumeroIlha.Text = CStr(Bomba.NumeroIlha)
		cboTipoPreco.SelectedIndex = -1
		If Bomba.TipoPreco = "V" Then
			cboTipoPreco.SelectedIndex = 0
		ElseIf Bomba.TipoPreco = "P" Then 
			cboTipoPreco.SelectedIndex = 1
		End If
        cboProduto.SelectedIndex = -1
        ' Lista no combo apenas os Produtos
        cboProduto.SelectedValue = Bomba.CodigoProduto
		' The data group is locked after each display; only btnNovo and btnAlterar unlock it for
		' editing.
		grpbDados.Enabled = False
		txtNumeroFisicoBomba.Text = CStr(Bomba.CodigoFisicoBomba)
		txtNumeroFisicoBico.Text = CStr(Bomba.CodigoFisicoBico)
		txtLadoFisicoBico.Text = CStr(Bomba.LadoFisicoBico)
		txtPontoAtendimentoBomba.Text = CStr(Bomba.PontoAtendimentoBomba)
		txtLadoFisicoPA.Text = CStr(Bomba.LadoFisicoPA)
	End Sub

	''' <summary>
	''' Creates a new MSComm object on every call, so the PortOpen check is always true for it; the
	''' port number and settings come from the two automation fields.
	''' </summary>
	Public Sub AutomacaoAbrePorta()
		lObjetoPorta = New MSCommLib.MSComm
		If lObjetoPorta.PortOpen = False Then
			lObjetoPorta.CommPort = lAutomacaoPorta
			lObjetoPorta.Settings = lAutomacaoVelocidade
			' With InputLen set to 0, each read of Input returns the whole receive buffer, which
			' AutomacaoBuscaPreco depends on when it counts the bytes first.
			lObjetoPorta.InputLen = 0
			lObjetoPorta.PortOpen = True
		End If
	End Sub

	''' <summary>
	''' Interprets the pump's reply by its byte count: 5 bytes means the nozzle is busy and only a
	''' warning is shown, 16 bytes carries the price, and any other count is left unread.
	''' </summary>
	Public Sub AutomacaoBuscaPreco(ByRef pBico As String)
		Dim lQtde As Short
        Dim lString As String
		lQtde = lObjetoPorta.InBufferCount
		
		' The 5-byte reply is still read, which empties the buffer, before the warning is shown.
		If lQtde = 5 Then 
            lString = CStr(lObjetoPorta.Input)
			System.Windows.Forms.MessageBox.Show("Não foi possível ler o preço.", "Bico " & pBico & " em uso!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		ElseIf lQtde = 16 Then 
            lString = CStr(lObjetoPorta.Input)
			' Character 10 is the integer digit and characters 11 to 13 are the decimals, joined
			' with a comma, so digits "5499" there show as "5,499". Stopping the timer here ends
			' the wait.
			txtVenda.Text = Mid(lString, 10, 1) & "," & Mid(lString, 11, 3)
			lAutomacaoFlag = 0
			TimerAutomacao.Enabled = False
		End If

	End Sub

	''' <summary>
	''' Builds the current-price query "(&amp;T" + nozzle + "U", appends a two-digit hex checksum
	''' and a closing parenthesis, and then enables TimerAutomacao to read the reply.
	''' </summary>
	Public Sub AutomacaoEnviaComandoPrecoAtual(ByRef pBico As String)
		Dim lComando As String
		Dim i As Short
		Dim lSoma As Short
		Dim lResultado As Short
		
		' The port exists only after AutomacaoAbrePorta has run; without it, no command is sent
		' and the timer is not started.
		If lObjetoPorta Is Nothing Then Exit Sub
		' Setting InBufferCount to 0 empties the MSComm receive buffer, so the byte count read
		' later belongs only to this query's reply.
		lObjetoPorta.InBufferCount = 0 'limpa lixo
		lComando = "(&T" & pBico & "U"
		lSoma = 0
		' The checksum adds the character codes from position 2 on, skipping the opening
		' parenthesis, and subtracts 256 whenever the sum passes 256. For nozzle "01":
		' 38+84+48+49+85 = 304, which becomes 48, hex "30", giving the command "(&T01U30)".
		For i = 2 To Len(lComando)
			lResultado = Asc(Mid(lComando, i, 1))
			lSoma = lSoma + lResultado
			If lSoma > 256 Then
				lSoma = lSoma - 256
			End If
		Next 
			
		' A single hex digit is padded with "0", so a sum of 10 is sent as "0A".
		If Len(Hex(lSoma)) = 1 Then
			lComando = lComando & "0" & Hex(lSoma) & ")"
		Else
			lComando = lComando & Hex(lSoma) & ")"
		End If
		lObjetoPorta.Output = lComando
		lAutomacaoFlag = 1
		TimerAutomacao.Enabled = True
	End Sub

	''' <summary>
	''' Sends the new sale price as "(&amp;U" + nozzle + "10" + four price digits, with the same
	''' checksum and closing parenthesis as the price query, and stops the reply timer because no
	''' reply is read afterwards.
	''' </summary>
	Public Sub AutomacaoEnviaComandoPrecoNovo(ByRef pBico As String)
		Dim lComando As String
		Dim lPreco As New VB6.FixedLengthString(4)
        Dim i, lResultado As Short
		Dim lSoma As Short
		
		If lObjetoPorta Is Nothing Then Exit Sub
		' Formats the price with three decimals and keeps the first character plus the three
		' characters after the separator, so 5.499 gives "5499". Only one integer digit is kept,
		' and the fixed-length string holds exactly four characters.
		lPreco.Value = Mid(VB6.Format(fValidaValor4(txtVenda.Text), "0.000"), 1, 1) & Mid(VB6.Format(fValidaValor4(txtVenda.Text), "0.000"), 3, 3)
		lObjetoPorta.InBufferCount = 0 'limpa lixo
		' The checksum covers every character after "(", including the "10" and the four price
		' digits.
		lComando = "(&U" & pBico & "10" & lPreco.Value
		lSoma = 0
		For i = 2 To Len(lComando)
			lResultado = Asc(Mid(lComando, i, 1))
			lSoma = lSoma + lResultado
			If lSoma > 256 Then
				lSoma = lSoma - 256
			End If
		Next 
			
		If Len(Hex(lSoma)) = 1 Then
			lComando = lComando & "0" & Hex(lSoma) & ")"
		Else
			lComando = lComando & Hex(lSoma) & ")"
		End If
		lObjetoPorta.Output = lComando
		' The flag is cleared and the timer stopped so that a tick still pending from an earlier
		' query does not overwrite txtVenda.
		lAutomacaoFlag = 0
		TimerAutomacao.Enabled = False
	End Sub

	''' <summary>
	''' Disables navigation and all actions; callers then re-enable only the buttons their mode
	''' needs.
	''' </summary>
	Private Sub DesativaBotoes()
		btnNovo.Enabled = False
		btnAlterar.Enabled = False
		btnExcluir.Enabled = False
		btnSair.Enabled = False
		grpbMove.Visible = False
		btnOk.Visible = False
		btnCancelar.Visible = False
	End Sub
	
	''' <summary>
	''' Runs once on close: it logs the exit, sends the EZTech request only if a price changed or a
	''' nozzle was inserted, closes the serial port when automation is active and the port is open,
	''' and clears gFormAberto.
	''' </summary>
	Private Sub Finaliza()
		Call GravaAuditoria(1, Me.Name, 11, "")
		' The price-update request is written on close only when a price was changed or a nozzle
		' was added.
		If lValorAlterado Then
			Call AlteraPrecoBombaEzTech()
		End If
		If lAutomacaoAtivada Then
			If lObjetoPorta IsNot Nothing AndAlso lObjetoPorta.PortOpen = True Then
				lObjetoPorta.PortOpen = False
			End If
		End If
		' The record object is released only after the request and port handling, since both steps
		' run before it.
		Bomba = Nothing
		gFormAberto = False
	End Sub

	''' <summary>
	''' Enters insert mode with the suggested code set to the last code plus one, or 1 when no
	''' nozzle exists; for example, a last code of 7 suggests 8.
	''' </summary>
	Private Sub Inclui()
		lOpcao = CShort(1)
		Call DesativaBotoes()
		btnNovo.Enabled = False
		btnOk.Visible = True
		btnCancelar.Visible = True
		'Initialize
		txtCodigo.Text = CStr(1)
		' LocalizarUltimo also moves Bomba onto the last record, which AtualTabe overwrites field
		' by field before Incluir.
		If Bomba.LocalizarUltimo(gEmpresa) Then
			txtCodigo.Text = CStr(Bomba.Codigo + 1)
		End If
	End Sub

	''' <summary>
	''' Empties the fields for a new entry, but writes "0" into the five physical fields, so they
	''' pass the non-blank checks in ValidaCampos even when they are hidden.
	''' </summary>
	Private Sub LimpaTela()
		txtCodigo.Clear()
		cboCombustivel.SelectedIndex = -1
		txtNumeroSerie.Clear()
		txtCusto.Clear()
		txtVenda.Clear()
		txtTanque.Clear()
		txtNumeroIlha.Clear()
		cboTipoPreco.SelectedIndex = -1
		cboProduto.SelectedIndex = -1
		' The physical fields are filled with "0" rather than cleared, so the CShort conversions
		' in AtualTabe have a number to convert.
		txtNumeroFisicoBomba.Text = "0"
		txtNumeroFisicoBico.Text = "0"
		txtLadoFisicoBico.Text = "0"
		txtPontoAtendimentoBomba.Text = "0"
		txtLadoFisicoPA.Text = "0"
	End Sub
	
	''' <summary>
	''' Returns the automation port number from the CUPOM FISCAL section of the global INI file; any
	''' error, such as a missing or non-numeric value, jumps to the handler and leaves the default
	''' of 4.
	''' </summary>
	Public Function PortaDaAutomacao() As Short
		On Error GoTo Erro_Definir_Impressora
		PortaDaAutomacao = 4
		
        Dim Parte2 As String
        Dim Parte1 As String

        Parte2 = "Teste 3"

        Parte1 = "CUPOM FISCAL"
        Parte2 = "Porta da Automacao"

		MessageBox.Show("Teste 3" & ReadINI("CUPOM FISCAL", "Porta da Automacao", gNomeArquivoINI), "Automacao", MessageBoxButtons.OK)
        Parte1 = "CUPOM FISCAL"
        Parte2 = "Porta da Automacao"
        ' CShort of the INI text is the conversion that can fail and send control to the error
        ' label.
        PortaDaAutomacao = CShort(ReadINI("CUPOM FISCAL", "Porta da Automacao", gNomeArquivoINI))
        Exit Function
Erro_Definir_Impressora:
        Exit Function
    End Function

    ''' <summary>
    ''' Item order matters: AtualTela and AtualTabe map index 0 to "V" and index 1 to "P".
    ''' </summary>
    Private Sub PreencheCboTipoPreco()
        cboTipoPreco.Items.Clear()
        cboTipoPreco.Items.Add(New VB6.ListBoxItem("À Vista", 0))
        cboTipoPreco.Items.Add(New VB6.ListBoxItem("À Prazo", 1))
    End Sub
	
	''' <summary>
	''' Checks the fields in screen order and stops at the first problem, showing a message and
	''' focusing that control. It returns a Short, so False becomes 0 and True becomes -1, and the
	''' If in btnOk treats any nonzero value as success.
	''' </summary>
	Public Function ValidaCampos() As Short
		' Val reads only the leading number, so a code of "0" or "abc" gives 0 and is rejected.
		ValidaCampos = False
		If Val(txtCodigo.Text) <= 0 Then 
			MessageBox.Show("Informe o codigo do Bico.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtCodigo.Focus()
		ElseIf cboCombustivel.SelectedIndex = -1 Then 
			MessageBox.Show("Escolha o Combustível.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboCombustivel.Focus()
		ElseIf txtNumeroSerie.Text = "" Then 
			MessageBox.Show("Informe o número de série da bomba.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtNumeroSerie.Focus()
		ElseIf fValidaValor4(txtCusto.Text) <= 0 Then 
			MessageBox.Show("Informe o Preço de Custo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtCusto.Focus()
		ElseIf fValidaValor4(txtVenda.Text) <= 0 Then 
			MessageBox.Show("Informe o Preço de Venda.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtVenda.Focus()
		ElseIf txtTanque.Text = "" Then 
			MessageBox.Show("Informe o Número do Tanque.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtTanque.Focus()
		ElseIf Val(txtNumeroIlha.Text) <= 0 Then 
			MessageBox.Show("O número da ilha deve ser maior que 0.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtNumeroIlha.Focus()
		ElseIf cboTipoPreco.SelectedIndex = -1 Then 
			MessageBox.Show("Escolha um tipo de preço.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboTipoPreco.Focus()
		ElseIf cboProduto.SelectedIndex = -1 Then 
			MessageBox.Show("Escolha um produto.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboProduto.Focus()
		ElseIf txtNumeroFisicoBomba.Text = "" Then 
			MessageBox.Show("Informe o número físico a bomba.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtNumeroFisicoBomba.Focus()
		ElseIf txtNumeroFisicoBico.Text = "" Then 
			MessageBox.Show("Informe o número físico do bico.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtNumeroFisicoBico.Focus()
		ElseIf txtLadoFisicoBico.Text = "" Then 
			MessageBox.Show("Informe o lado físico do bico.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtLadoFisicoBico.Focus()
		ElseIf txtPontoAtendimentoBomba.Text = "" Then 
			MessageBox.Show("Informe o ponto de atendimento da bomba.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtPontoAtendimentoBomba.Focus()
		ElseIf txtLadoFisicoPA.Text = "" Then 
			MessageBox.Show("Informe o lado físico do ponto de atendimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtLadoFisicoPA.Focus()
		Else
			' Only text emptiness is checked for the physical fields; their numeric conversion
			' happens later in AtualTabe.
			ValidaCampos = True
		End If
	End Function
	
	''' <summary>
	''' Enters alter mode on the displayed record: data is unlocked, the code box is locked because
	''' the key lCodigo must not change, and focus goes to the cost field.
	''' </summary>
	Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
		Call GravaAuditoria(1, Me.Name, 3, "")
		lOpcao = CShort(2)
		Call DesativaBotoes()
		btnAlterar.Visible = True
		btnAlterar.Enabled = False
		btnOk.Visible = True
		btnCancelar.Visible = True
		grpbDados.Enabled = True
		' Locking the code box keeps the record key unchanged; AtualTabe does not copy the code on
		' alter, and Alterar receives lCodigo.
		txtCodigo.Enabled = False
		txtCusto.Focus()
	End Sub
	
	''' <summary>
	''' The navigation handlers move the shared Bomba cursor; on success the screen is refreshed,
	''' and at the start of the file focus moves to the opposite button.
	''' </summary>
	Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
		Call GravaAuditoria(1, Me.Name, 13, "")
		If Bomba.LocalizarAnterior() Then
			Call AtualTela()
		Else
			MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnProximo.Focus()
		End If
	End Sub

	''' <summary>
	''' Discards the edit and reloads the record last shown, using lCodigo. If that record no longer
	''' exists, for example after cancelling the first insert on an empty table, only Novo and Sair
	''' are left enabled.
	''' </summary>
	Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
		Call GravaAuditoria(1, Me.Name, 9, "")
		Call LimpaTela()
		lOpcao = 0
		' On a cancelled insert, lCodigo still holds the code of the record shown before Novo, so
		' that record is shown again.
		If Bomba.LocalizarCodigo(gEmpresa, lCodigo) Then
			AtualTela()
			Call AtivaBotoes()
			btnAlterar.Focus()
		Else
			Call DesativaBotoes()
			btnNovo.Enabled = True
			btnSair.Enabled = True
			btnNovo.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Deletes the nozzle whose code is in txtCodigo after a confirmation that defaults to No, then
	''' shows the last remaining record, or only Novo and Sair when none is left.
	''' </summary>
	Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
		Dim ua As DialogResult
		Try
			Call GravaAuditoria(1, Me.Name, 4, "")
			If Val(txtCodigo.Text) > 0 Then
				ua = MessageBox.Show("Deseja excluir este registro?", "Atenção!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
				If ua = DialogResult.Yes Then
					' The audit lines are written from Bomba's loaded values before the delete, so
					' they hold the removed record's data.
					Call GravaAuditoria(1, Me.Name, 10, "Bico:" & Bomba.Codigo & " Vlr: " & Bomba.PrecoVenda & " Tipo Comb: " & Bomba.TipoCombustivel & " Tipo Preco: " & Bomba.TipoPreco & " Cod.Prod: " & Bomba.CodigoProduto)
					Call GravaAuditoria(2, Me.Name, 10, "Tanque:" & Bomba.NumeroTanque & " Ilha: " & Bomba.NumeroIlha & " N.Serie: " & Bomba.NumeroSerie & " Preco Custo: " & Bomba.PrecoCusto)
					' The delete uses the code typed on screen, which in browse mode matches the
					' displayed record.
					If Bomba.Excluir(gEmpresa, CShort(Val(txtCodigo.Text))) Then
						LimpaTela()
						If Bomba.LocalizarUltimo(gEmpresa) Then
							AtualTela()
						Else
							DesativaBotoes()
							btnNovo.Enabled = True
							btnSair.Enabled = True
							btnNovo.Focus()
						End If
					Else
						MessageBox.Show("Não foi possível excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					End If
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ErrorToString(), "Erro ao Excluir Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Clears the screen, enters insert mode with the suggested code and unlocks the data group for
	''' typing, starting at the fuel combo.
	''' </summary>
	Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
		Call GravaAuditoria(1, Me.Name, 2, "")
		Call LimpaTela()
		Call Inclui()
		grpbDados.Enabled = True
		cboCombustivel.Focus()
	End Sub
	
	''' <summary>
	''' Saves the insert or the alteration. If validation fails or an exception occurs before lOpcao
	''' returns to 0, the Finally block skips the reload and the form keeps the entered data.
	''' Otherwise the saved record, or the previous one when a save fails, is reloaded through
	''' lCodigo.
	''' </summary>
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try
            If ValidaCampos() Then
                ' The browse buttons are restored as soon as validation passes, before the save
                ' result is known.
                Call AtivaBotoes()
                ' Insert path: the new record's code and price become the baseline, and
                ' lValorAlterado is set so that closing the form sends the price request.
                If lOpcao = 1 Then
                    Call AtualTabe()
                    Call GravaAuditoria(1, Me.Name, 10, "Bico:" & Bomba.Codigo & " Vlr: " & Bomba.PrecoVenda & " Tipo Comb: " & Bomba.TipoCombustivel & " Tipo Preco: " & Bomba.TipoPreco & " Cod.Prod: " & Bomba.CodigoProduto)
                    Call GravaAuditoria(2, Me.Name, 10, "Tanque:" & Bomba.NumeroTanque & " Ilha: " & Bomba.NumeroIlha & " N.Serie: " & Bomba.NumeroSerie & " Preco Custo: " & Bomba.PrecoCusto)
                    ' On a failed insert, lCodigo keeps the earlier record's code, so the Finally
                    ' block shows that record instead.
                    If Bomba.Incluir() Then
                        lCodigo = CShort(Val(txtCodigo.Text))
                        l_preco = fValidaValor4(txtVenda.Text)
                        lValorAlterado = True
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    lOpcao = 0
                ElseIf lOpcao = 2 Then
                    ' Any difference from the loaded price marks the form for the close-time
                    ' request, whether or not automation is active.
                    If l_preco <> fValidaValor4(txtVenda.Text) Then
                        lValorAlterado = True
                    End If
                    ' With automation active, the new price is also sent straight to the pump,
                    ' addressed by the nozzle's automation code from BicoAutomacao.
                    If lAutomacaoAtivada Then
                        If l_preco <> fValidaValor4(txtVenda.Text) Then
                            lValorAlterado = True
                            If BicoAutomacao.LocalizarCodigo(lCodigo) Then
                                MessageBox.Show("teste 1", "automacao", MessageBoxButtons.OK)
                                Call AutomacaoEnviaComandoPrecoNovo(BicoAutomacao.CodigoAutomacao)
                                MessageBox.Show("teste 2", "automacao", MessageBoxButtons.OK)
                            Else
                                MessageBox.Show("Não foi possível localizar BicoAutomacao=" & CStr(lCodigo), "BicoAutomacao Inexistente", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    End If
                    ' The "De" lines are logged before AtualTabe, while Bomba still holds the
                    ' stored values, and the "Para" lines after it, so the audit records both the
                    ' old and the new values.
                    Call GravaAuditoria(1, Me.Name, 10, "De: Bico:" & Bomba.Codigo & " Vlr: " & Bomba.PrecoVenda & " Tipo Comb: " & Bomba.TipoCombustivel & " Tipo Preco: " & Bomba.TipoPreco & " Cod.Prod: " & Bomba.CodigoProduto)
                    Call GravaAuditoria(2, Me.Name, 10, "De: Tanque:" & Bomba.NumeroTanque & " Ilha: " & Bomba.NumeroIlha & " N.Serie: " & Bomba.NumeroSerie & " Preco Custo: " & Bomba.PrecoCusto)
                    AtualTabe()
                    Call GravaAuditoria(3, Me.Name, 10, "Para: Bico:" & Bomba.Codigo & " Vlr: " & Bomba.PrecoVenda & " Tipo Comb: " & Bomba.TipoCombustivel & " Tipo Preco: " & Bomba.TipoPreco & " Cod.Prod: " & Bomba.CodigoProduto)
                    Call GravaAuditoria(4, Me.Name, 10, "Para: Tanque:" & Bomba.NumeroTanque & " Ilha: " & Bomba.NumeroIlha & " N.Serie: " & Bomba.NumeroSerie & " Preco Custo: " & Bomba.PrecoCusto)
                    ' The record is updated by the key it was loaded with; on success, the code
                    ' and the price on screen become the new baseline.
                    If Bomba.Alterar(gEmpresa, lCodigo) Then
                        lCodigo = CShort(Val(txtCodigo.Text))
                        l_preco = fValidaValor4(txtVenda.Text)
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    lOpcao = 0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ErrorToString(), "Erro ao Gravar Dados", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after success, a failed save or an exception, but only once the mode is back to
            ' browse, re-reading the record so that the screen shows what is stored.
            If lOpcao = 0 Then
                If Bomba.LocalizarCodigo(gEmpresa, lCodigo) Then
                    AtualTela()
                    btnNovo.Focus()
                Else
                    LimpaTela()
                    MessageBox.Show("Não foi possível localizar o registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End Try
	End Sub
	
	''' <summary>
	''' On an empty table, LocalizarPrimeiro and LocalizarUltimo both fail, and a "Não há registro."
	''' message is shown.
	''' </summary>
	Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
		Call GravaAuditoria(1, Me.Name, 12, "")
		If Bomba.LocalizarPrimeiro() Then
			Call AtualTela()
			btnProximo.Focus()
		Else
			MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub
	
	Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
		Call GravaAuditoria(1, Me.Name, 14, "")
		If Bomba.LocalizarProximo() Then
			Call AtualTela()
		Else
			MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnAnterior.Focus()
		End If
	End Sub
	
    ''' <summary>
    ''' Close raises the Closed event, and Finaliza does the cleanup there.
    ''' </summary>
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Close()
    End Sub
	
	Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
		Call GravaAuditoria(1, Me.Name, 15, "")
		If Bomba.LocalizarUltimo(gEmpresa) Then
			Call AtualTela()
			btnAnterior.Focus()
		Else
			MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub
	
	''' <summary>
	''' In every KeyPress handler, Enter (13) is turned into 0 so that it moves focus to the next
	''' field in a fixed order and is marked handled instead of being typed.
	''' </summary>
	Private Sub cboTipoPreco_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoPreco.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboProduto.Focus()
		End If
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

    Private Sub cboCombustivel_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCombustivel.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumeroSerie.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Users above access level 1 cannot edit the physical fields that come next, so Enter jumps
    ''' straight to Ok for them.
    ''' </summary>
    Private Sub cboProduto_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboProduto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If gNivelAcesso > 1 Then
                btnOk.Focus()
            Else
                txtNumeroFisicoBomba.Focus()
            End If
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtCusto_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCusto.Enter
        txtCusto.SelectAll()
	End Sub

	''' <summary>
	''' The price fields turn a typed "." (46) into "," (44), so both keys enter the decimal comma.
	''' </summary>
	Private Sub txtCusto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCusto.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
			KeyAscii = 0
			txtVenda.Focus()
		End If
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

    Private Sub txtCusto_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCusto.Leave
        ' On leaving, the text is reformatted to four decimal places with thousands grouping, the
        ' same form AtualTela shows.
        txtCusto.Text = VB6.Format(txtCusto.Text, "###,##0.0000")
    End Sub

    ''' <summary>
    ''' When a nozzle is being altered with automation active, entering the sale-price field first
    ''' asks the pump for its current price; TimerAutomacao later writes the reply into this field.
    ''' </summary>
    Private Sub txtVenda_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVenda.Enter
        If lAutomacaoAtivada Then
            If lOpcao = 2 Then
                If BicoAutomacao.LocalizarCodigo(lCodigo) Then
                    Call AutomacaoEnviaComandoPrecoAtual(BicoAutomacao.CodigoAutomacao)
                Else
                    MessageBox.Show("Não foi possível localizar BicoAutomacao=" & CStr(lCodigo), "BicoAutomacao Inexistente", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
        txtVenda.SelectAll()
    End Sub

    Private Sub txtVenda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVenda.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 46 Then
            KeyAscii = 44
            eventArgs.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txtTanque.Focus()
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub txtVenda_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVenda.Leave
        ' Applies the same four-decimal formatting as the cost field; fValidaValor4 reads this
        ' text when it is validated and compared.
        txtVenda.Text = VB6.Format(txtVenda.Text, "###,##0.0000")
	End Sub

	Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
		txtCodigo.SelectAll()
	End Sub

	''' <summary>
	''' ValidaInteiro receives KeyAscii by reference and may set it to 0, and the following line
	''' then marks the key handled, so these numeric fields accept only the keys that it allows.
	''' </summary>
	Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboCombustivel.Focus()
		End If
		Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

	''' <summary>
	''' Only during an insert, a code already used in this company triggers a duplicate warning and
	''' returns focus to the code box.
	''' </summary>
	Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
		If lOpcao = 1 And txtCodigo.Text <> "" Then
			If Bomba.LocalizarCodigo(gEmpresa, CShort(Val(txtCodigo.Text))) Then
				MessageBox.Show("Já existe bico de combustível cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				txtCodigo.Focus()
			End If
		End If
	End Sub

	Private Sub txtNumeroIlha_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroIlha.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboTipoPreco.Focus()
		End If
		Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub
	
	Private Sub txtTanque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTanque.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			txtNumeroIlha.Focus()
		End If
		Call ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

    Private Sub txtNumeroSerie_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroSerie.Enter
        txtNumeroSerie.SelectAll()
    End Sub
    Private Sub txtNumeroSerie_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroSerie.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCusto.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtNumeroFisicoBomba_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroFisicoBomba.Enter
        txtNumeroFisicoBomba.SelectAll()
    End Sub
    Private Sub txtNumeroFisicoBomba_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroFisicoBomba.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNumeroFisicoBico.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtNumeroFisicoBico_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroFisicoBico.Enter
        txtNumeroFisicoBico.SelectAll()
    End Sub
    Private Sub txtNumeroFisicoBico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroFisicoBico.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtLadoFisicoBico.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtLadoFisicoBico_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLadoFisicoBico.Enter
        txtLadoFisicoBico.SelectAll()
    End Sub
    Private Sub txtLadoFisicoBico_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLadoFisicoBico.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtPontoAtendimentoBomba.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub txtPontoAtendimentoBomba_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPontoAtendimentoBomba.Enter
        txtPontoAtendimentoBomba.SelectAll()
    End Sub
    Private Sub txtPontoAtendimentoBomba_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPontoAtendimentoBomba.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtLadoFisicoPA.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub txtLadoFisicoPA_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLadoFisicoPA.Enter
        txtLadoFisicoPA.SelectAll()
    End Sub
    Private Sub txtLadoFisicoPA_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLadoFisicoPA.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
	
    ''' <summary>
    ''' Runs while the timer is enabled, but reads the pump reply only after the current-price query
    ''' has set the flag to 1. The flag is cleared after one attempt, so a reply that is not 16
    ''' bytes long is not read again; the timer stays enabled and its later ticks do nothing.
    ''' </summary>
    Private Sub TimerAutomacao_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerAutomacao.Tick
		If lAutomacaoFlag = 1 Then
            If BicoAutomacao.LocalizarCodigo(lCodigo) Then
                Call AutomacaoBuscaPreco(BicoAutomacao.CodigoAutomacao)
            Else
                MessageBox.Show("Não foi possível localizar BicoAutomacao=" & CStr(lCodigo), "BicoAutomacao Inexistente", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            lAutomacaoFlag = 0
		End If
	End Sub

    ''' <summary>
    ''' TeclaFuncao receives the key event together with the Ok and Sair buttons, which it may use
    ''' as its targets.
    ''' </summary>
    Private Sub cadastro_bomba_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
