' Windows form that maintains fuel-card records for the current company (gEmpresa), each linking a
' card number to an employee, a period from 1 to 5 and a register position, and keeps that
' position in step with an external pump-automation program. The form has three modes held in
' lOpcao: browse, insert and edit. OK copies the controls into the shared CartaoAbastecimento
' object and saves it, keyed by lNumeroCartao, and AtualizaTela then reloads the controls and grid
' from that same object. Ctrl key presses on the New, Previous and Next buttons send commands to
' the automation program as INI-style request files in a shared folder, and the form waits a fixed
' number of seconds for an answer file whose result updates the record.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class CadastroCartaoAbastecimento
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Toggled on each Load: 0 means the first-time setup below still has to run (disable buttons,
	''' show the last record); after it runs it holds 1, and a later Load sets it back to 0 without
	''' repositioning.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' Form mode: 0 browsing, 1 inserting (set by Inclui), 2 editing (set by cmd_alterar_Click).
	''' AtualizaTabela, cmd_ok_Click, the card box's Enter and Leave handlers and the grid handler
	''' all branch on it.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Card number of the record last loaded or saved. It is the key passed to Alterar and
	''' LocalizarNumeroCartao, so an edit that changes the number still finds the stored row by its
	''' old number.
	''' </summary>
	Dim lNumeroCartao As String
    ''' <summary>
    ''' Settings file of the automation program for the brand picked in Load; it supplies the
    ''' computer and folder where request files are dropped.
    ''' </summary>
    Dim lArquivoAutomacaoIni As String
    ''' <summary>
    ''' Brand read from the station INI; whether automation commands are sent and the card-number
    ''' length rule in ValidaCampos both depend on it.
    ''' </summary>
    Dim lMarcaAutomacao As String
    Dim lSQl As String

    ''' <summary>
    ''' Funcionario only feeds the employee combo. CartaoAbastecimento holds the current record:
    ''' navigation loads it, AtualizaTela shows it and AtualizaTabela fills it before saving.
    ''' </summary>
    Dim Funcionario As New CadastroDLL.cFuncionario
    Dim CartaoAbastecimento As New CadastroDLL.cCartaoAbastecimento

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The form's KeyDown is wired here rather than with Handles; each key goes to TeclaFuncao
        ' along with the OK and exit buttons.
        AddHandler MyBase.KeyDown, AddressOf CadastroCartaoAbastecimento_KeyDown
    End Sub

    Private Sub CadastroCartaoAbastecimento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.Arrow

        CentraForm(Me)

        'Verifica qual a marca da automação que está sendo utilizada no posto:
        lMarcaAutomacao = ReadINI("CUPOM FISCAL", "Marca da Automacao", gNomeArquivoINI)

        'COMPANY
        If (lMarcaAutomacao = "COMPANY") Then
            ' The INI chosen here gives the computer and folder of the automation program read by
            ' ComunicaAutomacaoBradeza.
            lArquivoAutomacaoIni = "C:\Bradeza\AutoBradezaCompany\AutoBradezaCompany.INI"
        ElseIf (lMarcaAutomacao = "EZTECH") Then
            lArquivoAutomacaoIni = "C:\Bradeza\AutoBradezaEZ\AutoBradezaEZ.INI"
        ElseIf (lMarcaAutomacao = "IONICS") Then
            lArquivoAutomacaoIni = "C:\Bradeza\AutoBradezaIonics\AutoBradezaIonics.INI"
        End If

        ' Only employees of the current company whose Situacao is "A" are offered, sorted by name;
        ' the ValueMember Codigo is what AtualizaTabela stores as the card's employee code.
        cboFuncionario.DataSource = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & gEmpresa & " AND Situacao = " & preparaTexto("A") & " ORDER BY Nome").Tables("Funcionario").DefaultView
        cboFuncionario.DisplayMember = "Nome"
        cboFuncionario.ValueMember = "Codigo"

        ' The period list must exist before AtualizaTela runs, since it selects a period by index.
        Call PreencheCboPeriodo()
        Call AtualizaDataGrid()

        If lFlagCadastro = 0 Then

            lFlagCadastro = 1
            Call DesativaBotoes()

            ' Starts on the company's last card if one exists; with no cards only New and Exit are
            ' enabled, so the only possible action is creating the first record.
            If (CartaoAbastecimento.LocalizarUltimo(gEmpresa)) Then
                Call AtualizaTela()
                Call AtivaBotoes()
            Else
                Me.cmd_novo.Enabled = True
                Me.cmd_sair.Enabled = True
            End If

            Me.cmd_novo.Focus()
        Else
            lFlagCadastro = 0
        End If

    End Sub

    Private Sub CadastroCartaoAbastecimento_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()

    End Sub
	
	''' <summary>
	''' Browse layout: record buttons and grid usable, OK and Cancel hidden, navigation frame shown.
	''' The data frame keeps whatever state AtualizaTela left it in (disabled).
	''' </summary>
	Private Sub AtivaBotoes()

        cmd_novo.Enabled = True
        cmd_alterar.Enabled = True
        cmd_excluir.Enabled = True
        cmd_sair.Enabled = True
        dgDados.Enabled = True

        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
        txtNumeroCartao.Enabled = True

    End Sub
	
	''' <summary>
	''' Rebuilds the grid style and data on every call, so the grid reflects the company's cards
	''' after each save, delete or reload.
	''' </summary>
	Private Sub AtualizaDataGrid()

        Dim mGridTabStyle As New DataGridTableStyle

        ' Must equal the DataTable name returned by MontaDS, since a DataGrid applies a table
        ' style only to the list whose name matches; each column MappingName likewise must match a
        ' column name produced by the query below.
        mGridTabStyle.MappingName = "CartaoAbastecimento"

        Dim mTextCol As New DataGridTextBoxColumn
        mTextCol.MappingName = "Codigo do Funcionario"
        mTextCol.HeaderText = "Código"
        mTextCol.Width = 50
        mGridTabStyle.GridColumnStyles.Add(mTextCol)

        mTextCol = New DataGridTextBoxColumn
        mTextCol.MappingName = "Nome"
        mTextCol.HeaderText = "Nome"
        mTextCol.Width = 200
        mGridTabStyle.GridColumnStyles.Add(mTextCol)

        mTextCol = New DataGridTextBoxColumn
        mTextCol.MappingName = "Numero do Cartao"
        mTextCol.HeaderText = "Número do Cartão"
        mTextCol.Width = 130
        mGridTabStyle.GridColumnStyles.Add(mTextCol)

        mTextCol = New DataGridTextBoxColumn
        mTextCol.MappingName = "Periodo"
        mTextCol.HeaderText = "Período"
        mTextCol.Width = 60
        mGridTabStyle.GridColumnStyles.Add(mTextCol)

        mTextCol = New DataGridTextBoxColumn
        mTextCol.MappingName = "Posicao do Registro"
        mTextCol.HeaderText = "Posição Registro"
        mTextCol.Width = 120
        mGridTabStyle.GridColumnStyles.Add(mTextCol)

        ' Inner join on company and employee code: a card whose employee row is missing is not
        ' listed. Rows are sorted by employee name, not by card number.
        Dim lSQl As String = "SELECT CartaoAbastecimento.[Codigo do Funcionario], Funcionario.Nome, CartaoAbastecimento.[Numero do Cartao], CartaoAbastecimento.Periodo, CartaoAbastecimento.[Posicao do Registro]"
        lSQl &= "  FROM CartaoAbastecimento, Funcionario"
        lSQl &= " WHERE Funcionario.Empresa = CartaoAbastecimento.Empresa"                  'baseado na classe CarregaGridFilial - montado carga do grid direto, pois não usa chave primária
        lSQl &= "   AND Funcionario.Codigo = CartaoAbastecimento.[Codigo do Funcionario]"
        lSQl &= "   AND CartaoAbastecimento.Empresa = " & gEmpresa
        lSQl &= " ORDER BY Funcionario.Nome"

        ' Clearing first matters because this runs repeatedly, and adding a second style with the
        ' same mapping name would fail.
        dgDados.TableStyles.Clear()
        dgDados.TableStyles.Add(mGridTabStyle)
        dgDados.DataSource = CartaoAbastecimento.MontaDS(lSQl).Tables("CartaoAbastecimento").DefaultView

    End Sub

	''' <summary>
	''' Copies the controls into CartaoAbastecimento before Incluir or Alterar. Empresa is set only
	''' when inserting; on edit the object keeps the company it was loaded with. Val turns a missing
	''' employee value or blank period text into 0.
	''' </summary>
	Private Sub AtualizaTabela()
		
        If lOpcao = 1 Then CartaoAbastecimento.Empresa = gEmpresa
        CartaoAbastecimento.NumeroCartao = txtNumeroCartao.Text
        CartaoAbastecimento.CodigoFuncionario = Val(cboFuncionario.SelectedValue)
        CartaoAbastecimento.Periodo = Val(cboPeriodo.Text)
        CartaoAbastecimento.PosicaoRegistro = txtPosicaoRegistro.Text
		
	End Sub
	
	''' <summary>
	''' Loads the controls from CartaoAbastecimento and remembers its number in lNumeroCartao, then
	''' locks the data frame and reloads the grid. After any call the form shows that record
	''' read-only.
	''' </summary>
	Private Sub AtualizaTela()

		lNumeroCartao = CartaoAbastecimento.NumeroCartao
        txtNumeroCartao.Text = CartaoAbastecimento.NumeroCartao

        ' Clearing first means an employee code absent from the combo leaves it empty instead of
        ' still showing the previous employee.
        cboFuncionario.SelectedIndex = -1
        cboFuncionario.SelectedValue = CartaoAbastecimento.CodigoFuncionario

        cboPeriodo.SelectedIndex = -1
        ' Periods 1 to 5 sit at indexes 0 to 4, e.g. Periodo 3 selects index 2; a Periodo of 0
        ' gives -1, which leaves nothing selected.
        cboPeriodo.SelectedIndex = CartaoAbastecimento.Periodo - 1

        txtPosicaoRegistro.Text = CartaoAbastecimento.PosicaoRegistro

        frm_dados.Enabled = False

        Call AtualizaDataGrid()

	End Sub

    ''' <summary>
    ''' Maps a short command name to the automation command text and its parameters, joined with |@|
    ''' separators (e.g. number|@|position|@|). Commands go out only when the brand is "COMPANY";
    ''' for other brands or unknown names the call does nothing. A False result only yields a
    ''' generic message, since the outcome is handled inside the exchange function.
    ''' </summary>
    Sub AutomacaoEnviaComandoNumeroCartao(ByVal pComando As String)

        If lMarcaAutomacao = "COMPANY" Then
            If pComando = "BuscaNumeroCartao" Then
                ' No parameter is sent; on success the card number read by the device is written
                ' into the card box.
                If ComunicaAutomacaoBradeza("AUTOMACAO NUMERO CARTAO", "") Then

                Else
                    MsgBox("Não foi possível comunicar com o progama AutoBradeza.", 16, "Erro de Automação!")
                End If
            ElseIf pComando = "IncluiCartao" Then
                If ComunicaAutomacaoBradeza("AUTOMACAO INCLUI CARTAO", txtNumeroCartao.Text & "|@|" & txtPosicaoRegistro.Text & "|@|") Then

                Else
                    MsgBox("Não foi possível comunicar com o progama AutoBradeza.", 16, "Erro de Automação!")
                End If
            ElseIf pComando = "ExcluiCartao" Then
                If ComunicaAutomacaoBradeza("AUTOMACAO EXCLUI CARTAO", txtNumeroCartao.Text & "|@|" & txtPosicaoRegistro.Text & "|@|") Then

                Else
                    MsgBox("Não foi possível comunicar com o progama AutoBradeza.", 16, "Erro de Automação!")
                End If
            ElseIf pComando = "ExcluiTodosCartao" Then
                If ComunicaAutomacaoBradeza("AUTOMACAO EXCLUI TODOS CARTAO", "TODOS|@|") Then

                Else
                    MsgBox("Não foi possível comunicar com o progama AutoBradeza.", 16, "Erro de Automação!")
                End If
            ElseIf pComando = "PesquisaCartao" Then
                If ComunicaAutomacaoBradeza("AUTOMACAO PESQUISA CARTAO", txtNumeroCartao.Text & "|@|") Then

                Else
                    MsgBox("Não foi possível comunicar com o progama AutoBradeza.", 16, "Erro de Automação!")
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Exchanges one request with the automation program through files: writes a request, waits for
    ''' the matching answer file, then applies the answer to the current record. Returns True only
    ''' when an answer arrived with Retorno "OK"; a timeout, any other Retorno or an exception gives
    ''' False. Exceptions are logged and shown here, so the caller's own failure message follows as
    ''' a second one.
    ''' </summary>
    Private Function ComunicaAutomacaoBradeza(ByVal pComando As String, ByVal pParametro As String) As Boolean

        Dim lReturn As Boolean = False

        Try

            Dim PedidoTMP As String
            Dim PedidoAUT As String
            Dim ArquivoRetornoTMP As String
            Dim Comando As String
            Dim Retorno As String
            Dim Parametro As String
            Dim NomeComputador As String
            Dim Hora As DateTime
            Dim NomePastaAutomacao As String
            Dim QtdeSegundosAguardaRetorno As Integer

            'Obtem informação sobre o computador e pasta onde está o programa de automação:
            NomeComputador = ReadINI("LOCALIZACAO", "Computador com automacao", lArquivoAutomacaoIni)
            NomePastaAutomacao = ReadINI("LOCALIZACAO", "Pasta da automacao", lArquivoAutomacaoIni)
            ' Blank INI entries fall back to the folder "Automacao" and to this machine's host
            ' name, so a single-machine setup needs neither entry.
            If NomePastaAutomacao = "" Then NomePastaAutomacao = "Automacao"

            If NomeComputador = "" Then NomeComputador = System.Net.Dns.GetHostName

            'Cria arquivo de PEDIDO:
            PedidoTMP = "\\" & NomeComputador & "\" & NomePastaAutomacao & "\Pedido_" & Format(Now.Date, "ddMMyyyy") & "_" & Format(Now, "HHmmss") & ".TMP"
            ' The request is named Pedido_ddMMyyyy_HHmmss.TMP; cutting its last three characters
            ' keeps the dot, and appending AUT gives the same name ending in .AUT.
            PedidoAUT = Mid(PedidoTMP, 1, Len(PedidoTMP) - 3) & "AUT"
            ' The file is written under .TMP and renamed to .AUT only after it is closed, so it
            ' appears under its .AUT name only when complete.
            gArquivoTXT = gArqTxt.CreateTextFile(PedidoTMP, True)
            ' The request is an INI section with Comando, Origem (this host) and Parametro keys;
            ' the answer is read back with ReadINI from the section RETORNO AUTOMACAO.
            gArquivoTXT.WriteLine("[PEDIDO AUTOMACAO]")
            gArquivoTXT.WriteLine("Comando=" & pComando)
            gArquivoTXT.WriteLine("Origem=" & System.Net.Dns.GetHostName)
            gArquivoTXT.WriteLine("Parametro=" & pParametro)
            gArquivoTXT.Close()
            If (gArqTxt.FileExists(PedidoTMP)) Then
                gArqTxt.MoveFile(PedidoTMP, PedidoAUT)
            End If
            ' Retorno_ plus the last 19 characters of the request path, which are exactly
            ' ddMMyyyy_HHmmss.AUT (8 + 1 + 6 + 4), so the answer is matched to its request by
            ' timestamp. It is looked for in the named folder on the local C: drive, not on the
            ' share.
            ArquivoRetornoTMP = "C:\" & NomePastaAutomacao & "\Retorno_" & Mid(PedidoAUT, Len(PedidoAUT) - 19 + 1, 19)


            'Define o tempo de espera para o arquivo de retorno:
            QtdeSegundosAguardaRetorno = 20
            ' Define que a espera para retorno da pesquisa do cartão no identfid é de 40 segundos, pois o tempo de espera é maior que com os demais comandos.
            If pComando = "AUTOMACAO PESQUISA CARTAO" Then
                QtdeSegundosAguardaRetorno = 40
            End If

            Hora = Now
            ' Polls once a second. DateDiff counts crossed second boundaries, so the wait lasts
            ' about 20 (or 40) seconds and ends early as soon as the answer file exists.
            While (DateDiff("s", Hora, Now) < QtdeSegundosAguardaRetorno)
                If (gArqTxt.FileExists(ArquivoRetornoTMP)) Then
                    Exit While
                End If
                System.Threading.Thread.Sleep(1000)
            End While

            ' Checked again because the loop also ends on timeout.
            If (gArqTxt.FileExists(ArquivoRetornoTMP)) Then

                Comando = ReadINI("RETORNO AUTOMACAO", "Comando", ArquivoRetornoTMP)
                Retorno = ReadINI("RETORNO AUTOMACAO", "Retorno", ArquivoRetornoTMP)
                Parametro = ReadINI("RETORNO AUTOMACAO", "Parametro", ArquivoRetornoTMP)

                ' The answer file is deleted once its three values are read, whatever Retorno
                ' says.
                gArqTxt.DeleteFile(ArquivoRetornoTMP)

                If Retorno = "OK" Then
                    lReturn = True
                    If pComando = "AUTOMACAO NUMERO CARTAO" Then
                        'Checa qual o pistola que fez a leitura, como só tem 1 no momento, ModIdentFid.Pistola = "1" então não faz essa ckeck.
                        MessageBox.Show("Cartão Identificado no Bico: " & RetiraString(1, Parametro) & vbCrLf & "Cartão Número: " & RetiraString(2, Parametro), "Cartão Identificado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Field 2 of the returned Parametro is the card number (field 1 is shown
                        ' as the nozzle) and replaces the text box content; nothing is saved here.
                        txtNumeroCartao.Text = RetiraString(2, Parametro)
                    ElseIf pComando = "AUTOMACAO INCLUI CARTAO" Then
                        ' An empty first field means no register position was assigned, and the
                        ' record stays unchanged. Otherwise the position is saved with Alterar,
                        ' keyed by lNumeroCartao, and the record is reloaded so the screen shows
                        ' it.
                        If RetiraString(1, Parametro) <> "" Then
                            CartaoAbastecimento.PosicaoRegistro = RetiraString(1, Parametro)
                            If CartaoAbastecimento.Alterar(gEmpresa, lNumeroCartao) Then
                                MessageBox.Show("Cartão Incluído no IdentFID!", "Cartão Incluído!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Erro ao alterar o Registro do Cartão de Abastecimento!", "Cartão Não Alterado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            If CartaoAbastecimento.LocalizarNumeroCartao(gEmpresa, lNumeroCartao) Then
                                Call AtualizaTela()
                            End If
                        Else
                            MessageBox.Show("Cartão Não foi Incluído no IdentFID!", "Erro ao Incluir Cartão no IdentFid!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf pComando = "AUTOMACAO EXCLUI CARTAO" Then
                        ' The stored position is cleared only when the position reported back
                        ' equals it; e.g. stored 12 and returned 12 clears it, while returned 7
                        ' shows the failure message and keeps 12.
                        If RetiraString(1, Parametro) = CartaoAbastecimento.PosicaoRegistro Then
                            CartaoAbastecimento.PosicaoRegistro = ""
                            If CartaoAbastecimento.Alterar(gEmpresa, lNumeroCartao) Then
                                MessageBox.Show("Cartão Excluído do IdentFID!", "Cartão Excluído!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Erro ao alterar o Registro do Cartão de Abastecimento!", "Cartão Não Alterado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            If CartaoAbastecimento.LocalizarNumeroCartao(gEmpresa, lNumeroCartao) Then
                                Call AtualizaTela()
                            End If
                        Else
                            MessageBox.Show("Não foi possível excluir Cartão de Abastecimento do IdentFid!", "Cartão Não Excluído!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf pComando = "AUTOMACAO EXCLUI TODOS CARTAO" Then
                        If RetiraString(1, Parametro) = "OK" Then
                            ' Clears the position in memory and reports success before
                            ' ExcluirTodosIdentFid updates the company's stored cards;
                            ' AtualizaTela then reloads the grid.
                            CartaoAbastecimento.PosicaoRegistro = ""
                            MessageBox.Show("Cartões Excluídos do IdentFID!", "Cartões Excluídos!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If CartaoAbastecimento.ExcluirTodosIdentFid(gEmpresa) Then
                                Call AtualizaTela()
                            Else
                                MessageBox.Show("Erro ao alterar os Registros dos Cartões de Abastecimento!", "Cartão Não Alterado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            MessageBox.Show("Não foi possível excluir Todos os Cartões de Abastecimento do IdentFid!", "Cartões Não Excluídos!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf pComando = "AUTOMACAO PESQUISA CARTAO" Then
                        If RetiraString(1, Parametro) <> "" Then
                            ' Matching positions are only reported; a different position from the
                            ' device overwrites the stored one, so the device's value wins.
                            If CartaoAbastecimento.PosicaoRegistro = RetiraString(1, Parametro) Then
                                MessageBox.Show("Posição do Registro deste Cartão confere entre Sistema e IdentFID!", "Posição de Registro Consistente!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                CartaoAbastecimento.PosicaoRegistro = RetiraString(1, Parametro)
                                If CartaoAbastecimento.Alterar(gEmpresa, lNumeroCartao) Then
                                    MessageBox.Show("Posição do Registro do Cartão Alterada conforme IdentFID!", "Cartão Alterado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Else
                                    MessageBox.Show("Erro ao alterar o Registro do Cartão de Abastecimento!", "Cartão Não Alterado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                                If CartaoAbastecimento.LocalizarNumeroCartao(gEmpresa, lNumeroCartao) Then
                                    Call AtualizaTela()
                                End If
                            End If
                        Else
                            MessageBox.Show("Este Cartão não está Cadastrado no IdentFid!", "Cartão Não Incluído no IdentFid!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                Else
                    ' When Retorno is not OK, only a failed include whose Retorno starts with ERRO
                    ' gets a detailed message; every other case just returns False.
                    If pComando = "AUTOMACAO INCLUI CARTAO" Then
                        If Mid(Retorno, 1, 4) = "ERRO" Then
                            MsgBox("Não foi possível incluir cartão no IdentFid." & vbCrLf & "Mensagem: " & Retorno, MsgBoxStyle.Critical, "Erro ao Incluir Cartão no IdentFid!")
                        End If
                    End If

                End If
            Else
                ' On timeout the request is deleted, so it does not stay in the folder after the
                ' form has stopped waiting for it.
                gArqTxt.DeleteFile(PedidoAUT)
            End If
        Catch ex As Exception
            ' Inside a Catch, VB's Err object reflects the caught exception, so the log gets its
            ' number and description.
            CriaLogSGP(Me.Name & ".ComunicaAutomacaoBradeza - Erro", "Erro=" & Err.Number & " - " & Err.Description, "")
            MessageBox.Show("Erro ao tentar comunicação com o programa AutoBradeza!", "Erro na Automação de Bomba!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return lReturn
    End Function
	
	''' <summary>
	''' Locks the form for a pending action: record buttons, grid and navigation off, OK and Cancel
	''' hidden; each caller then enables what its step needs.
	''' </summary>
	Private Sub DesativaBotoes()

        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        dgDados.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False

	End Sub
	
	Private Sub Finaliza()

        ' Clears the shared gFormAberto flag when the form closes (called from the Closed
        ' handler).
        gFormAberto = False

	End Sub
	
	''' <summary>
	''' Enters insert mode: only OK and Cancel stay usable, and the card number starts as "1".
	''' Empresa is filled later by AtualizaTabela because lOpcao is 1.
	''' </summary>
	Private Sub Inclui()

		lOpcao = 1
		DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txtNumeroCartao.Text = CStr(1)

	End Sub

	''' <summary>
	''' Empties every control without touching CartaoAbastecimento or lNumeroCartao, so Cancel can
	''' still return to the record shown before.
	''' </summary>
	Private Sub LimpaTela()

        txtNumeroCartao.Text = ""
        cboFuncionario.SelectedIndex = -1
        cboFuncionario.SelectedIndex = -1
        cboFuncionario.Text = ""
        cboPeriodo.SelectedIndex = -1
        cboPeriodo.SelectedIndex = -1
        cboPeriodo.Text = ""
        txtPosicaoRegistro.Text = ""

	End Sub
	
	Private Sub PreencheCboPeriodo()

        Dim indx As Short

        cboPeriodo.Items.Clear()

        ' Each item carries the same number as text and data; AtualizaTabela reads the period back
        ' with Val of the text.
        For indx = 1 To 5 'Abastecimento de 1 à 5 - vide manual GERE como configurar
            cboPeriodo.Items.Add(New VB6.ListBoxItem(CStr(indx), indx))
        Next indx

	End Sub
	
	''' <summary>
	''' Checks run in order and stop at the first failure, which is reported and focused. The card
	''' length depends on the brand: exactly 16 characters for "COMPANY", at least 7 for the second
	''' brand, none otherwise. Returns 0 on failure and True (stored as -1 in a Short) on success;
	''' cmd_ok_Click's If treats any nonzero value as true.
	''' </summary>
	Function ValidaCampos() As Short

        Dim lReturn As Short

        lReturn = 0

        If lMarcaAutomacao = "COMPANY" And txtNumeroCartao.Text.Length <> 16 Then
            MsgBox("O número do cartão deve ter 16 caracteres.", 64, "Atenção!")
            txtNumeroCartao.Focus()

        ElseIf lMarcaAutomacao = "EZTECH" And txtNumeroCartao.Text.Length < 7 Then
            MsgBox("O número do cartão deve ter pelo menos 7 caracteres.", 64, "Atenção!")
            txtNumeroCartao.Focus()

        ElseIf cboFuncionario.SelectedIndex = -1 Then
            MsgBox("Escolha um funcionário.", 64, "Atenção!")
            cboFuncionario.Focus()

        ElseIf cboPeriodo.SelectedIndex = -1 Then
            MsgBox("Escolha um período.", 64, "Atenção!")
            cboPeriodo.Focus()
        Else
            lReturn = True
        End If

        Return lReturn

	End Function
	
	
	''' <summary>
	''' Edit mode keeps the loaded record in the controls and unlocks the data frame. Entering the
	''' card box then asks the device for a card number (see txtNumeroCartao_Enter).
	''' </summary>
	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		
		lOpcao = 2
		DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True

        txtNumeroCartao.Enabled = True
        cboFuncionario.Focus()

	End Sub
	
	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

        ' Navigation methods load the found record into CartaoAbastecimento; on failure nothing is
        ' redisplayed and focus moves to the button for the other direction.
        If CartaoAbastecimento.LocalizarAnterior() Then
            Call AtualizaTela()
        Else
            MsgBox("Início de Arquivo.", 64, "Atenção!")
            cmd_proximo.Focus()
        End If

	End Sub

    Private Sub cmd_anterior_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmd_anterior.KeyPress
        ' Ctrl+letter presses arrive as control characters whose code is the letter's alphabet
        ' position (E=5, I=9, P=16, X=24). The New and Next buttons repeat this mapping. Each
        ' command uses the number and position currently on screen.
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 5 Then  ' Ctrl+E - Exclui num cartão
            Call AutomacaoEnviaComandoNumeroCartao("ExcluiCartao")
        ElseIf KeyAscii = 9 Then  ' Ctrl+I - Inclui num cartão
            Call AutomacaoEnviaComandoNumeroCartao("IncluiCartao")
        ElseIf KeyAscii = 16 Then  ' Ctrl+P - Pesquisa num cartão (se já existe registro)
            Call AutomacaoEnviaComandoNumeroCartao("PesquisaCartao")
        ElseIf KeyAscii = 24 Then  ' Ctrl+X - Exclui todos num cartão
            Call AutomacaoEnviaComandoNumeroCartao("ExcluiTodosCartao")
        End If
        If KeyAscii = 0 Then e.Handled = True

    End Sub

	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		
		Call LimpaTela()
		
		lOpcao = 0

        ' Returns to the record last loaded or saved; if none is found (e.g. cancelling the first
        ' insert on an empty table), only New and Exit stay enabled.
        If CartaoAbastecimento.LocalizarNumeroCartao(gEmpresa, lNumeroCartao) Then

            Call AtualizaTela()
            Call AtivaBotoes()
            cmd_alterar.Focus()
        Else
            Call DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If

	End Sub
	
	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        ' Deletes by the number in the text box after a Yes/No prompt that defaults to No, then
        ' shows the company's last card or the empty-table layout.
        If txtNumeroCartao.Text.Length > 0 Then
            If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                If CartaoAbastecimento.Excluir(gEmpresa, txtNumeroCartao.Text) Then
                    Call LimpaTela()
                    If CartaoAbastecimento.LocalizarUltimo(gEmpresa) Then
                        Call AtualizaTela()
                    Else
                        Call DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If

	End Sub

	''' <summary>
	''' LimpaTela must run before Inclui, since Inclui then writes the default card number into the
	''' emptied box.
	''' </summary>
	Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		
		Call LimpaTela()
		Call Inclui()
        frm_dados.Enabled = True
        cboFuncionario.Focus()

	End Sub

    Private Sub cmd_novo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmd_novo.KeyPress

        Dim KeyAscii As Short

        KeyAscii = Asc(e.KeyChar)

        If KeyAscii = 5 Then  ' Ctrl+E - Exclui num cartão
            Call AutomacaoEnviaComandoNumeroCartao("ExcluiCartao")
        ElseIf KeyAscii = 9 Then  ' Ctrl+I - Inclui num cartão
            Call AutomacaoEnviaComandoNumeroCartao("IncluiCartao")
        ElseIf KeyAscii = 16 Then  ' Ctrl+P - Pesquisa num cartão (se já existe registro)
            Call AutomacaoEnviaComandoNumeroCartao("PesquisaCartao")
        ElseIf KeyAscii = 24 Then  ' Ctrl+X - Exclui todos num cartão
            Call AutomacaoEnviaComandoNumeroCartao("ExcluiTodosCartao")
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		
		On Error GoTo TRATA_ERRO
		
		' AtivaBotoes runs before saving, so the form returns to browse layout even when the save
		' fails.
		If ValidaCampos Then
			
			AtivaBotoes()
			
			If lOpcao = 1 Then
				
				Call AtualizaTabela()
				
				If CartaoAbastecimento.Incluir() Then
					' Only a successful insert makes the new number current; if it fails,
					' lNumeroCartao still holds the previous record's number and that record is
					' reloaded below.
					lNumeroCartao = txtNumeroCartao.Text
				Else
					MsgBox("Não foi possível incluir este registro!", 64, "Erro de Verificação!")
				End If
				
			Else
				
				If lOpcao = 2 Then
					
					Call AtualizaTabela()
					
                    ' The old number in lNumeroCartao locates the stored row; the number from the
                    ' box becomes current only after the change succeeds.
                    If CartaoAbastecimento.Alterar(gEmpresa, lNumeroCartao) Then
						lNumeroCartao = txtNumeroCartao.Text
					Else
						MsgBox("Não foi possível alterar este registro!", 64, "Erro de Verificação!")
					End If
					
				End If
				
			End If
			
            ' Reloads the saved record, which also locks the data frame and rebuilds the grid;
            ' lOpcao returns to 0 only afterwards.
            If CartaoAbastecimento.LocalizarNumeroCartao(gEmpresa, lNumeroCartao) Then Call AtualizaTela()

            lOpcao = 0

            cmd_novo.Focus()

		End If
		
		Exit Sub
		
' Unexpected errors in this handler end in a message box with the error text; the mode and buttons
' stay as they were at the moment of the error.
TRATA_ERRO: 
		MsgBox(ErrorToString)
		
	End Sub
	
	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
		
        If CartaoAbastecimento.LocalizarPrimeiro Then
			Call AtualizaTela()
            cmd_proximo.Focus()
        Else
			MsgBox("Não há registro.", 64, "Erro de Verificação!")
		End If
		
	End Sub

	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

        If CartaoAbastecimento.LocalizarProximo() Then
            Call AtualizaTela()
        Else
            MsgBox("Fim de Arquivo.", 64, "Atenção!")
            cmd_anterior.Focus()
        End If

	End Sub

    Private Sub cmd_proximo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmd_proximo.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 5 Then  ' Ctrl+E - Exclui num cartão
            Call AutomacaoEnviaComandoNumeroCartao("ExcluiCartao")
        ElseIf KeyAscii = 9 Then  ' Ctrl+I - Inclui num cartão
            Call AutomacaoEnviaComandoNumeroCartao("IncluiCartao")
        ElseIf KeyAscii = 16 Then  ' Ctrl+P - Pesquisa num cartão (se já existe registro)
            Call AutomacaoEnviaComandoNumeroCartao("PesquisaCartao")
        ElseIf KeyAscii = 24 Then  ' Ctrl+X - Exclui todos num cartão
            Call AutomacaoEnviaComandoNumeroCartao("ExcluiTodosCartao")
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
		
        Me.Close()

	End Sub
	
	Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
		
		
        If CartaoAbastecimento.LocalizarUltimo(gEmpresa) Then
            Call AtualizaTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", 64, "Erro de Verificação!")
        End If

    End Sub

	Private Sub cboFuncionario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFuncionario.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter moves focus through the fields in order (card, employee, period, position, OK);
        ' setting Handled suppresses the keystroke.
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cboPeriodo.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub cboPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPeriodo.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtPosicaoRegistro.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

	Private Sub txtNumeroCartao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroCartao.Enter
		
        txtNumeroCartao.SelectAll()
        ' Only in edit mode does entering the box ask the device to read a card; the number it
        ' returns fills the box.
        If lOpcao = 2 Then
            Call AutomacaoEnviaComandoNumeroCartao("BuscaNumeroCartao")
        End If
	End Sub

	Private Sub txtNumeroCartao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroCartao.KeyPress

		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
            Me.cboFuncionario.Focus()
		End If
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub

	Private Sub txtNumeroCartao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumeroCartao.Leave

        ' During insert, a number the company already uses is rejected here by sending focus back
        ' to the box; ValidaCampos does not repeat this check.
        If lOpcao = 1 And txtNumeroCartao.Text <> "" Then
            If CartaoAbastecimento.LocalizarNumeroCartao(gEmpresa, txtNumeroCartao.Text) Then
                MessageBox.Show("Já existe Cartão de Abastecimento de Combustível cadastrado com este número." & vbCrLf & vbCrLf & "Mude o número informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNumeroCartao.Focus()
            Else
            End If
        Else
        End If

	End Sub

	Private Sub txtPosicaoRegistro_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPosicaoRegistro.GotFocus

        txtPosicaoRegistro.SelectAll()

    End Sub
	
	Private Sub txtPosicaoRegistro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPosicaoRegistro.KeyPress

        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cmd_ok.Focus()
        End If
		
		If KeyAscii = 0 Then
			e.Handled = True
		End If
		
	End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' Grid clicks load a record only while browsing, so an insert or edit in progress is not
        ' overwritten. Column 2 of the row is Numero do Cartao, the third column of the grid
        ' query.
        If lOpcao = 0 Then
            lNumeroCartao = CStr(dgDados.Item(dgDados.CurrentRowIndex, 2))
            If CartaoAbastecimento.LocalizarNumeroCartao(gEmpresa, lNumeroCartao) Then Call AtualizaTela()
        End If
    End Sub

    Private Sub CadastroCartaoAbastecimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
