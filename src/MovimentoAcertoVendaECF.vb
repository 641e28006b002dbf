' Maintains records that each hold a date, a fuel-type code, a + or - operation, a unit price, a
' quantity, a total and a note, keyed by company, date and fuel code, through a cAcertoVendaECF
' object that finds, inserts, changes and deletes them. The form switches between browse mode,
' where grbDados is disabled and the record and navigation buttons are shown, and edit mode, where
' only OK and Cancel are offered. AtualizaTela copies the current record to the controls and
' remembers its key in lData and lTipoCombustivel, while AtualizaTabela copies the controls back
' just before a save. Cancel, OK and the change path all use that remembered key to find the
' record again, so it must be updated whenever a record is shown or saved. Most actions also write
' an audit entry through GravaAuditoria.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL

Friend Class MovimentoAcertoVendaECF
	Inherits System.Windows.Forms.Form

#Region "DECLARAÇÃO DAS VARIÁVEIS"
    ''' <summary>
    ''' Set to 1 by Deactivate. Activated then only resets it to 0 instead of reloading, so
    ''' switching to another window and back keeps the record and any typing on screen. A company
    ''' change forces it back to 0 and causes a full reload.
    ''' </summary>
    Private lFlagMovimento As Short 'Flag para variável motivo da ativação do form
    ''' <summary>
    ''' 0 while browsing, 1 while inserting (set by Inclui) and 2 while changing (set by
    ''' btnAlterar_Click). btnOk_Click chooses insert or change from it, and
    ''' cboTipoCombustivel_Leave checks for duplicates only when it is 1.
    ''' </summary>
    Private lOpcao As Short 'Flag para variavel da operação de controle
    ''' <summary>
    ''' Company whose data is on screen; each activation compares it with gEmpresa.
    ''' </summary>
    Private lEmpresa As Short 'Varilável que guarda a Empresa corrente
    ''' <summary>
    ''' Together with lTipoCombustivel, holds the key of the record last shown or saved. Cancel
    ''' reloads that record, and a change passes this key to Alterar as the old key.
    ''' </summary>
    Private lData As Date
    Private lTipoCombustivel As String
    ''' <summary>
    ''' Note of the last loaded record. LimpaTela puts it back into the note box, so a new entry
    ''' starts with the previous note rather than a blank one.
    ''' </summary>
    Private lObservacao As String = "" 'Dados da observação

    Private Bomba As New cBomba 'Cria Objeto da classe de Cadastro de Bomba
    Private Combustivel As New cCombustivel 'Cria Objeto da classe de Cadastro de Combustível
    ''' <summary>
    ''' Holds the current record's fields. AtualizaTela reads them and AtualizaTabela writes them.
    ''' </summary>
    Private AcertoVenda As New cAcertoVendaECF 'Cria Objeto da classe de Acerto de Venda do ECF
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The key-down handler is attached here instead of with Handles. It passes each key to
        ' TeclaFuncao along with the OK and Exit buttons.
        AddHandler MyBase.KeyDown, AddressOf MovimentoAcertoVendaECF_KeyDown
    End Sub

