' A form that changes the selling price of one fuel and price type, working with an external pump
' automation service through a shared request table. Each request row is keyed by an NSU and
' polled until the service answers. On OK, `IniciaProcessamentoAutomacao` validates the input and
' asks the service for a totalizer reading. It then records the sales since the last reading as
' pump movements in two tables and as a till entry. Finally it changes the price in the
' automation, the stock record and each pump record, in an order that depends on the configured
' automation brand. The helpers share state through form fields: `lNSU`, the nozzle list
' `lCodigoBico`, `lCodigoProduto`, `lTipoPreco` (set when the fuel combo loses focus) and the
' `lData`/`lPeriodo`/`lSubCaixa` triple fixed at the start of each run.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL
Partial Friend Class MovAlteraPrecoAutomacao
	Inherits System.Windows.Forms.Form
	
	Private lNumeroCartao As String
	''' <summary>
	''' Automation brand read from the INI file at load; compared against exact upper-case strings
	''' to choose the command branch, so any other value makes a run skip all automation work.
	''' </summary>
	Private lMarcaAutomacao As String
	
	''' <summary>
	''' Holds only the query that fills the fuel combo; the nozzle queries build their text in the
	''' global `gSQL`.
	''' </summary>
	Private lSQl As String
	
	''' <summary>
	''' Starts at 1 but is replaced on each run by `ProximoSubCaixa` for the current date and
	''' period; it is part of the key used to read back the movements just written.
	''' </summary>
	Private lSubCaixa As Short = 1
	''' <summary>
	''' Number of nozzles from the company configuration. Loops walk nozzle codes 1 to this value,
	''' and the totalizer reading waits 10 seconds per nozzle. If the configuration is not found it
	''' stays 0, so those loops do nothing and the reading wait is 0 seconds.
	''' </summary>
	Private lQtdBomba As Short = 0
	''' <summary>
	''' Island number is fixed at 1 and written into every pump and till movement, and it is part of
	''' the movement lookup key.
	''' </summary>
	Private lIlha As Short = 1
	''' <summary>
	''' Number of the current automation request, read back after the insert and used by both wait
	''' phases to poll the same row.
	''' </summary>
	Private lNSU As Integer = 0
	Private lPeriodo As Integer = 1

	''' <summary>
	''' Movement type assigned to each till entry; declared as Object and converted late-bound on
	''' assignment.
	''' </summary>
	Private lTipoMovimento As Object = 2
	Private lData As Date
	Private lCodigoProduto As Short = 0
	''' <summary>
	''' Nozzle codes for the selected fuel and price type, indices 0 to 20, of which the loops use 0
	''' to 19. A zero entry marks the end of the list for `AlteraPrecoBombaCombustivel`, so the
	''' array is cleared before each fill.
	''' </summary>
	Private lCodigoBico(20) As Object
	''' <summary>
	''' Either "P" (credit) or "V" (cash), derived from the combo text in `cboCombustivel_Leave`;
	''' every pump filter and audit line of a run reads it.
	''' </summary>
	Private lTipoPreco As String
	
    ''' <summary>
    ''' Data-access objects. After a successful `Localizar...` call, each holds the found record in
    ''' its properties, and later reads in the same method rely on that current record.
    ''' </summary>
    Private Bomba As New cBomba
    Private Combustivel As New cCombustivel
    Private Configuracao As New cConfiguracao
    Private EncerranteAtual As New cEncerranteAtual
    Private EntradaCombustivel As New cEntradaCombustivel
    Private Estoque As New cEstoque
    Private IntegracaoCaixa As New cIntegracaoCaixa
    Private LiberacaoDigitacao As New cLiberacaoDigitacao
    Private MovimentoBomba As New cMovimentoBomba
    Private MovimentoCaixaPista As New cMovimentoCaixaPista
    Private SolicitacaoFuncaoAutomacao As New cSolicitacaoFuncaoAutomacao

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Routes form key presses to `TeclaFuncao` so function keys can trigger the OK and exit
        ' buttons.
        AddHandler MyBase.KeyDown, AddressOf MovAlteraPrecoAutomacao_KeyDown
    End Sub

    Private Sub MovAlteraPrecoAutomacao_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        GravaAuditoria(1, Me.Name, 1)

        ' The brand read here decides, in `IniciaProcessamentoAutomacao`, both the message texts
        ' and the order of the price-change steps.
        lMarcaAutomacao = ReadINI("CUPOM FISCAL", "Marca da Automacao", gNomeArquivoINI)

		' When the configuration is missing `lQtdBomba` keeps its initial 0.
		If Configuracao.LocalizarCodigo(gEmpresa) = True Then
            lQtdBomba = Configuracao.QuantidadeBico
		End If

        ' Copies the open date/period window into globals; each run uses the initial date and
        ' initial period as the movement date and period.
        If LiberacaoDigitacao.LocalizarCodigo(gEmpresa, 2) = True Then
            gCfgDataI = LiberacaoDigitacao.DataInicial
            gCfgDataF = LiberacaoDigitacao.DataFinal
            gCfgPeriodoI = LiberacaoDigitacao.PeriodoInicial
            gCfgPeriodoF = LiberacaoDigitacao.PeriodoFinal
        End If

        ' Returns one row per fuel and price type that exists on some pump, named like "Fuel - A
        ' PRAZO". A fuel sold at both price types gives two rows with the same `Codigo`, so
        ' `SelectedValue` cannot tell them apart; the price type is recovered from the display
        ' text on combo Leave.
        lSQl = "SELECT Combustivel.Codigo, Combustivel.Nome + ' - ' + "
        lSQl = lSQl & "	  CASE [Tipo de Preco]"
        lSQl = lSQl & "	       WHEN 'P' THEN 'A PRAZO'"
        lSQl = lSQl & "	       WHEN 'V' THEN 'A VISTA'"
        lSQl = lSQl & "     END AS Nome"
        lSQl = lSQl & "  FROM Bomba, Combustivel"
		lSQl = lSQl & " WHERE Bomba.Empresa = " & gEmpresa
		lSQl = lSQl & "   AND Bomba.Empresa = Combustivel.Empresa"
        lSQl = lSQl & "   AND Bomba.[Tipo de Combustivel] = Combustivel.Codigo"
        lSQl = lSQl & " GROUP BY Combustivel.Codigo, Combustivel.Nome, Bomba.[Tipo de Preco]"
        lSQl = lSQl & " ORDER BY Combustivel.Codigo, Combustivel.Nome, Bomba.[Tipo de Preco]"

        Me.cboCombustivel.DataSource = Combustivel.MontaDS(lSQl).Tables("Combustivel").DefaultView
        Me.cboCombustivel.DisplayMember = "Nome"
        Me.cboCombustivel.ValueMember = "Codigo"


        ' The special user name switches fuel entries to the LMC table, which changes the
        ' last-entry cost `ValidaPrecoNovo` compares against.
        If gNomeUsuario = "L.M.C." Then
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel_LMC"
        Else
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel"
        End If

        MovimentoBomba.NomeTabela = "Movimento_Bomba"

        ' Disabling and then enabling leaves the exit button enabled and OK/Cancel visible when
        ' the form opens.
        DesativaBotoes()
        AtivaBotoes()

        cboCombustivel.Focus()
		
	End Sub

    Private Sub MovAlteraPrecoAutomacao_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        ' Writes the closing audit and clears the global open-form flag.
        Finaliza()

    End Sub
    ''' <summary>
    ''' First wait phase: polls the request row every 500 ms for up to 10 seconds until the service
    ''' marks it as under analysis, refreshing the status label on each pass. `DoEvents` keeps the
    ''' form repainting during the loop. `DateDiff("s")` counts whole-second boundaries, so the wait
    ''' is about 10 seconds, roughly 20 polls. Returns True only if analysis was seen.
    ''' </summary>
    Private Function AguardaSolicitacaoAutomacao() As Boolean

        Dim lResp As Boolean
        Dim lHoraInicial As Date

        lResp = False

        lblMensagem.Text = "Aguarde... Verificando Serviço."
        System.Windows.Forms.Application.DoEvents()

        lHoraInicial = Now

        ' Aguarda confirmação da aprovação
        Do While DateDiff("s", lHoraInicial, Now) < 10

            ' An analysis hit shows the service message once more and leaves the loop at once,
            ' skipping the 500 ms pause.
            If SolicitacaoFuncaoAutomacao.VerificaSeEstaEmAnalise(lNSU) = True Then
                lResp = True
                lblMensagem.Text = SolicitacaoFuncaoAutomacao.BuscaMensagem(lNSU)
                System.Windows.Forms.Application.DoEvents()
                Exit Do
            End If

            lblMensagem.Text = SolicitacaoFuncaoAutomacao.BuscaMensagem(lNSU)
            System.Windows.Forms.Application.DoEvents()

            AguardaMS(500)

        Loop

        ' On timeout the client writes its own cancellation time on the row; the user is told
        ' whether that write worked, and either way the function returns False.
        If lResp = False Then
            If SolicitacaoFuncaoAutomacao.DefineHoraCancelamentoAC(lNSU, Now) = True Then
                CriaLogSGP("Tempo de solicitação de Serviço de Automação excedido.", "", "NSU: " & lNSU)
                MsgBox("Tempo de solicitação de Serviço de Automação excedido.", MsgBoxStyle.Critical, "Tempo Excedido!")
            Else
                CriaLogSGP("Não será possível definir cancelamento de Solicitação pela AC.", "", "NSU: " & lNSU)
                MsgBox("Não será possível definir cancelamento de Solicitação pela AC.", MsgBoxStyle.Critical, "Erro de Integridade!")
            End If
        End If

		AguardaSolicitacaoAutomacao = lResp

    End Function

	''' <summary>
	''' Second wait phase: polls every 500 ms for up to `pSegundos` seconds. It stops early with
	''' True on approval or with False on cancellation by the service. After the loop it always
	''' re-reads the row to close the exchange from the client side.
	''' </summary>
	Private Function AguardaSolicitacaoAutomacaoAprovado(ByVal pSegundos As Integer) As Boolean
		
		Dim lResp As Boolean
		Dim lHoraInicial As Date
		
		lResp = False
		
		lblMensagem.Text = "Aguarde... Verificando Serviço."
		System.Windows.Forms.Application.DoEvents()
		
		lHoraInicial = Now
		
		Do While DateDiff("s", lHoraInicial, Now) < pSegundos
			
			If SolicitacaoFuncaoAutomacao.VerificaSeEstaAprovado(lNSU) = True Then
				lResp = True
				lblMensagem.Text = SolicitacaoFuncaoAutomacao.BuscaMensagem(lNSU)
				System.Windows.Forms.Application.DoEvents()
				Exit Do
			ElseIf SolicitacaoFuncaoAutomacao.VerificaSeEstaCanceladoHost(lNSU) = True Then 
				lResp = False
				lblMensagem.Text = SolicitacaoFuncaoAutomacao.BuscaMensagem(lNSU)
				System.Windows.Forms.Application.DoEvents()
				Exit Do
			End If
			
			lblMensagem.Text = SolicitacaoFuncaoAutomacao.BuscaMensagem(lNSU)
			System.Windows.Forms.Application.DoEvents()
			
			AguardaMS(500)
			
		Loop 

		' Re-reading also after an early exit makes sure the final message and the approval/cancel
		' times come from the stored row.
		If SolicitacaoFuncaoAutomacao.LocalizarNSU(lNSU) = True Then
			lblMensagem.Text = SolicitacaoFuncaoAutomacao.Mensagem
			' A time of midnight means the event has not happened, since the request is created
			' with every event time at "00:00:00". Neither approval nor service cancellation set
			' means the wait ran out, so the client records its cancellation.
			If SolicitacaoFuncaoAutomacao.HoraAprovacao = CDate("00:00:00") And SolicitacaoFuncaoAutomacao.HoraCancelamentoHost = CDate("00:00:00") Then
				If SolicitacaoFuncaoAutomacao.DefineHoraCancelamentoAC(lNSU, Now) = True Then
					CriaLogSGP("Tempo de aprovação/cancelamento de Serviço de Automação excedido.", "", "NSU: " & lNSU)
					MsgBox("Tempo de aprovação/cancelamento de Serviço de Automação excedido.", MsgBoxStyle.Critical, "Tempo Excedido!")
				Else
					CriaLogSGP("Não será possível definir cancelamento de Solicitação pela AC.", "", "NSU: " & lNSU)
					MsgBox("Não será possível definir cancelamento de Solicitação pela AC.", MsgBoxStyle.Critical, "Erro de Integridade!")
				End If
			Else
				' Reached after an approval or a service cancellation; in both cases the client
				' confirmation time is stamped on the row.
				If Not SolicitacaoFuncaoAutomacao.DefineHoraConfirmacaoAC(lNSU, Now) Then
					CriaLogSGP("Não será possível definir confirmação de Solicitação pela AC.", "", "NSU: " & lNSU)
					MsgBox("Não será possível definir confirmação de Solicitação pela AC.", MsgBoxStyle.Critical, "Erro de Integridade!")
				End If
			End If
		Else
			
			CriaLogSGP("Não será possível localizar Solicitação de Função de Automação.", "", "NSU: " & lNSU)
			MsgBox("Não será possível localizar Solicitação de Função de Automação.", MsgBoxStyle.Critical, "Erro de Integridade!")
			
		End If
		
		AguardaSolicitacaoAutomacaoAprovado = lResp
		
	End Function
	
	''' <summary>
	''' Writes the new price to the stock record of `lCodigoProduto`. That code is filled by
	''' whichever nozzle query ran before, so this must follow `LoopCombustivelAlteraPrecoAutomacao`
	''' or `BuscaCodigoProdutoECodigoBico`. Returns True only when both the lookup and the update
	''' succeed, and shows an error otherwise.
	''' </summary>
	Private Function AlteraPrecoProdutoCombustivel() As Boolean
		
		Dim lResp As Boolean
		
		lResp = False
		
        If Estoque.LocalizarCodigo(gEmpresa, lCodigoProduto) = True Then
            ' `fValidaValor4` parses the formatted text box value, which uses a decimal comma and
            ' 4 places after the Leave handler.
            Estoque.PrecoVenda = fValidaValor4(txtPrecoNovo.Text)
            If Estoque.Alterar(gEmpresa, lCodigoProduto) = True Then
                GravaAuditoria(1, Me.Name, 26, "Tabela Estoque " & lCodigoProduto & " alterado.")
                lResp = True
            Else
                GravaAuditoria(1, Me.Name, 26, "ERRO ao alterar Tabela Estoque " & lCodigoProduto & ".")
                MessageBox.Show("Não foi possível alterar o preço no Estoque." & vbCrLf & "O Produto de código " & lCodigoProduto & " NÃO será alterado.", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
		Else
            GravaAuditoria(1, Me.Name, 26, "ERRO ao localizar Tabela Estoque " & lCodigoProduto & ".")
            MessageBox.Show("Estoque Não foi localizado." & vbCrLf & "O Produto de código " & lCodigoProduto & " NÃO será alterado.", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
		
		AlteraPrecoProdutoCombustivel = lResp
		
	End Function
	
	''' <summary>
	''' Writes the new price to each pump record listed in `lCodigoBico`, from index 0 up to the
	''' first zero entry. Example: codes {3, 5, 0, …} update nozzles 3 and 5 and stop at index 2.
	''' Returns True if at least one nozzle was updated; a failure on another nozzle is logged and
	''' shown but does not turn the result False.
	''' </summary>
	Private Function AlteraPrecoBombaCombustivel() As Boolean
		
		Dim lResp As Boolean
		Dim i As Short
		
		lResp = False
		
		For i = 0 To 19
			' The array holds Objects, so this comparison is late-bound under `Option Strict Off`;
			' cleared slots hold the integer 0.
			If lCodigoBico(i) > 0 Then
                CriaLogSGP("AlteraPrecoBombaCombustivel - Preco Atual:" & txtPrecoAtual.Text & " - Preco Novo:" & txtPrecoNovo.Text, "Varivavel i:" & i & " - Bico a alterar: lCodigoBico(i):" & lCodigoBico(i), "")
                If Bomba.LocalizarCodigo(gEmpresa, lCodigoBico(i)) = True Then
                    CriaLogSGP("AlteraPrecoBombaCombustivel - Bomba.Codigo:" & CStr(Bomba.Codigo) & " - Bomba.TipoCombustivel:" & Bomba.TipoCombustivel)
                    Bomba.PrecoVenda = fValidaValor4(txtPrecoNovo.Text)
                    If Bomba.Alterar(gEmpresa, lCodigoBico(i)) = True Then
                        lResp = True
                        GravaAuditoria(1, Me.Name, 26, "Tabela Bomba " & lCodigoBico(i) & " alterada.")
                    Else
                        GravaAuditoria(1, Me.Name, 26, "ERRO ao alterar Tabela Bomba " & lCodigoBico(i) & ".")
                        MessageBox.Show("Não foi possível alterar o preço de Bomba." & vbCrLf & "O Bico de código " & lCodigoBico(i) & " NÃO será alterado.", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    GravaAuditoria(1, Me.Name, 26, "ERRO ao localizar Tabela Bomba " & lCodigoBico(i) & ".")
                    MessageBox.Show("Bomba Não foi localizada." & vbCrLf & "O Bico de código " & lCodigoBico(i) & " NÃO será alterado.", "Erro de Integriadade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                Exit For
            End If
        Next

		AlteraPrecoBombaCombustivel = lResp
		
	End Function
	
	''' <summary>
	''' Restores the idle state: exit enabled, OK and Cancel visible.
	''' </summary>
	Private Sub AtivaBotoes()
		
		cmd_sair.Enabled = True
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		
	End Sub
	
	''' <summary>
	''' Builds and inserts a new automation request row holding the command and its pipe-delimited
	''' parameter text. Every event time starts at "00:00:00", which the wait methods read as "not
	''' yet happened". The insert is tried up to 30 times back to back with no pause, stopping at
	''' the first success. Any exception is logged and yields False.
	''' </summary>
	Private Function AtualizaTabelaSolicitacaoAutomacao(ByVal pTipoOperacao As String, ByVal pTexto As String) As Boolean
		
		Dim Resp As Boolean
		Dim i As Integer

        Try


            Resp = False


            ' The caller reads `NSU` back from the object after `Incluir`, so the number used for
            ' polling is whatever the object holds after the insert.
            SolicitacaoFuncaoAutomacao.NSU = 1
            SolicitacaoFuncaoAutomacao.NumeroControleSolicitacao = 0
            SolicitacaoFuncaoAutomacao.DataSolicitacao = Now.Date
            SolicitacaoFuncaoAutomacao.HoraSolicitacao = Format(Now, "HH:mm:ss")
            SolicitacaoFuncaoAutomacao.TipoOperacao = pTipoOperacao
            SolicitacaoFuncaoAutomacao.CodigoEmpresa = gEmpresa
            SolicitacaoFuncaoAutomacao.IPComputadorAC = PegaIpNumero()
            SolicitacaoFuncaoAutomacao.IPInternetAC = "200??.??.??.??"
            SolicitacaoFuncaoAutomacao.SegurancaEstabelecimento = "1234"
            ' `gUsuario` must convert to an integer; a non-numeric value raises, which the Catch
            ' turns into a False result.
            SolicitacaoFuncaoAutomacao.CodigoUsuario = CInt(gUsuario)
            SolicitacaoFuncaoAutomacao.VersaoAC = gVersaoSGP
            SolicitacaoFuncaoAutomacao.VersaoHost = "??"
            SolicitacaoFuncaoAutomacao.Texto = pTexto
            SolicitacaoFuncaoAutomacao.HoraAnalise = "00:00:00"
            SolicitacaoFuncaoAutomacao.HoraAprovacao = "00:00:00"
            SolicitacaoFuncaoAutomacao.HoraCancelamentoHost = "00:00:00"
            SolicitacaoFuncaoAutomacao.HoraConfirmacaoAC = "00:00:00"
            SolicitacaoFuncaoAutomacao.HoraCancelamentoAC = "00:00:00"
            SolicitacaoFuncaoAutomacao.Mensagem = ""

            For i = 1 To 30
                If SolicitacaoFuncaoAutomacao.Incluir() = True Then
                    Resp = True
                    Exit For
                Else
                    CriaLogSGP("AtualizaTabelaSolicitacaoAutomacao - Não foi possível gravar SolicitacaoFuncaoAutomacao", "Erro: " & Err.Description, "")
                End If
            Next

        Catch ex As Exception
            CriaLogSGP("AtualizaTabelaSolicitacaoAutomacao - Erro Desconhecido", "Erro: " & ex.Message, "")
        End Try

		AtualizaTabelaSolicitacaoAutomacao = Resp
		
	End Function


    ''' <summary>
    ''' Public entry that sends a price-change command only for one brand and one command string. It
    ''' passes the new price as typed, in the form "G |@|price|@|". A failure is reported with a
    ''' message box and nothing is returned to the caller.
    ''' </summary>
    Public Sub AutomacaoEnviaComando(ByVal pComando As String)
        If lMarcaAutomacao = "COMPANY" Then
            If pComando = "ALTERA PRECO" Then
                If ComunicaAutomacaoBradeza("AUTOMACAO ALTERA PRECO COMBUSTIVEL", "G |@|" & txtPrecoNovo.Text & "|@|") = True Then
                Else
                    MsgBox("Não foi possível comunicar com o progama AutoBradeza.", MsgBoxStyle.Critical, "Erro de Automação!")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills `lCodigoBico` with the nozzle codes for the selected fuel and the given price type, in
    ''' ascending code order, and sets `lCodigoProduto` to the product code of the last row. It does
    ''' not clear the array first; the caller clears it at the start of each run.
    ''' </summary>
    Private Function BuscaCodigoProdutoECodigoBico(ByVal pTipoPreco As String)

        Dim lCodigoCombustivel As String
        Dim i As Short
        Dim liView As New DataView

        ' Fuel code only; the price type must come from the parameter because both combo rows for
        ' a fuel share this value.
        lCodigoCombustivel = CStr(Me.cboCombustivel.SelectedValue)


        gSQL = ""
        gSQL = gSQL & "SELECT Codigo, [Codigo do Produto]"
        gSQL = gSQL & "  FROM Bomba"
        gSQL = gSQL & " WHERE Empresa = " & gEmpresa
        gSQL = gSQL & "   AND [Tipo de Combustivel] = " & preparaTexto(lCodigoCombustivel)
        gSQL = gSQL & "   AND [Tipo de Preco] = " & preparaTexto(pTipoPreco)
        gSQL = gSQL & " ORDER BY Codigo"

        liView = Combustivel.MontaDS(gSQL).Tables(0).DefaultView

        lCodigoProduto = 0
        For i = 0 To liView.Count - 1
            lCodigoBico(i) = liView.Item(i)("Codigo")
            lCodigoProduto = liView.Item(i)("Codigo do Produto")
        Next


    End Function
	
	''' <summary>
	''' Sends a command through the request table and waits in two phases: up to 10 s for the
	''' request to enter analysis, then up to lTempoEspera s for approval. It returns True only when
	''' an approval time is set and the operation is one of the known commands.
	''' </summary>
	Private Function ComunicaAutomacaoBradeza(ByVal pComando As String, ByVal pParametro As String) As Boolean
		
		' `Resp` stays False on every early exit, including failed insert, timeout in either phase
		' and exceptions.
		Dim Resp As Boolean

        Try
            Resp = False

            Dim lTempoEspera As Integer

            ' Wait budget for the approval phase. A totalizer reading allows 10 seconds per nozzle
            ' (8 nozzles → 80 s), a per-nozzle price change allows 40 s, and any other command
            ' keeps 20 s. The whole call can therefore block for about 10 s plus this value.
            lTempoEspera = 20

            If pComando = "AUTOMACAO LEITURA ENCERRANTE" Then
                lTempoEspera = lQtdBomba * 10
            ElseIf pComando = "AUTOMACAO ALTERA PRECO" Then
                lTempoEspera = 40
            End If

            If Not AtualizaTabelaSolicitacaoAutomacao(pComando, pParametro) Then
                MessageBox.Show("Não foi possível incluir SolicitaçãoFunçãoAutomação.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Function
            End If

            ' The number must be taken here, right after the insert, because both wait methods
            ' poll by `lNSU`.
            lNSU = SolicitacaoFuncaoAutomacao.NSU

            If AguardaSolicitacaoAutomacao() = False Then
                Exit Function
            End If

            If AguardaSolicitacaoAutomacaoAprovado(lTempoEspera) = False Then
                Exit Function
            End If

            ' The row is read again because the approval phase may have changed it; a service
            ' cancellation leaves the approval time at midnight and so yields False.
            If SolicitacaoFuncaoAutomacao.LocalizarNSU(lNSU) Then
                If SolicitacaoFuncaoAutomacao.HoraAprovacao <> CDate("00:00:00") Then
                    If SolicitacaoFuncaoAutomacao.TipoOperacao = "AUTOMACAO LEITURA ENCERRANTE" Then
                        Resp = True
                    ElseIf SolicitacaoFuncaoAutomacao.TipoOperacao = "AUTOMACAO ALTERA PRECO" Or SolicitacaoFuncaoAutomacao.TipoOperacao = "AUTOMACAO ALTERA PRECO COMBUSTIVEL" Then
                        Resp = True
                    Else
                        MessageBox.Show("Operação desconhecida!" & vbCrLf & "TipoOperação=" & SolicitacaoFuncaoAutomacao.TipoOperacao, "Erro de Comando!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
            Else
                MessageBox.Show("Não foi possível localizar SolicitaçãoFunçãoAutomação!" & vbCrLf & "NSU=" & lNSU, "Solicitação Função Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            CriaLogSGP(Me.Name & ".ComunicaAutomacaoBradeza - Erro", "Erro=" & ex.Message, "")
            MessageBox.Show("Erro ao tentar comunicação com o programa AutoBradeza!", "Erro na Automação de Bomba!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

		ComunicaAutomacaoBradeza = Resp
		
	End Function
	
	Private Sub DesativaBotoes()
		
		' Blocks exit and hides OK/Cancel while processing runs.
		cmd_sair.Enabled = False
		cmd_ok.Visible = False
		cmd_cancelar.Visible = False
		
	End Sub
	
	Private Sub Finaliza()
		
        ' Audits the closing of the form and clears the global open-form flag.
        GravaAuditoria(1, Me.Name, 11)

        gFormAberto = False

    End Sub
	
	''' <summary>
	''' Appends to the automation totalizer log a blank line, the current date and one line per
	''' nozzle 1 to `lQtdBomba` with its current totalizer. It is called right after a successful
	''' reading, so the values logged are the fresh ones.
	''' </summary>
	Private Sub GravaLogEncerrantes()
		
		Dim lBico As Short

        CriaLogAutomacaoEncerrante(lMarcaAutomacao, " ")
        CriaLogAutomacaoEncerrante(lMarcaAutomacao, "  DATA: " & Format(Now, "dd/MM/yyyy"))

		For lBico = 1 To lQtdBomba
            If EncerranteAtual.LocalizarCodigo(gEmpresa, lBico) = True Then
                CriaLogAutomacaoEncerrante(lMarcaAutomacao, "Bico:" & lBico & " - Encerrante:" & EncerranteAtual.Encerrante)
            Else
                CriaLogAutomacaoEncerrante(lMarcaAutomacao, "Bico:" & lBico & " - *** NAO CADASTRADA ***")
            End If
		Next
		
	End Sub
	
    ''' <summary>
    ''' Writes one pump movement per nozzle of the given fuel and price type into `pNomeTabela`. The
    ''' opening value is the last totalizer before the date and period, the closing value is the
    ''' current one, and the quantity is their difference. Returns True if at least one row was
    ''' inserted, or if no nozzle sold anything.
    ''' </summary>
    Private Function GravaMovimentoBomba(ByVal pNomeTabela As String, ByVal pTipoCombustivel As String, ByVal pTipoPreco As String, ByVal pData As Date, ByVal pPeriodo As Integer, ByVal pSubCaixa As Integer) As Boolean

        Dim lResp As Boolean
        Dim lQtdVendas As Decimal = 0
        Dim i As Short

        lResp = False

        ' Changes the table name on the shared `MovimentoBomba` object; this remains in effect for
        ' later calls until another method sets it again.
        MovimentoBomba.NomeTabela = pNomeTabela

        For i = 1 To lQtdBomba
            If Bomba.LocalizarCodigo(gEmpresa, i) = True Then
                If Bomba.TipoCombustivel = pTipoCombustivel And Bomba.TipoPreco = pTipoPreco Then
                    If EncerranteAtual.LocalizarCodigo(gEmpresa, i) = True Then
                        MovimentoBomba.Empresa = gEmpresa
                        MovimentoBomba.Data = pData
                        MovimentoBomba.Periodo = pPeriodo
                        MovimentoBomba.SubCaixa = pSubCaixa
                        MovimentoBomba.CodigoBomba = Bomba.Codigo
                        ' Example: opening 1000.500 and current totalizer 1250.500 give a quantity
                        ' of 250.000 litres.
                        MovimentoBomba.Abertura = MovimentoBomba.EncerranteBicoAnatesDataPeriodo(gEmpresa, pData, i, 9, 999)
                        MovimentoBomba.Encerrante = EncerranteAtual.Encerrante
                        MovimentoBomba.QuantidadeSaida = MovimentoBomba.Encerrante - MovimentoBomba.Abertura
                        MovimentoBomba.PrecoCusto = Bomba.PrecoCusto
                        MovimentoBomba.PrecoVenda = Bomba.PrecoVenda
                        MovimentoBomba.TipoCombustivel = Bomba.TipoCombustivel
                        MovimentoBomba.NumeroTanque = Bomba.NumeroTanque
                        MovimentoBomba.NumeroIlha = lIlha
                        ' Only nozzles whose totalizer moved forward are written; an unchanged or
                        ' lower totalizer adds nothing and inserts no row.
                        If MovimentoBomba.Encerrante > MovimentoBomba.Abertura Then
                            lQtdVendas = lQtdVendas + (MovimentoBomba.Encerrante - MovimentoBomba.Abertura)
                            If MovimentoBomba.Incluir = True Then
                                lResp = True
                            Else
                                CriaLogSGP("GravaMovimentoBomba - Não foi possível gravar na tabela: " & pNomeTabela, "", "Bico:" & i & " - Data:" & pData & " - Per:" & pPeriodo & " - SubCX:" & pSubCaixa)
                                MessageBox.Show("Não foi possível incluir o movimento de bomba do bico=" & i, "Duplicidade de Registro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    Else
                        CriaLogSGP("GravaMovimentoBomba - EncerranteAtual Inexistente.", "", "Bico:" & i)
                    End If
                End If
            Else
                CriaLogSGP("GravaMovimentoBomba - Bomba Inexistente.", "", "Bico:" & i)
            End If
        Next

        ' No sales on any matching nozzle counts as success, so a price change with no prior sales
        ' is not blocked.
        If lQtdVendas = 0 Then
            lResp = True
        End If

        GravaMovimentoBomba = lResp

    End Function
	
	''' <summary>
	''' Hides the idle buttons and then shows only OK and Cancel for data entry.
	''' </summary>
	Private Sub Inclui()
		
		DesativaBotoes()
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		
	End Sub
	
	''' <summary>
	''' Runs one price change end to end. It fixes the date, period and next sub-till, then
	''' validates the fields. It asks the automation for a totalizer reading, records sales in the
	''' cupom movement table, the main movement table and the till. Only if all of that succeeds
	''' does it change the price. Each step needs the one before it to succeed; a failure shows a
	''' message and skips the rest.
	''' </summary>
	Private Sub IniciaProcessamentoAutomacao()
		
		Dim lResp As Boolean
		Dim liCont As Integer
        Dim lAlterado As Boolean

		lResp = False
		lAlterado = False
		
		lblMensagem.Text = "Aguarde... Iniciando Processamento na Automação."
		System.Windows.Forms.Application.DoEvents()

        ' The date and period come from the globals loaded at form load, not from the current
        ' clock.
        lPeriodo = CInt(gCfgPeriodoI)
		lData = gCfgDataI

        CriaLogSGP("IniciaProcessamentoAutomacao - lPeriodo=" & lPeriodo & " - lData=" & lData)

        ' A new sub-till per run keeps this run's movements apart from earlier ones for the same
        ' date and period, and `LoopIncluiCaixaPistaMovBomba` reads rows back by this key.
        lSubCaixa = MovimentoBomba.ProximoSubCaixa(gEmpresa, lData, lPeriodo)

        CriaLogSGP("IniciaProcessamentoAutomacao - lSubCaixa=" & lSubCaixa)

		' Clears the nozzle list so entries from an earlier run cannot leak into this one.
		For liCont = 0 To 19
			lCodigoBico(liCont) = 0
		Next 
		
		Try
			' When validation fails `lResp` stays False, so none of the later steps run.
			If ValidaCampos Then
				DesativaBotoes()
				
                GravaAuditoria(1, Me.Name, 10, "De: Comb:" & cboCombustivel.Text & " Vlr: " & txtPrecoAtual.Text)
                GravaAuditoria(2, Me.Name, 10, "Para: Tipo Preço:" & lTipoPreco & " Vlr: " & txtPrecoNovo.Text)

                GravaAuditoria(1, Me.Name, 26, "Chamando Automação - ALTERA PRECO")
                GravaAuditoria(1, Me.Name, 26, "Sub-Caixa do Encerrante Func.:" & gNomeUsuario)
                GravaAuditoria(1, Me.Name, 26, "Data: " & Format(lData, "dd/MM/yyyy") & " Periodo: " & lPeriodo)
                GravaAuditoria(1, Me.Name, 26, "Sub-Caixa: " & lSubCaixa)

                ' All three brands send the same reading command with "date|@|period|@|"; they
                ' differ only in the error text. Any other brand leaves `lResp` False.
                If lMarcaAutomacao = "COMPANY" Then

                    If ComunicaAutomacaoBradeza("AUTOMACAO LEITURA ENCERRANTE", lData & "|@|" & lPeriodo & "|@|") = True Then
                        GravaLogEncerrantes()
                        lResp = True
                    Else
                        MessageBox.Show("Não foi possível comunicar com o progama AutoBradezaCompany.", "Erro de Automação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                ElseIf lMarcaAutomacao = "HOROUSTECH" Then

                    If ComunicaAutomacaoBradeza("AUTOMACAO LEITURA ENCERRANTE", lData & "|@|" & lPeriodo & "|@|") = True Then
                        GravaLogEncerrantes()
                        lResp = True
                    Else
                        MessageBox.Show("Não foi possível comunicar com o progama AutoBradezaHorousTech.", "Erro de Automação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                ElseIf lMarcaAutomacao = "EZTECH" Then

                    If ComunicaAutomacaoBradeza("AUTOMACAO LEITURA ENCERRANTE", lData & "|@|" & lPeriodo & "|@|") = True Then
                        GravaLogEncerrantes()
                        lResp = True
                    Else
                        MessageBox.Show("Não foi possível comunicar com o progama AutoBradezaEZ.", "Erro de Automação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                End If

            End If

            If lResp = True Then
                ' The cupom table is written first because `LoopIncluiCaixaPistaMovBomba` reads
                ' movements back from it to compute till values.
                If GravaMovimentoBomba("Movimento_Bomba_Cupom", Me.cboCombustivel.SelectedValue, lTipoPreco, lData, lPeriodo, lSubCaixa) Then
                    If GravaMovimentoBomba("Movimento_Bomba", Me.cboCombustivel.SelectedValue, lTipoPreco, lData, lPeriodo, lSubCaixa) Then
                        If LoopIncluiCaixaPistaMovBomba(Me.cboCombustivel.SelectedValue, lTipoPreco) Then
                            lAlterado = True
                            GravaAuditoria(1, Me.Name, 26, "MovimentoCaixaPista Incluído com sucesso")
                        Else
                            GravaAuditoria(1, Me.Name, 26, "Erro ao incluir MovimentoCaixaPista")
                        End If
                    Else
                        MessageBox.Show("Não foi possível gravar Movimento_Bomba.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Não foi possível gravar Movimento_Bomba_Cupom.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            If lAlterado = True Then
                ' For the first two brands the automation is changed first, and its nozzle query
                ' also fills `lCodigoBico`/`lCodigoProduto` for the local stock and pump updates
                ' that follow. Local records are therefore only touched after at least one nozzle
                ' accepted the price.
                If lMarcaAutomacao = "COMPANY" Or lMarcaAutomacao = "HOROUSTECH" Then
                    If LoopCombustivelAlteraPrecoAutomacao(lTipoPreco) Then
                        If AlteraPrecoProdutoCombustivel() Then
                            If AlteraPrecoBombaCombustivel() Then
                                MessageBox.Show("Alteração de Preço de Combustível Concluído em sua plenitude.", "Preço de Combustível Alterado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GravaAuditoria(1, Me.Name, 26, "Alteração de Preço de Combustível Concluído")
                            End If
                        End If
                    Else
                        MessageBox.Show("Não foi possível alterar preços de Bombas pela Automação.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lMarcaAutomacao = "EZTECH" Then

                    ' For the third brand local records are changed first, so the nozzle list and
                    ' product code must be loaded here before the stock and pump updates read
                    ' them.
                    BuscaCodigoProdutoECodigoBico(lTipoPreco)

                    If AlteraPrecoProdutoCombustivel() Then
                        If AlteraPrecoBombaCombustivel() Then
                            If LoopCombustivelAlteraPrecoAutomacao(lTipoPreco) Then
                                MessageBox.Show("Alteração de Preço de Combustível Concluído em sua plenitude.", "Preço de Combustível Alterado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GravaAuditoria(1, Me.Name, 26, "Alteração de Preço de Combustível Concluído")
                            Else
                                MessageBox.Show("Não foi possível alterar preços de Bombas pela Automação.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("IniciaProcessamentoAutomacao - Erro desconhecido." & vbCrLf & "Erro:" & ex.Message, "Erro Desconhecido!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
		
	End Sub
	
    ''' <summary>
    ''' Sends one price-change request per nozzle of the selected fuel and price type, in code
    ''' order. It also refills `lCodigoBico` and `lCodigoProduto` for the local updates. Each
    ''' request can block for about 50 seconds. Returns True if any nozzle accepted the price;
    ''' failures are shown per nozzle and the loop continues.
    ''' </summary>
    Private Function LoopCombustivelAlteraPrecoAutomacao(ByVal pTipoPreco As String) As Boolean

        Dim lCodigoCombustivel As String
        Dim lPrecoNovo As String
        Dim lRegra As String
        Dim i As Short
        Dim liView As New DataView
        Dim liResp As Boolean

        lCodigoCombustivel = CStr(Me.cboCombustivel.SelectedValue)


        ' Clearing first matters because `AlteraPrecoBombaCombustivel` stops at the first zero
        ' entry.
        For i = 0 To 19
            lCodigoBico(i) = 0
        Next

        liResp = False

        gSQL = ""
        gSQL = gSQL & "SELECT Codigo, [Codigo do Produto]"
        gSQL = gSQL & "  FROM Bomba"
        gSQL = gSQL & " WHERE Empresa = " & gEmpresa
        gSQL = gSQL & "   AND [Tipo de Combustivel] = " & preparaTexto(lCodigoCombustivel)
        gSQL = gSQL & "   AND [Tipo de Preco] = " & preparaTexto(pTipoPreco)
        gSQL = gSQL & " ORDER BY Codigo"

        liView = Combustivel.MontaDS(gSQL).Tables(0).DefaultView

        lCodigoProduto = 0
        For i = 0 To liView.Count - 1
            lCodigoBico(i) = liView.Item(i)("Codigo")
            ' Rounds to three decimals and removes the decimal comma, so the automation receives
            ' the price in thousandths. With a comma-decimal culture, "5,4990" becomes "5,499" and
            ' then "5499".
            lPrecoNovo = VB6.Format(txtPrecoNovo.Text, "0.000").Replace(",", "")
            lRegra = liView.Item(i)("Codigo") & "|@|" & lPrecoNovo & "|@|"
            lCodigoProduto = liView.Item(i)("Codigo do Produto")
            If ComunicaAutomacaoBradeza("AUTOMACAO ALTERA PRECO", lRegra) = True Then
                liResp = True
                GravaAuditoria(1, Me.Name, 26, "Bico " & liView.Item(i)("Codigo") & " alterado na Automação.")
            Else
                If lMarcaAutomacao = "COMPANY" Then
                    MessageBox.Show("Não foi possível comunicar com o progama AutoBradezaCompany." & vbCrLf & "O Bico " & liView.Item(i)("Codigo") & " NÃO será alterado.", "Erro de Automação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf lMarcaAutomacao = "HOROUSTECH" Then
                    MessageBox.Show("Não foi possível comunicar com o progama AutoBradezaHorousTech." & vbCrLf & "O Bico " & liView.Item(i)("Codigo") & " NÃO será alterado.", "Erro de Automação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf lMarcaAutomacao = "EZTECH" Then
                    MessageBox.Show("Não foi possível comunicar com o progama AutoBradezaEZ." & vbCrLf & "O Bico " & liView.Item(i)("Codigo") & " NÃO será alterado.", "Erro de Automação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Next

        LoopCombustivelAlteraPrecoAutomacao = liResp

    End Function
	
	''' <summary>
	''' Reads back the cupom movements just written for this date, period, island and sub-till. It
	''' keeps nozzles of the form's `lTipoPreco` and the given fuel, sums price × quantity per fuel
	''' into up to six slots, and inserts one till entry per non-zero slot. The result is the
	''' outcome of the last insert, or True when the total is zero.
	''' </summary>
	Private Function LoopIncluiCaixaPistaMovBomba(ByVal pTipoCombustivel As String, ByVal pTipoPreco As String) As Boolean
		
		Dim lMovAlterado As Boolean 
		Dim lContador As Integer
		Dim lContador2 As Integer
		Dim lComplemento As String
		Dim lTipoCombustivel As String
		Dim lNomeCombustivel(5) As String
		Dim lValor(5) As Decimal
		Dim lCodigoCombustivel(5) As String
		Dim lValorCaixaPista As Decimal 
		
		lMovAlterado = False
		
		lValorCaixaPista = 0
		lTipoCombustivel = "COMBUSTIVEIS"
		
		For lContador = 0 To 5
			lValor(lContador) = 0
			lNomeCombustivel(lContador) = ""
			lCodigoCombustivel(lContador) = ""
        Next

        ' Movements must be read from the cupom table, where `IniciaProcessamentoAutomacao` wrote
        ' them first.
        MovimentoBomba.NomeTabela = "Movimento_Bomba_Cupom"

        For lContador = 1 To lQtdBomba

            If Bomba.LocalizarCodigo(gEmpresa, lContador) Then
                If Bomba.TipoPreco = lTipoPreco Then

                    If MovimentoBomba.LocalizarCodigo(gEmpresa, lData, lPeriodo, lIlha, lSubCaixa, lContador) Then
                        If MovimentoBomba.TipoCombustivel = pTipoCombustivel Then

                            If Combustivel.LocalizarCodigo(gEmpresa, MovimentoBomba.TipoCombustivel) Then

                                '------------------------ Inicio LOOP total de cobustivel simultaneo ------------------------------
                                For lContador2 = 0 To 5
                                    ' A slot is chosen as the first one that is empty or already
                                    ' holds this fuel, so each fuel keeps one running total. With
                                    ' the single-fuel filter above, every amount lands in slot 0.
                                    If lCodigoCombustivel(lContador2) = "" Or lCodigoCombustivel(lContador2) = MovimentoBomba.TipoCombustivel Then
                                        lCodigoCombustivel(lContador2) = MovimentoBomba.TipoCombustivel
                                        lNomeCombustivel(lContador2) = Combustivel.Nome
                                        ' Each nozzle's amount is rounded to 2 decimals through
                                        ' formatting before it is summed. Example: 5.4990 ×
                                        ' 250.000 = 1374.75.
                                        lValor(lContador2) = lValor(lContador2) + CDbl(Format(MovimentoBomba.PrecoVenda * MovimentoBomba.QuantidadeSaida, "0000000000.00"))
                                        Exit For
                                    End If
                                Next
                                '------------------------ Final LOOP total de  cobustivel simultaneo ------------------------------

                            End If

                        End If

                    End If

                End If

            End If

        Next lContador

        For lContador = 0 To 5

            lValorCaixaPista = lValorCaixaPista + lValor(lContador)

            If lValor(lContador) <> 0 Then

                ' Historic and debit/credit accounts come from the cash integration named "VENDA
                ' DE COMBUSTIVEIS"; if it is missing, the amount is not posted and the user is
                ' told.
                If IntegracaoCaixa.LocalizarNome(gEmpresa, "VENDA DE " & lTipoCombustivel) Then
                    ' Example complement: the first 27 characters of the fuel name followed by "
                    ' Per:1 Ilha:1 SubCx:002".
                    lComplemento = Mid(lNomeCombustivel(lContador), 1, 27) & " Per:" & CStr(lPeriodo) & " Ilha:" & CStr(lIlha) & " SubCx:" & Format(lSubCaixa, "000")

                    MovimentoCaixaPista.Empresa = gEmpresa
                    MovimentoCaixaPista.Data = lData
                    MovimentoCaixaPista.NumeroMovimento = 1
                    MovimentoCaixaPista.Valor = lValor(lContador)
                    MovimentoCaixaPista.CodigoHistorico = IntegracaoCaixa.HistoricoPadrao
                    ' Marks the entry as coming from pumps and carries the 3-digit sub-till that
                    ' links it to the movements.
                    MovimentoCaixaPista.DadosInterno = "BOMBA|@|" & Format(lSubCaixa, "000") & "|@|"
                    MovimentoCaixaPista.CodigoLancamentoPadrao = 7 ' BAIXA DE MERCADORIA - COMBUSTIVEL
                    MovimentoCaixaPista.NumeroDocumento = ""
                    MovimentoCaixaPista.Complemento = lComplemento
                    MovimentoCaixaPista.NumeroContaDebito = IntegracaoCaixa.ContaDebito
                    MovimentoCaixaPista.NumeroContaCredito = IntegracaoCaixa.ContaCredito
                    MovimentoCaixaPista.CodigoUsuario = gUsuario
                    MovimentoCaixaPista.TipoMovimento = lTipoMovimento
                    MovimentoCaixaPista.Periodo = lPeriodo
                    MovimentoCaixaPista.NumeroIlha = lIlha
                    MovimentoCaixaPista.DataDigitacao = Format(Now, "dd/MM/yyyy")
                    MovimentoCaixaPista.HoraDigitacao = Format(Now, "HH:mm:ss")
                    ' The alteration date and time get the "00:00:00" value, the same
                    ' not-yet-happened time used for the request rows.
                    MovimentoCaixaPista.DataAlteracao = "00:00:00"
                    MovimentoCaixaPista.HoraAlteracao = "00:00:00"

                    ' Each insert overwrites the flag, so the last slot's insert decides the
                    ' result.
                    If MovimentoCaixaPista.Incluir Then
                        lMovAlterado = True
                    Else
                        lMovAlterado = False
                    End If

                Else
                    CriaLogSGP("LoopIncluiCaixaPistaMovBomba - Não existe a integração=VENDA DE " & lTipoCombustivel & ".")
                    MessageBox.Show("Não existe a integração=VENDA DE " & lTipoCombustivel & ".", "Registro Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If
        Next

        ' With no sales there is nothing to post, which counts as success so the price change can
        ' go on.
        If lValorCaixaPista = 0 Then
            lMovAlterado = True
        End If

        LoopIncluiCaixaPistaMovBomba = lMovAlterado

    End Function
	
	''' <summary>
	''' Clears both prices and the fuel selection; `lTipoPreco` keeps its last value until the combo
	''' loses focus again.
	''' </summary>
	Private Sub LimpaTela()
		
		txtPrecoAtual.Text = ""
		txtPrecoNovo.Text = ""
        cboCombustivel.SelectedIndex = -1
        cboCombustivel.Text = ""
	
	End Sub
	
    ''' <summary>
    ''' Checks run in order: fuel chosen, current price &gt; 0, new price &gt; 0, then the new price
    ''' against the last entry cost. The first failing check shows a message, focuses its field and
    ''' returns False.
    ''' </summary>
    Function ValidaCampos() As Boolean
		
		Dim Resp As Boolean
		
		Resp = False
		
		If cboCombustivel.SelectedIndex = -1 Then
			MsgBox("Escolha um tipo de combustível.", MsgBoxStyle.Information, "Atenção!")
			cboCombustivel.Focus()
			
		ElseIf fValidaValor4(txtPrecoAtual.Text) <= 0 Then 
			
			MessageBox.Show("Informe o preço atual.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtPrecoAtual.Focus()
			
		ElseIf fValidaValor4(txtPrecoNovo.Text) <= 0 Then 
			
			MessageBox.Show("Informe o preço Novo.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtPrecoNovo.Focus()
			
		ElseIf Not ValidaPrecoNovo Then 
			
			txtPrecoNovo.Focus()
			
		Else
			
			Resp = True
			
		End If
		
		ValidaCampos = Resp
		
	End Function
	
    ''' <summary>
    ''' Accepts the new price only if it is above the per-litre value of the latest fuel entry for
    ''' the selected fuel. Example: with a last entry at 4,8000, a new price of 4,8000 is rejected
    ''' and 4,8100 is accepted. With no entry found the price is accepted; with no fuel selected it
    ''' is rejected.
    ''' </summary>
    Function ValidaPrecoNovo() As Boolean
		
		Dim Resp As Boolean
		
		Resp = False
        If cboCombustivel.SelectedIndex <> -1 Then
            ' Reads from the entry table chosen at load, which depends on the logged user.
            If EntradaCombustivel.LocalizarUltimoCombustivel(gEmpresa, Now, CStr(Me.cboCombustivel.SelectedValue)) Then
                If fValidaValor4(txtPrecoNovo.Text) <= EntradaCombustivel.ValorLitro Then
                    MsgBox("O Novo Preço de combustível ficou menor que o da última entrada.", MsgBoxStyle.Information, "Atenção!")
                Else
                    Resp = True
                End If
            Else
                Resp = True
            End If
        End If
		
		ValidaPrecoNovo = Resp
		
	End Function
	
    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

        ' Audits the cancel and clears the screen without touching any stored data.
        GravaAuditoria(1, Me.Name, 13)

        LimpaTela()

		cboCombustivel.Focus()
		
	End Sub
	
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' Resets the fields, shows only OK/Cancel and enables the data frame for a new entry.
        LimpaTela()
		
		Inclui()
		frm_dados.Enabled = True
		cboCombustivel.Focus()
		
	End Sub
	
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click

        ' Buttons and the data frame are disabled for the whole run: the run can block for minutes
        ' while calling `DoEvents`, and disabled controls cannot start a second run or change the
        ' inputs meanwhile.
        DesativaBotoes()

        frm_dados.Enabled = False

        IniciaProcessamentoAutomacao()

        AtivaBotoes()

        frm_dados.Enabled = True

    End Sub
	
	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		
		Me.Close()
		
	End Sub
	
    Private Sub cboCombustivel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCombustivel.KeyPress


        ' Enter (13) moves focus to the new price and is then swallowed so the combo does not
        ' react to it.
        Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			
			txtPrecoNovo.Focus()
			
		End If
		
		If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Both combo rows of a fuel share one code, so the price type is taken from the " - A PRAZO"
    ''' suffix of the display text; any other text means "V". The current price then comes from the
    ''' first pump found with that fuel and price type. Leaving the combo must happen before OK, or
    ''' `lTipoPreco` stays unset or stale.
    ''' </summary>
    Private Sub cboCombustivel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCombustivel.Leave

        If cboCombustivel.SelectedIndex <> -1 Then

            If cboCombustivel.Text Like "*A PRAZO*" Then
                lTipoPreco = "P"
            Else
                lTipoPreco = "V"
            End If

            If Bomba.LocalizarTipoCombustivelPreco(gEmpresa, CStr(Me.cboCombustivel.SelectedValue), lTipoPreco) Then
                ' Shows the price with a thousands separator and 4 decimals, the same format the
                ' price boxes use after editing.
                txtPrecoAtual.Text = VB6.Format(Bomba.PrecoVenda, "####,##0.0000")
            End If

        End If

    End Sub

    Private Sub txtPrecoAtual_KeyPress(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrecoAtual.KeyPress

        Dim KeyAscii As Short = Asc(EventArgs.KeyChar)

        ' A typed '.' (46) is turned into ',' (44) so the decimal separator matches the comma
        ' format used in the price boxes.
        If KeyAscii = 46 Then
            KeyAscii = 44
            EventArgs.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txtPrecoNovo.Focus()
        End If

        If KeyAscii = 0 Then
            EventArgs.Handled = True
        End If

    End Sub

	Private Sub txtPrecoAtual_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrecoAtual.Leave
		
		' Reformats the typed text to 4 decimals with grouping, e.g. "5,499" becomes "5,4990",
		' before `fValidaValor4` parses it.
		txtPrecoAtual.Text = VB6.Format(txtPrecoAtual.Text, "####,##0.0000")
		
	End Sub
	
    Private Sub txtPrecoNovo_KeyPress(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrecoNovo.KeyPress

        Dim KeyAscii As Short = Asc(EventArgs.KeyChar)

        ' Same '.' to ',' swap as the current price box.
        If KeyAscii = 46 Then
            KeyAscii = 44
            EventArgs.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If

        If KeyAscii = 0 Then
            EventArgs.Handled = True
        End If

    End Sub

    Private Sub txtPrecoNovo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrecoNovo.Leave

        ' Normalises the new price to 4 decimals; `LoopCombustivelAlteraPrecoAutomacao` later
        ' rounds this text to 3 decimals for the automation.
        txtPrecoNovo.Text = VB6.Format(txtPrecoNovo.Text, "####,##0.0000")

    End Sub

    Private Sub MovAlteraPrecoAutomacao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Passes every key to `TeclaFuncao` together with the OK and exit buttons it may trigger.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