#Region "ESTRUTURA DE CONTROLE"
	''' <summary>
	''' Pairs a name with an integer id. Only the constructor sets them, and the two read-only
	''' properties return them.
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
#End Region

#Region "ROTINAS DO MENU ARQUIVOS DO FORMS"

#Region "ATIVAÇÃO DO FORM"
    '------------------------------------------------------------------------------------------
    'ROTINA......: MovimentoAcertoVendaECF_Activated
    'DESCRIÇÃO...: Rotina Executada Quando o Formulário é Ativado
    'ENTRADA.....: -
    'RETORNO.....: -
    '------------------------------------------------------------------------------------------
	Private Sub MovimentoAcertoVendaECF_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        ' After a company change, the fuel list is rebuilt for the new company and a reload is
        ' forced, even if the form was only reactivated.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
            PreencheCboTipoCombustivel()
        End If

        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa

            DesativaBotoes()

            ' Opens on the company's last record. When there is none, only New and Exit stay
            ' enabled.
            If AcertoVenda.LocalizarUltimo(gEmpresa) = True Then
                AtualizaTela()
                AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If

            btnNovo.Focus()

        Else
            ' Returning from another window: the flag is cleared and the screen is left exactly as
            ' it was.
            lFlagMovimento = 0
        End If
    End Sub
#End Region

#Region "DESATIVAÇÃO DO FORM"
    '------------------------------------------------------------------------------------------
    'ROTINA......: MovimentoAcertoVendaECF_Deactivate
    'DESCRIÇÃO...: Rotina executada quando o formulário é desativado
    '------------------------------------------------------------------------------------------
	Private Sub MovimentoAcertoVendaECF_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
	End Sub
#End Region

#Region "FECHAMENTO DO FORM"
    '------------------------------------------------------------------------------------------
    'ROTINA......: MovimentoAcertoVendaECF_Closed
    'DESCRIÇÃO...: Rotina Executada Quando o Formulário é Fechado
    'ENTRADA.....: -
    'RETORNO.....: -
    '------------------------------------------------------------------------------------------
	Private Sub MovimentoAcertoVendaECF_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
	End Sub
#End Region

#End Region

#Region "ROTINAS DE INICIALIZAÇÃO"
    '------------------------------------------------------------------------------------------
    'ROTINA......: MovimentoAcertoVendaECF_Load
    'DESCRIÇÃO...: Inicialização do Formulário
    'ENTRADA.....: -
    'RETORNO.....: -
    '------------------------------------------------------------------------------------------
	Private Sub MovimentoAcertoVendaECF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frm As Form


        Cursor.Current = Windows.Forms.Cursors.Arrow

        frm = Me
        CentraForm(frm)

        GravaAuditoria(1, Me.Name, 1, "")
        ' Both combos are filled before the first Activated. That event may fill the fuel combo
        ' again, because lEmpresa is still 0 then and so differs from any nonzero gEmpresa.
        PreencheCboOperacao()
        PreencheCboTipoCombustivel()
    End Sub
#End Region

#Region "ROTINAS DE CONTROLE DO FORM"

    ''' <summary>
    ''' Browse mode: the record buttons and the navigation group are shown, and OK and Cancel are
    ''' hidden. grbDados is not changed here; AtualizaTela disables it.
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
    ''' Copies the screen into AcertoVenda. CDate throws on an invalid date, so call this only after
    ''' ValidaCampos passes. The total label is recomputed from price and quantity before it is stored.
    ''' </summary>
    Private Sub AtualizaTabela()
        AcertoVenda.Empresa = gEmpresa
        AcertoVenda.Data = CDate(txtData.Text)
        ' Only the first two characters of the combo text are stored, because each item is built
        ' as the code, " - ", then the name.
        AcertoVenda.TipoCombustivel = Mid(cboTipoCombustivel.Text, 1, 2)
        AcertoVenda.Operacao = cboOperacao.Text
        AcertoVenda.PrecoVenda = fValidaValor(txtValor.Text)
        AcertoVenda.Quantidade = fValidaValor(txtQuantidade.Text)
        lblValorTotal.Text = FormatNumber(fValidaValor(txtValor.Text) * fValidaValor(txtQuantidade.Text), 2)
        AcertoVenda.ValorTotal = fValidaValor(lblValorTotal.Text)
        AcertoVenda.Observacao = txtObservacao.Text
    End Sub

    ''' <summary>
    ''' Shows AcertoVenda on screen and saves its key and note in lData, lTipoCombustivel and
    ''' lObservacao, which Cancel, the change path and LimpaTela rely on.
    ''' </summary>
    Private Sub AtualizaTela()
        Dim lLoop0, lLoop1 As Short

        lData = AcertoVenda.Data
        lTipoCombustivel = AcertoVenda.TipoCombustivel
        lObservacao = AcertoVenda.Observacao
        txtData.Text = fMascaraData(CStr(AcertoVenda.Data))

        'Procura o tipo de combustível

        cboTipoCombustivel.SelectedIndex = -1
        cboTipoCombustivel.Text = ""

        ' Selects each item in turn and stops at the first one whose two leading characters match
        ' the stored code. If none matches, each miss resets the index to -1, so ValidaCampos
        ' rejects a save until a fuel is chosen. Example: a stored code of 07 stops on the item
        ' whose text begins with 07.
        For lLoop0 = 0 To (cboTipoCombustivel.Items.Count - 1)
            cboTipoCombustivel.SelectedIndex = lLoop0
            If (Mid(cboTipoCombustivel.Text, 1, 2) = AcertoVenda.TipoCombustivel) Then
                Exit For
            Else
                cboTipoCombustivel.SelectedIndex = -1
            End If
        Next

        'Procura a operação

        cboOperacao.SelectedIndex = -1
        cboOperacao.Text = ""

        ' Same search, but comparing the whole text with the stored + or -.
        For lLoop1 = 0 To cboOperacao.Items.Count - 1
            cboOperacao.SelectedIndex = lLoop1
            If (cboOperacao.Text = AcertoVenda.Operacao) Then
                Exit For
            Else
                cboOperacao.SelectedIndex = -1
            End If
        Next

        ' Price is shown with four decimals and quantity and total with two, the same formats the
        ' Leave handlers apply.
        txtValor.Text = FormatNumber(AcertoVenda.PrecoVenda, 4)
        txtQuantidade.Text = FormatNumber(AcertoVenda.Quantidade, 2)
        lblValorTotal.Text = FormatNumber(AcertoVenda.ValorTotal, 2)
        txtObservacao.Text = AcertoVenda.Observacao

        ' Browse mode is read-only; New and Change enable the group again.
        grbDados.Enabled = False

    End Sub

    ''' <summary>
    ''' Disables every record button and also hides OK and Cancel. Each caller then turns back on
    ''' only what its mode needs.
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

    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
        Bomba = Nothing
        Combustivel = Nothing
        AcertoVenda = Nothing
    End Sub

    ''' <summary>
    ''' Enters insert mode with today's date. lData and lTipoCombustivel are not touched, so Cancel
    ''' returns to the record that was shown before New.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        txtData.Text = fMascaraData(CStr(Now.Date))
    End Sub

    ''' <summary>
    ''' Clears the entry fields but refills the note with lObservacao instead of clearing it.
    ''' </summary>
    Private Sub LimpaTela()

        txtData.Text = ""
        cboTipoCombustivel.SelectedIndex = -1
        cboTipoCombustivel.Text = ""
        cboOperacao.SelectedIndex = -1
        cboOperacao.Text = ""
        txtValor.Text = ""
        txtQuantidade.Text = ""
        lblValorTotal.Text = ""
        txtObservacao.Text = lObservacao

    End Sub

    ''' <summary>
    ''' Fixed list of the two operations. AtualizaTela matches the stored operation against this
    ''' text, so a stored value other than + or - leaves the combo empty.
    ''' </summary>
    Private Sub PreencheCboOperacao()
        cboOperacao.Items.Clear()
        cboOperacao.Items.Add(New VB6.ListBoxItem("+", 1))
        cboOperacao.Items.Add(New VB6.ListBoxItem("-", 2))

    End Sub

    ''' <summary>
    ''' Rebuilds the fuel list for gEmpresa, ordered by name. Each item's text starts with the fuel
    ''' code, which the rest of the form reads back with Mid(text, 1, 2). Item ids are positions
    ''' counted from 1.
    ''' </summary>
    Private Sub PreencheCboTipoCombustivel()
        Dim ds As New DataSet
        Dim dv As New DataView
        Dim lLoop As Short

        cboTipoCombustivel.Items.Clear()
        ds = Combustivel.MontaDS("SELECT Codigo, Nome FROM Combustivel WHERE Empresa = " & CStr(gEmpresa) & " ORDER BY Nome")

        dv = ds.Tables(0).DefaultView

        For lLoop = 0 To dv.Count - 1
            Me.cboTipoCombustivel.Items.Add(New VB6.ListBoxItem(CStr(dv.Item(lLoop).Item("Codigo") & " - " & dv.Item(lLoop).Item("Nome")), lLoop + 1))
        Next


    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure, showing a message and
    ''' focusing that control. Returns -1 only when the date parses, both combos have a selection,
    ''' price and quantity are above zero and the note is not blank; otherwise it returns 0.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = 0

        If Not IsDate(txtData.Text) Then
            MessageBox.Show("Informe uma data válida.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtData.Focus()
        ElseIf cboTipoCombustivel.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de combustível.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoCombustivel.Focus()
        ElseIf cboOperacao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de operação.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboOperacao.Focus()
        ElseIf fValidaValor(txtValor.Text) <= 0 Then
            MessageBox.Show("Informe o preço de venda.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtValor.Focus()
        ElseIf fValidaValor(txtQuantidade.Text) <= 0 Then
            MessageBox.Show("Informe a quantidade.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtQuantidade.Focus()
        ElseIf txtObservacao.Text.Trim.Length <= 0 Then
            MessageBox.Show("Informe a observação.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtObservacao.Focus()
        Else
            ValidaCampos = -1
        End If


    End Function
#End Region

#Region "ROTINAS DOS BOTÕES"

    '------------------------------------------------------------------------------------------
    'ROTINA......: btnAlterar_Click
    'DESCRIÇÃO...: Prepara Variáveis Para Alterar o Registro Mostrado
    'ENTRADA.....: -
    'RETORNO.....: -
    '------------------------------------------------------------------------------------------
	Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")

        ' Change mode keeps the loaded values and key. This lets btnOk pass lData and
        ' lTipoCombustivel as the old key even after the user edits the date or the fuel.
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        txtData.Focus()
    End Sub
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnAnterior_Click
	'DESCRIÇÃO...: Procura os Dados do Registro Anterior ao Mostrado Atualmente
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")
        ' At the start of the list, the current record stays on screen and focus moves to Next.
        If AcertoVenda.LocalizarAnterior Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
	End Sub

    '------------------------------------------------------------------------------------------
    'ROTINA......: btnCancelar_Click
    'DESCRIÇÃO...: Cancela a Operação Corrente (Inclusão ou Alteração)
    'ENTRADA.....: -
    'RETORNO.....: -
    '------------------------------------------------------------------------------------------
	Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")

        LimpaTela()
        lOpcao = 0


        ' Reloads the record whose key was remembered before editing. If it is not found, the form
        ' falls back to the empty state with only New and Exit enabled.
        If AcertoVenda.LocalizarCodigo(gEmpresa, lData, lTipoCombustivel) Then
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
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnExcluir_Click
	'DESCRIÇÃO...: Exclui o Registro Atual do Banco de Dados
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4, "")

        ' Runs only while the date box holds a valid date. The confirmation defaults to No, and
        ' the audit entry with the record's values is written before Excluir is called.
        If IsDate(txtData.Text) Then
            If (MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes) Then
                GravaAuditoria(1, Me.Name, 10, "Dt:" & txtData.Text & " Comb:" & Mid(cboTipoCombustivel.Text, 1, 2) & " Operacao:" & cboOperacao.Text & " Vlr:" & txtValor.Text & " Qtd:" & txtQuantidade.Text)
                If AcertoVenda.Excluir(gEmpresa, CDate(txtData.Text), Mid(cboTipoCombustivel.Text, 1, 2)) Then
                    LimpaTela()
                    ' After a delete, the company's last record is shown, or the empty state if
                    ' none remains.
                    If AcertoVenda.LocalizarUltimo(gEmpresa) = True Then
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
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnNovo_Click
	'DESCRIÇÃO...: Prepara Variáveis Para Incluir Novo Registro
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

        GravaAuditoria(1, Me.Name, 2, "")

        ' The screen is cleared before Inclui fills in today's date; the note keeps lObservacao.
        LimpaTela()
        Inclui()
        grbDados.Enabled = True
        txtData.Focus()
	End Sub
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnOk_Click
	'DESCRIÇÃO...: Confirma a Inclusão ou Alteração do(a) Registro(a)
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' ValidaCampos returns -1 or 0, so this test relies on the numeric-to-Boolean conversion
        ' that Option Strict Off allows.
        If ValidaCampos() Then
            Try
                If (lOpcao = 1) Then
                    GravaAuditoria(1, Me.Name, 10, "Dt:" & txtData.Text & " Comb:" & Mid(cboTipoCombustivel.Text, 1, 2) & " Operacao:" & cboOperacao.Text & " Vlr:" & txtValor.Text & " Qtd:" & txtQuantidade.Text)
                    AtualizaTabela()

                    If (AcertoVenda.Incluir()) Then
                        ' The new key is saved so that Finally finds and shows the inserted
                        ' record. If the insert fails, the old key stays and the previous record
                        ' is shown again.
                        lData = CDate(txtData.Text)
                        lTipoCombustivel = Mid(cboTipoCombustivel.Text, 1, 2)
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                ElseIf (lOpcao = 2) Then
                    ' Written before AtualizaTabela, while AcertoVenda still holds the loaded
                    ' values; once the screen is copied in, the before values are gone.
                    GravaAuditoria(1, Me.Name, 10, "De: Dt:" & fMascaraData(CStr(lData)) & " Comb:" & lTipoCombustivel & " Operacao:" & AcertoVenda.Operacao & " Vlr:" & CStr(AcertoVenda.PrecoVenda) & " Qtd:" & CStr(AcertoVenda.Quantidade))
                    GravaAuditoria(2, Me.Name, 10, "Para: Dt:" & txtData.Text & " Comb:" & Mid(cboTipoCombustivel.Text, 1, 2) & " Operacao:" & cboOperacao.Text & " Vlr:" & txtValor.Text & " Qtd:" & txtQuantidade.Text)

                    AtualizaTabela()

                    ' Alterar receives the old key, which allows the date or the fuel to change.
                    ' The new key then replaces it so the reload finds the changed record.
                    If (AcertoVenda.Alterar(gEmpresa, lData, lTipoCombustivel)) Then
                        lData = CDate(txtData.Text)
                        lTipoCombustivel = Mid(cboTipoCombustivel.Text, 1, 2)
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                ' This line is reached only without an exception. After an exception lOpcao keeps
                ' 1 or 2, so Finally skips the reload and the typed values stay on screen.
                ' Buttons go back to browse mode only here, whether or not the save succeeded.
                AtivaBotoes()
                lOpcao = 0
            Catch
                MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Finally
                If lOpcao = 0 Then
                    If (AcertoVenda.LocalizarCodigo(gEmpresa, lData, lTipoCombustivel)) Then
                        AtualizaTela()
                    Else
                        MessageBox.Show("Não foi possível localizar o registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    btnNovo.Focus()
                End If
            End Try
        End If
	End Sub
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnPesquisa_Click
	'DESCRIÇÃO...: Chama Rotina de Pesquisa
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        MessageBox.Show("Rotina nao desenvolvida!", "Entre em contato com o Suporte!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnPrimeiro_Click
	'DESCRIÇÃO...: Procura o Primeiro Registro no Banco de Dados
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")

        ' Moves to the first record and focuses Next, so the user can step forward.
        If AcertoVenda.LocalizarPrimeiro Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
	End Sub
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnProximo_Click
	'DESCRIÇÃO...: Procura o Próximo Registro no Banco de Dados
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")
        ' At the end of the list, the current record stays on screen and focus moves to Previous.
        If AcertoVenda.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If

	End Sub
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnSair_Click
	'DESCRIÇÃO...: Libera o Formulário Para a Memória
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
	End Sub
	
	'------------------------------------------------------------------------------------------
	'ROTINA......: btnUltimo_Click
	'DESCRIÇÃO...: Procura o Último Registro no Banco de Dados
	'ENTRADA.....: -
	'RETORNO.....: -
	'------------------------------------------------------------------------------------------
	Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")
        ' Jumps to the company's last record and focuses Previous.
        If AcertoVenda.LocalizarUltimo(gEmpresa) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
	End Sub
#End Region

#Region "ROTINAS DE PREENCHIMENTO DO COMBO"
    Private Sub cboTipoCombustivel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTipoCombustivel.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(e.KeyChar)
        ' Enter moves focus to the operation combo, and the key is swallowed instead of being
        ' passed to the control.
        If (KeyAscii = 13) Then
            KeyAscii = 0
            cboOperacao.Focus()
        End If
        If (KeyAscii = 0) Then
            e.Handled = True
        End If

    End Sub

    Private Sub cboTipoCombustivel_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipoCombustivel.Leave

        If (cboTipoCombustivel.SelectedIndex <> -1) And (cboTipoCombustivel.Text <> "") Then

            ' Leaving the fuel combo with a selection loads that fuel's price from Bomba, when
            ' found, replacing any typed price in either edit mode. In insert mode with a valid
            ' date, it also warns when a record with the same company, date and fuel already
            ' exists, and sends focus back to the date.
            If Bomba.LocalizarTipoCombustivel(gEmpresa, Mid(cboTipoCombustivel.Text, 1, 2)) Then
                txtValor.Text = FormatNumber(Bomba.PrecoVenda, 4)
            End If

            If (lOpcao = 1) Then
                If IsDate(txtData.Text) Then
                    If AcertoVenda.LocalizarCodigo(gEmpresa, CDate(txtData.Text), Mid(cboTipoCombustivel.Text, 1, 2)) Then
                        MessageBox.Show("Já existe um acerto de venda com os dados informado!" & Chr(10) & "Mude os dados informado!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtData.Focus()
                    End If
                End If
            End If

        End If

    End Sub
#End Region

#Region "ROTINAS DO COMBO OPERAÇÃO"
    Private Sub cboOperacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboOperacao.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(e.KeyChar)
        ' Enter goes straight to quantity, skipping the price box, and is swallowed.
        If (KeyAscii = 13) Then
            KeyAscii = 0
            txtQuantidade.Focus()
        End If
        If (KeyAscii = 0) Then
            e.Handled = True
        End If

    End Sub
#End Region

#Region "ROTINAS DO TEXTO DATA"
    Private Sub txtData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Enter
        ' Removes the mask for typing and selects the first four characters; Leave puts the mask
        ' back.
        txtData.Text = fDesmascaraData(txtData.Text)
        txtData.SelectionStart = 0 : txtData.SelectionLength = 4
    End Sub
    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(e.KeyChar)
        If (KeyAscii = 13) Then
            KeyAscii = 0
            cboTipoCombustivel.Focus()
        End If
        ' KeyAscii is tested after ValidaInteiro, so the key is discarded whenever it is zero at
        ' that point.
        ValidaInteiro(KeyAscii)
        If (KeyAscii = 0) Then
            e.Handled = True
        End If

    End Sub
    Private Sub txtData_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Leave
        txtData.Text = fMascaraData(txtData.Text)
    End Sub
#End Region

#Region "ROTINAS DO TEXTO VALOR"
    Private Sub txtValor_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.Enter

        txtValor.SelectAll()
    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(e.KeyChar)
        If (KeyAscii = 13) Then
            KeyAscii = 0
            txtQuantidade.Focus()
        End If
        ' Same order as the date box: Enter jumps to quantity, then the key is filtered and
        ' dropped when KeyAscii is zero.
        ValidaValor(KeyAscii)
        If (KeyAscii = 0) Then
            e.Handled = True
        End If


    End Sub

    Private Sub txtValor_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.Leave
        If txtValor.Text.Trim <> "" Then
            ' Reformats to four decimals on leaving. A blank box is left alone, because
            ' FormatNumber on an empty string raises a conversion error.
            txtValor.Text = FormatNumber(txtValor.Text, 4)
        End If
    End Sub
#End Region

#Region "ROTINAS DO TEXTO QUANTIDADE"
    Private Sub txtQuantidade_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantidade.Enter
        txtQuantidade.SelectAll()
    End Sub

    Private Sub txtQuantidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantidade.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(e.KeyChar)
        If (KeyAscii = 13) Then
            KeyAscii = 0
            txtObservacao.Focus()
        End If
        ' Enter jumps to the note box, then the key is filtered and dropped when KeyAscii is zero.
        ValidaValor(KeyAscii)
        If (KeyAscii = 0) Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtQuantidade_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantidade.Leave
        If txtQuantidade.Text.Trim <> "" Then
            txtQuantidade.Text = FormatNumber(txtQuantidade.Text, 2)
            ' The total is recomputed only when leaving quantity. Example: 5.1234 × 10.00 =
            ' 51.234, shown as 51.23. Changing the price afterwards does not update the label until
            ' the save, which recomputes it.
            lblValorTotal.Text = FormatNumber(fValidaValor(txtValor.Text) * fValidaValor(txtQuantidade.Text), 2)
        End If
    End Sub
#End Region

#Region "ROTINAS DO TEXTO OBSERVAÇÃO"
    Private Sub txtObservacao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservacao.Enter
        txtObservacao.SelectAll()
    End Sub

    Private Sub txtObservacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtObservacao.KeyPress
        Dim KeyAscii As Short
        KeyAscii = Asc(e.KeyChar)
        If (KeyAscii = 13) Then
            KeyAscii = 0
            ' Enter in the note jumps to OK instead of reaching the text box.
            btnOk.Focus()
        End If
        If (KeyAscii = 0) Then
            e.Handled = True
        End If

    End Sub
#End Region

    Private Sub MovimentoAcertoVendaECF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
